' Describes one field of a header record by its position. Given a field number from 0 to 31, the
' method fills a caller-supplied NSD_PG_TableFieldInfo with that field's input-control settings
' and returns the field's internal name. The settings cover the control kind, IME state, input
' string, header or footer block, skip and link groups, read-only and visibility flags, and the
' two move flags. After the matching case runs, the same name is stored on the info object and
' SetExplanation is called on it, so one call yields both a name and a completed description.
Option Explicit On 

Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    '---------------------------------------------------------------------------
    'Function   : フィールド名を返す
    'Overview   : 指定されたフィールド順序に該当するフィールド名をかえす
    'Argument   : [IntVal_FieldNo]          フィールドの位置を指定
    '           : [ClsRef_Info]             NSD_PG_TableFieldInfo クラス（フィールド情報を返す）
    'Return     : フィールド名
    '---------------------------------------------------------------------------
    Private Function GetFieldName_Uriage_Header_Sports_Info(ByVal IntVal_FieldNo As Integer, _
                                            ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Starts as Nothing, so a field number with no matching case (anything below 0 or above
        ' 31) returns Nothing and also stores Nothing in Str_InsideName.
        Dim StrVal_Name As String = Nothing
        ' The empty handler catches and drops any exception raised while filling ClsRef_Info or
        ' inside SetExplanation, and the method still returns StrVal_Name; because each case
        ' assigns the name first, a failure later in the case or in SetExplanation still yields
        ' the field's name.
        Try

            ' ClsRef_Info is passed ByRef and edited in place, so the caller sees every property
            ' written below on its own object.
            With ClsRef_Info
                ' Only these four properties are reset before the Select Case. Every other
                ' property (Int_GroupNo, Int_SkipGroupNo, Txt_ReadOnly, Str_InitValue,
                ' Bln_InputPgVisible and so on) is written only by the cases that set it, and
                ' otherwise keeps whatever the object already held. Each field therefore starts as
                ' a header text box with both move flags off unless its case says otherwise.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                .Bln_Move = False
                .Bln_NothingMove = False                    '空白移動出力フラグ

                ' Cases are matched by value, not by their order in the source, so Case 21, placed
                ' between 5 and 6, still handles field 21. Fields 0 to 10 keep the header style,
                ' while 11 to 31 switch to Style_Footer.
                Select Case IntVal_FieldNo
                    ' Field 0 has no skip group or link group; like fields 4 and 5, it keeps the
                    ' IME off and has Bln_Move set.
                    Case 0  '自社伝票№
                        StrVal_Name = "Str_JisyaDenpyouNo"
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_Move = True                    '移動フラグ

                    ' Fields 1 and 2 form a pair: both carry Int_GroupNo 1, link to table 3 and
                    ' use Style_SetIDValue, and they differ in the link field, "0" here and "1"
                    ' for field 2. CStr(Convert.ToInt32(0)) simply gives the string "0".
                    Case 1  '得意先№
                        StrVal_Name = "Str_CustomerLinkNo"
                        .Str_Name = "得意先№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(0))
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Bln_Move = True                    '移動フラグ

                    ' Unlike field 1, this field is marked read-only, turns the IME on and takes
                    ' the ALL input string, and it leaves Bln_Move at the reset value False.
                    Case 2  '得意先名
                        StrVal_Name = "Str_CustomerName"
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(1))
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Txt_ReadOnly = True

                    ' Fields 3 to 10 share Int_SkipGroupNo 1. This field is the only one in the
                    ' method given an initial value, the string "0", and it takes the ALL input
                    ' string with the IME off.
                    Case 3  '伝票種類
                        StrVal_Name = "Str_DenpyouSubKind"
                        .Str_Name = "伝票種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                        .Str_InitValue = "0"

                    ' Field 4 mirrors field 0 (Number input, IME off, Bln_Move on) but also joins
                    ' skip group 1.
                    Case 4  '伝票番号
                        StrVal_Name = "Str_AitesakiDenpyouNo"
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True                    '移動フラグ

                    ' The DateNo input string is used by three fields: this one, field 21 and
                    ' field 31.
                    Case 5 '年月日
                        StrVal_Name = "Date_Day01"
                        .Str_Name = "年月日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True                    '移動フラグ

                    ' Field 21 is a footer date in skip group 3 with Bln_Move on. Unlike fields 11
                    ' to 17, it leaves Bln_NothingMove at its reset value False.
                    Case 21 '請求日
                        StrVal_Name = "Date_SeikyuDay"
                        .Str_Name = "請求日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True          '移動フラグ
                    ' Fields 6 to 10 are header fields in skip group 1 without the move flag.
                    ' Fields 6, 7, 8 and 10 turn the IME on and take ALL, while 9 keeps the IME
                    ' off and takes the Number input string.
                    Case 6  'お得意先
                        StrVal_Name = "Str_TokuisakiName"
                        .Str_Name = "お得意先"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 7  'a欄のタイトル
                        StrVal_Name = "Str_Title_Field_A"
                        .Str_Name = "a欄のタイトル"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 8  'a欄の内容
                        StrVal_Name = "Str_Contens_Field_A"
                        .Str_Name = "a欄の内容"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 9 '取引先コード
                        StrVal_Name = "Str_TorihikisakiCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1

                    Case 10  '取引先
                        StrVal_Name = "Str_TorihikisakiName"
                        .Str_Name = "取引先"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    ' Fields 11 to 17 are the only ones with Bln_NothingMove set to True; each is
                    ' a footer field in skip group 3 with Bln_Move on.
                    Case 11  '送り先・備考
                        StrVal_Name = "Str_OkuriBikou"
                        .Str_Name = "送り先・備考"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True          '移動フラグ
                        .Bln_NothingMove = True     '空白移動出力フラグ

                    Case 12  '運送方法
                        StrVal_Name = "Str_UnsouHouhou"
                        .Str_Name = "運送方法"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True                    '移動フラグ
                        .Bln_NothingMove = True             '空白移動出力フラグ

                    Case 13  'd欄
                        StrVal_Name = "Str_Field_d"
                        .Str_Name = "d欄"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True                    '移動フラグ
                        .Bln_NothingMove = True             '空白移動出力フラグ

                    Case 14  '諸掛
                        StrVal_Name = "Str_Syogakari"
                        .Str_Name = "諸掛"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True                    '移動フラグ
                        .Bln_NothingMove = True             '空白移動出力フラグ

                    ' Field 15 uses the Number input string with the IME off. Field 16 also keeps
                    ' the IME off but takes ALL, and field 17 turns the IME on.
                    Case 15  '個数
                        StrVal_Name = "Str_TotalSuu"
                        .Str_Name = "個数"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True        '移動フラグ
                        .Bln_NothingMove = True   '空白移動出力フラグ

                    Case 16  '運賃
                        StrVal_Name = "Str_Untin"
                        .Str_Name = "運賃"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True                    '移動フラグ
                        .Bln_NothingMove = True             '空白移動出力フラグ

                    Case 17  '運賃区分
                        StrVal_Name = "Str_UntinKbn"
                        .Str_Name = "運賃区分"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True          '移動フラグ
                        .Bln_NothingMove = True   '空白移動出力フラグ

                    ' Fields 18 to 20 are footer Money fields in skip group 3 that keep both move
                    ' flags at the reset value False, unlike the footer fields 11 to 17 before
                    ' them.
                    Case 18  '品代合計
                        StrVal_Name = "Str_TotalKin"
                        .Str_Name = "品代合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 19  ' 消費税等
                        StrVal_Name = "Str_TotalTax"
                        .Str_Name = "消費税等"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 20  ' 総合計
                        StrVal_Name = "Str_Total"
                        .Str_Name = "総合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    ' Fields 22 to 27 repeat one pattern: a read-only Money field with
                    ' Style_FixOFF for Int_NecessaryInput, hidden on screen and in preview because
                    ' Bln_InputPgVisible is False, placed in the footer block and with no skip
                    ' group. Only the name and its trailing index 1 to 3 change.
                    Case 22  '原価又は訂正原価金額の外税額1
                        StrVal_Name = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False '画面・プレビュー時の表示属性
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 23  '原価又は訂正原価金額の外税額2
                        StrVal_Name = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False '画面・プレビュー時の表示属性
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 24  '原価又は訂正原価金額の外税額3
                        StrVal_Name = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False '画面・プレビュー時の表示属性
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 25  '売価金額又は訂正売価金額の外税額1
                        StrVal_Name = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False '画面・プレビュー時の表示属性
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 26  '売価金額又は訂正売価金額の外税額2
                        StrVal_Name = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False '画面・プレビュー時の表示属性
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 27  '売価金額又は訂正売価金額の外税額3
                        StrVal_Name = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False '画面・プレビュー時の表示属性
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    ' Field 28 sets no IME mode or input string, so those properties keep whatever
                    ' the object already held. Setting Int_ControlKind to Kind_TextBox here
                    ' repeats the reset done before the Select Case.
                    Case 28  '発行フラグ
                        StrVal_Name = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        .Bln_InputPgVisible = False '画面・プレビュー時の表示属性
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    ' Fields 28 to 31 are all hidden on screen and in preview and are placed in
                    ' the footer block.
                    Case 29 '伝票の書き込みスタイル
                        StrVal_Name = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False '画面・プレビュー時の表示属性
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    ' Field 30 is the only one that sets Bln_CtrlDataInput, turning it False.
                    Case 30 '明細ID
                        StrVal_Name = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False   'コントロール入力フラグ
                        .Bln_InputPgVisible = False             '画面・プレビュー時の表示属性
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    ' The internal name for field 31 comes from the
                    ' StrPub_Field_Name_DataInputLastDay value rather than a literal, so it
                    ' follows whatever that value holds when the method runs.
                    Case 31  '更新日
                        StrVal_Name = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False '画面・プレビュー時の表示属性
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                End Select

                ' Stores the same name that the method returns; for an unmatched number this
                ' writes Nothing.
                .Str_InsideName = StrVal_Name
                ' SetExplanation runs after the case and Str_InsideName are set, so any of these
                ' properties it reads are already final for this field. It receives the same
                ' object and is called even when no case matched.
                Call Me.SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

        ' Returns the internal name, for example "Str_TotalKin" for field 18, or Nothing when the
        ' number matched no case.
        Return StrVal_Name

    End Function

End Class
