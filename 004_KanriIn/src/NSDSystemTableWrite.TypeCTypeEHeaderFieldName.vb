' Builds per-field input definitions for two kinds of sales-slip header: one function for type C
' and one for type E, each selected by a field number. A caller passes a field number and a
' NSD_PG_TableFieldInfo object by reference. The function fills in the display label, IME mode,
' input character class, layout section (header or footer), grouping and movement flags, stores
' the internal column name on the object, and then hands it to SetExplanation. The internal name
' is also returned. Both functions follow the same order of steps, but they number the fields
' differently, so a given number means different columns in each.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    '-- フィールド名の設定プロシージャー --
    '＜分類 : 売上伝票(タイプC)の共通部のフィールドデータ＞
    Private Function GetFieldName_Uriage_Header_TypeC_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Holds the internal column name for the chosen type C field. It is written into the info
        ' object and also returned, so the caller gets the same string both ways.
        Dim Str_InsideName As String

        ' Starts as Nothing. A field number outside 0 to 24 matches no Case, so Nothing is both
        ' stored on the object and returned, and callers can take Nothing to mean there is no such
        ' field.
        Str_InsideName = Nothing
        ' Any exception in the setup or in SetExplanation is caught and discarded. The function
        ' then returns whatever name had been chosen when the failure happened, which is Nothing
        ' if it failed before a Case matched.
        Try
            With ClsRef_Info
                ' Only these four properties are reset on every call. Properties that are set in
                ' just some cases (Int_GroupNo, Int_SkipGroupNo, Txt_ReadOnly, Bln_InputPgVisible,
                ' Bln_CtrlDataInput, link settings, Int_NecessaryInput) keep whatever the passed
                ' object already held, so the caller must supply an object whose defaults are
                ' suitable.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                ' Bln_Move starts as False and is turned on only by the cases that set it: fields
                ' 0, 1, 4, 5, 10 and 14 here.
                .Bln_Move = False
                .Bln_NothingMove = False

                ' Cases are matched by value, not by their order in the source. For example, field
                ' 14 is written before field 6 but is selected only when IntVal_FieldNo is 14.
                Select Case IntVal_FieldNo
                    ' Field 0 is the own slip number. It accepts numbers only with IME off and is
                    ' a header field that takes part in movement.
                    Case 0
                        Str_InsideName = "Str_JisyaDenpyouNo"
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_Move = True
                    Case 1
                        Str_InsideName = "Str_CustomerLinkNo"
                        .Str_Name = "得意先№"
                        ' Fields 1 and 2 are the only ones given Int_GroupNo 1. Both point at link
                        ' table 3, with link fields 0 and 1, and both use Style_SetIDValue, so the
                        ' customer number and the customer name form one linked pair.
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3
                        ' With Option Strict Off, the Integer from Convert.ToInt32 is converted
                        ' implicitly to whatever type Str_LinkFieldNo is declared with.
                        .Str_LinkFieldNo = Convert.ToInt32(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Bln_Move = True
                    Case 2
                        Str_InsideName = "Str_CustomerName"
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = Convert.ToInt32(1)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        ' The customer name is read-only. Unlike field 1 it is not a move target,
                        ' so its value comes through the link rather than from typing.
                        .Txt_ReadOnly = True
                    Case 3
                        Str_InsideName = "Str_DenpyouSubKind"
                        .Str_Name = "伝票種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                    Case 4
                        Str_InsideName = "Str_AitesakiDenpyouNo"
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Int_SkipGroupNo is 1 for header fields 4 to 9 and 3 for the footer
                        ' fields that set it. Fields 0 to 3 and 15 to 24 leave it at the incoming
                        ' value.
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    Case 5   '年月日
                        Str_InsideName = "Date_Day01"
                        .Str_Name = "年月日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    ' Field 14 overrides the header default with Style_Footer and joins skip group
                    ' 3 with the other footer entry fields, even though it sits between fields 5
                    ' and 6 in the source.
                    Case 14  '請求日
                        Str_InsideName = "Date_SeikyuDay"
                        .Str_Name = "請求日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True

                    ' Fields 6 to 9 are free-text header entries. Names use IME on, while the
                    ' classification codes 8 and 9 use IME off, and none of them is a move target.
                    Case 6
                        Str_InsideName = "Str_TokuisakiName"
                        .Str_Name = "お得意先"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 7
                        Str_InsideName = "Str_TorihikisakiName"
                        .Str_Name = "取引先"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 8
                        Str_InsideName = "Str_BunruiCodeA"
                        .Str_Name = "分類コードA"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 9
                        Str_InsideName = "Str_BunruiCodeB"
                        .Str_Name = "分類コードB"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 10  '摘要
                        Str_InsideName = "Str_Tekiyo"
                        .Str_Name = "摘要"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        ' Field 10 is the only type C field with Bln_NothingMove set to True, and
                        ' it also has Bln_Move set to True.
                        .Bln_NothingMove = True
                    Case 11  '計数量（総サイゴ−５で対処）
                        Str_InsideName = "Str_TotalSuu"
                        .Str_Name = "合計数量"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        ' All three totals (fields 11, 12 and 13) use the Money input class and
                        ' are footer fields in skip group 3. None of them sets Bln_Move, so they
                        ' stay at the False default.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 12  '合計金額
                        Str_InsideName = "Str_TotalGenka"
                        .Str_Name = "合計金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 13
                        Str_InsideName = "Str_TotalBaika"
                        .Str_Name = "合計売価金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    ' Fields 15 to 20 share one pattern. Each is read-only, uses Style_FixOFF for
                    ' required input, is hidden from the input screen and sits in the footer, and
                    ' each stores a separate internal name.
                    Case 15  '原価又は訂正原価金額の外税額1
                        Str_InsideName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 16  '原価又は訂正原価金額の外税額2
                        Str_InsideName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 17  '原価又は訂正原価金額の外税額3
                        Str_InsideName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 18  '売価金額又は訂正売価金額の外税額1
                        Str_InsideName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 19  '売価金額又は訂正売価金額の外税額2
                        Str_InsideName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 20  '売価金額又は訂正売価金額の外税額3
                        Str_InsideName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    ' Field 21 sets no IME mode and no input string class, so those two properties
                    ' keep their incoming values. It is hidden and placed in the footer.
                    Case 21 '発行フラグ
                        Str_InsideName = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    ' Field 22 is a numeric footer field that is hidden from the input screen.
                    ' Unlike field 23, it does not turn off Bln_CtrlDataInput.
                    Case 22 '伝票の書き込みスタイル
                        Str_InsideName = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    ' Field 23 stores its value in an Int64-named column. It is numeric, and both
                    ' control data input and input-screen visibility are switched off.
                    Case 23  'ユニークID（ポインタ兼用）
                        Str_InsideName = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 24  '更新日
                        ' The update-date column name comes from
                        ' StrPub_Field_Name_DataInputLastDay rather than a literal, so a change to
                        ' that member changes the name stored and returned here.
                        Str_InsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                End Select
                ' The chosen name is copied onto the object before SetExplanation runs. A field
                ' number with no match therefore leaves Str_InsideName as Nothing on the object.
                .Str_InsideName = Str_InsideName

                ' SetExplanation is called on every path through the Select, including unmatched
                ' numbers, and it always receives the fully populated object.
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception
        End Try

        ' Returns the same string that was stored in .Str_InsideName, or Nothing when the number
        ' is unknown or an early exception occurred.
        GetFieldName_Uriage_Header_TypeC_Info = Str_InsideName

    End Function

    '-- フィールド名の設定プロシージャー --
    '＜分類 : 売上伝票(タイプE)の共通部のフィールドデータ＞
    Private Function GetFieldName_Uriage_Header_TypeE_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Holds the internal column name for the chosen type E field. Valid numbers are 0 to 32,
        ' and anything else leaves it as Nothing.
        Dim Str_InsideName As String

        ' Starts as Nothing so that an unmatched number or an early exception returns Nothing, the
        ' same as in the type C function.
        Str_InsideName = Nothing
        ' Exceptions are discarded here too, and the function still returns the name chosen up to
        ' the point of failure.
        Try
            With ClsRef_Info
                ' The same four defaults are reset on each call. Every other property keeps its
                ' incoming value unless a Case below sets it.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                .Bln_Move = False
                .Bln_NothingMove = False

                ' Numbering differs from type C. For example, Str_Tekiyo is field 17 here but 10
                ' in type C, and Date_SeikyuDay is 22 here but 14 there. Cases appear out of
                ' numeric order in the source, but Select matches by value.
                Select Case IntVal_FieldNo
                    ' Fields 0 to 4 are set exactly as in type C, including the linked customer
                    ' pair 1 and 2 on link table 3.
                    Case 0
                        Str_InsideName = "Str_JisyaDenpyouNo"
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_Move = True
                    Case 1
                        Str_InsideName = "Str_CustomerLinkNo"
                        .Str_Name = "得意先№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = Convert.ToInt32(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Bln_Move = True
                    Case 2
                        Str_InsideName = "Str_CustomerName"
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = Convert.ToInt32(1)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Txt_ReadOnly = True
                    Case 3
                        Str_InsideName = "Str_DenpyouSubKind"
                        .Str_Name = "伝票種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                    Case 4
                        Str_InsideName = "Str_AitesakiDenpyouNo"
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    Case 6   '出荷日
                        ' Field 6 reuses the Date_Day01 column but gives it a different label.
                        ' Traced for IntVal_FieldNo 6, it produces inside name Date_Day01, DateNo
                        ' input, IME off, header style, skip group 1 and Bln_Move True, which
                        ' matches type C field 5 apart from the label.
                        Str_InsideName = "Date_Day01"
                        .Str_Name = "出荷日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    ' Field 22 is the billing date. It is moved to the footer and skip group 3, as
                    ' in type C.
                    Case 22  '請求日
                        Str_InsideName = "Date_SeikyuDay"
                        .Str_Name = "請求日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                    ' Fields 10 to 16 are header text entries in skip group 1. None of them is a
                    ' move target, and IME is on for name-like fields and off for code fields.
                    Case 10  '得意先
                        Str_InsideName = "Str_TokuisakiName"
                        .Str_Name = "得意先"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 11  '納品場所
                        Str_InsideName = "Str_NouhinArea"
                        .Str_Name = "納品場所"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 12  '取引先コード
                        Str_InsideName = "Str_TorihikisakiCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 13  '取引先
                        Str_InsideName = "Str_TorihikisakiName"
                        .Str_Name = "取引先"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    ' Field 7 is a month entered as free text (the ALL class) rather than a date
                    ' class. It sets both Bln_Move and Bln_NothingMove to True.
                    Case 7  '請求月
                        Str_InsideName = "Str_SeikyuMonth"
                        .Str_Name = "請求月"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 9  '発注者
                        Str_InsideName = "Str_OderName"
                        .Str_Name = "発注者"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    ' Field 8 is numeric-only with IME off and, like field 7, sets both Bln_Move
                    ' and Bln_NothingMove to True.
                    Case 8  '発注№
                        Str_InsideName = "Str_OderNo"
                        .Str_Name = "発注№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 14  '納品区分
                        Str_InsideName = "Str_NouhinKbn"
                        .Str_Name = "納品区分"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 15  '発注店コード
                        Str_InsideName = "Str_OderShopCode"
                        .Str_Name = "発注店コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 16  '発注店名
                        Str_InsideName = "Str_OderShopName"
                        .Str_Name = "発注店名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    ' Field 5 is written last among the header cases, but it is still selected
                    ' only by the value 5. It is a free-text header entry in skip group 1.
                    Case 5  'CD(チェックデジット)
                        Str_InsideName = "Str_CD"
                        .Str_Name = "CD(チェックデジット)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 17  '摘要
                        ' Field 17 matches type C's summary field: footer, skip group 3, and both
                        ' movement flags set to True.
                        Str_InsideName = "Str_Tekiyo"
                        .Str_Name = "摘要"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 18  '計数量（総サイゴ−５で対処）
                        Str_InsideName = "Str_TotalSuu"
                        .Str_Name = "合計数量"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        ' The total quantity uses the Number2 input class here, while type C's
                        ' total quantity uses Money.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number2
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 19  '合計金額
                        ' Type E has a single total amount column, Str_TotalKin, in place of type
                        ' C's separate Str_TotalGenka and Str_TotalBaika.
                        Str_InsideName = "Str_TotalKin"
                        .Str_Name = "合計金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 20
                        ' Fields 20 and 21 are footer entries in skip group 3. The code field uses
                        ' IME off and the name field uses IME on.
                        Str_InsideName = "Str_JuryoukakuninCode"
                        .Str_Name = "受領確認コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 21
                        Str_InsideName = "Str_JuryoukakuninName"
                        .Str_Name = "受領確認者"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    ' Fields 23 to 28 repeat type C's six hidden, read-only tax amount columns
                    ' (type C fields 15 to 20) with the same settings.
                    Case 23  '原価又は訂正原価金額の外税額1
                        Str_InsideName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 24  '原価又は訂正原価金額の外税額2
                        Str_InsideName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 25  '原価又は訂正原価金額の外税額3
                        Str_InsideName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 26  '売価金額又は訂正売価金額の外税額1
                        Str_InsideName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 27  '売価金額又は訂正売価金額の外税額2
                        Str_InsideName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 28  '売価金額又は訂正売価金額の外税額3
                        Str_InsideName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 29 '発行フラグ
                        ' Field 29 sets no IME mode or input string class, so both keep the
                        ' incoming object's values.
                        Str_InsideName = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 30 '伝票の書き込みスタイル
                        ' Field 30 matches type C field 22: a numeric footer field hidden from the
                        ' input screen.
                        Str_InsideName = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 31  'ユニークID（ポインタ兼用）
                        ' Field 31 matches type C field 23, with control data input and
                        ' input-screen visibility both switched off.
                        Str_InsideName = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 32  '更新日
                        ' Field 32 takes its internal name from the same
                        ' StrPub_Field_Name_DataInputLastDay member as type C field 24, so both
                        ' slip types share one update-date column name.
                        Str_InsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                End Select
                ' The name is stored on the object before the explanation step, exactly as in the
                ' type C function.
                .Str_InsideName = Str_InsideName

                ' SetExplanation runs for every field number, matched or not, after all properties
                ' are set.
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception
        End Try

        ' Returns the internal name that was also stored on the object, or Nothing when the field
        ' number has no Case.
        GetFieldName_Uriage_Header_TypeE_Info = Str_InsideName

    End Function

End Class
