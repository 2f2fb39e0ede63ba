' Supplies the per-field settings for the department-store sales slip header, one field number at
' a time. GetFieldName_Uriage_Header_Hyakaten01_Info takes a field number from 0 to 41. It fills
' the passed NSD_PG_TableFieldInfo with that field's display name, control kind, IME mode, allowed
' characters, grouping, header or footer placement and move flags. It then passes the filled
' object to SetExplanation and returns the physical field name. A caller therefore gets two
' results from one call: the name as the return value and the settings through the ByRef argument.
Option Strict Off
Option Explicit On

Imports SyneLin.CYRIBEXConstClass
Imports System.Data.SqlClient

Partial Public Class NSDSystemTableWrite
    Implements IDisposable


#Region "フィールド情報の設定"

    '--------------------------------------------------------------------------------
    '   機能：指定されたフィールドに対応するフィールド名を返す
    '
    '   引数：IntVal_FieldNo            :取得対象のフィールド番号
    '         ref ClsRef_Info           :得られた情報を書き込む変数
    '
    '   戻値：フィールド名（物理名）
    '--------------------------------------------------------------------------------
    Private Function GetFieldName_Uriage_Header_Hyakaten01_Info(ByVal IntVal_FieldNo As Integer,
                                       ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Stays Nothing when IntVal_FieldNo matches no Case. A number outside 0 to 41, for example
        ' 42 or -1, therefore returns Nothing and also stores Nothing in Str_InsideName, while the
        ' info object keeps only the defaults set below.
        Dim StrVal_FieldName As String = Nothing                       'フィールド名
        ' The Catch is empty, so an exception from any assignment or from SetExplanation is
        ' discarded. The function still returns whatever name had been assigned before the throw,
        ' possibly Nothing, with the info object only partly filled.
        Try
            'フィールド情報
            With ClsRef_Info
                ' Only these four properties are reset on every call, so each field starts as a
                ' header text box that is not a move target, and the cases below override them
                ' where needed. Properties such as Int_GroupNo, Int_SkipGroupNo, Txt_ReadOnly,
                ' Str_InitValue or Bln_InputPgVisible are written only by the cases that use them.
                ' Any of these that the chosen case leaves alone keep whatever value the passed
                ' object already held.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                .Bln_Move = False           'フィールド移動対象フラグ
                .Bln_NothingMove = False    '削除フラグなど中には書き込まないが、移動の対象になるフィールド
                ' Every number from 0 to 41 has exactly one Case, and source order does not matter
                ' because each Case is a distinct constant, which is why 31 can sit between 6 and
                ' 7. Worked example: IntVal_FieldNo = 25 returns Str_TotalSuu and leaves Str_Name
                ' 納品合計数, Money input, footer style and skip group 3, with Bln_Move and
                ' Bln_NothingMove still False from the defaults above.
                Select Case IntVal_FieldNo
                    ' Fields 0, 1, 4, 5 and 6 in the header, plus 31, 22, 23 and 24 in the footer,
                    ' are the only ones that set Bln_Move to True.
                    Case 0
                        StrVal_FieldName = "Str_JisyaDenpyouNo"
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_Move = True
                    Case 1
                        StrVal_FieldName = "Str_CustomerLinkNo"
                        .Str_Name = "得意先№"
                        ' Fields 1, 2 and 3 form group 1 and fields 7 through 21 form group 2; no
                        ' other case writes Int_GroupNo.
                        .Int_GroupNo = 1                '1グループ
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        ' Fields 1 and 2 both point at Tbl_CustomerCommonInfo with
                        ' Style_SetIDValue. Field 1 uses link field 0 and is editable, while field
                        ' 2 uses link field 1 and is set read-only.
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        ' The link field number is assigned as an Integer even though the property
                        ' name starts with Str_. With Option Strict Off, any conversion the
                        ' property type needs happens implicitly.
                        .Str_LinkFieldNo = Convert.ToInt32(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Bln_Move = True
                    Case 2
                        StrVal_FieldName = "Str_CustomerName"
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1    '1グループ
                        ' Every field that turns the IME on also uses INPUT_STRING.ALL. Code,
                        ' number, date and amount fields keep the IME off.
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo                '取引先テーブル
                        .Str_LinkFieldNo = Convert.ToInt32(1)                 '1:得意先名
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Txt_ReadOnly = True                                    'データ読み込み専用
                    Case 3
                        StrVal_FieldName = "Str_DenpyouSubKind"
                        .Str_Name = "伝票種類"
                        .Int_GroupNo = 1    '1グループ
                        .Txt_IMEMode = ImeMode.Off
                        ' Number_Null_Equal_Zero together with Str_InitValue of 0 gives this field
                        ' a starting value of 0; it is the only field here that sets an initial
                        ' value.
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number_Null_Equal_Zero
                        ' Int_SkipGroupNo is 1 for fields 3 to 21 and 3 for the footer fields 22
                        ' to 31. Fields 0 to 2 and 32 to 41 never set it.
                        .Int_SkipGroupNo = 1
                        .Str_InitValue = "0"
                    Case 4
                        StrVal_FieldName = "Str_AitesakiDenpyouNo"
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    Case 5
                        StrVal_FieldName = "Date_Day01"
                        .Str_Name = "日付"
                        .Txt_IMEMode = ImeMode.Off
                        ' DateNo input is used by fields 5, 6, 31 and 41.
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    Case 6
                        StrVal_FieldName = "Date_Day02"
                        .Str_Name = "納期"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    ' Although numbered 31, this case sits here in the source. It is a footer
                    ' field with skip group 3 like fields 22 to 30, and unlike 25 to 30 it is a
                    ' move target.
                    Case 31
                        StrVal_FieldName = "Date_SeikyuDay"
                        .Str_Name = "請求日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        ' Style_Footer overrides the header default set before the Select; every
                        ' field from 22 to 41 does the same.
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True

                    ' Fields 7 to 21 share one pattern: group 2, skip group 1, header placement
                    ' from the default, and no move flag.
                    Case 7
                        StrVal_FieldName = "Str_HyakatenCode"
                        .Str_Name = "百貨店コード"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 8
                        StrVal_FieldName = "Str_MiseBetu"
                        .Str_Name = "店別"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 9
                        StrVal_FieldName = "Str_HyakatenName"
                        .Str_Name = "百貨店名"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 10
                        StrVal_FieldName = "Str_HinbetuNo"
                        .Str_Name = "品別番号"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                    Case 11
                        StrVal_FieldName = "Str_TaxKind"
                        .Str_Name = "税種"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 12
                        StrVal_FieldName = "Str_Syubetu1"
                        .Str_Name = "種別(左)"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 13
                        StrVal_FieldName = "Str_Syubetu2"
                        .Str_Name = "種別(右)"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 14
                        StrVal_FieldName = "Str_TorihikisakiCode"
                        .Str_Name = "取引先コード"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 15
                        StrVal_FieldName = "Str_TorihikisakiName"
                        .Str_Name = "取引先名"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 16
                        StrVal_FieldName = "Str_NouhinArea"
                        .Str_Name = "納品場所"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 17
                        StrVal_FieldName = "Str_MisedasiArea"
                        .Str_Name = "店出場所"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 18
                        StrVal_FieldName = "Str_UribaArea"
                        .Str_Name = "売場名"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 19
                        StrVal_FieldName = "Str_NaisenTEL"
                        .Str_Name = "内線電話"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.Off
                        ' This is the only field that also sets Int_InputStyle, pairing the TelNo
                        ' character set with the telephone input style.
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.TelNo
                        .Int_InputStyle = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_STYLE.INPUT_TEL
                        .Int_SkipGroupNo = 1
                    Case 20
                        StrVal_FieldName = "Str_Tantousya"
                        .Str_Name = "担当者"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 21
                        StrVal_FieldName = "Str_Meisai_Field_A"
                        .Str_Name = "明細A欄"
                        .Int_GroupNo = 2    '2グループ
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 22
                        StrVal_FieldName = "Str_Field_B"
                        .Str_Name = "B欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True                    '開始終了以外追加処理以外の移動対象
                        .Bln_NothingMove = True             '書き込み対象以外のデータ
                    Case 23
                        StrVal_FieldName = "Str_Field_C"
                        .Str_Name = "C欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True                    '開始終了以外追加処理以外の移動対象
                        .Bln_NothingMove = True             '書き込み対象以外のデータ
                    ' Fields 22, 23 and 24 are the only ones with Bln_NothingMove set to True, and
                    ' each of them also sets Bln_Move to True.
                    Case 24
                        StrVal_FieldName = "Str_Tekiyo"
                        .Str_Name = "摘要"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True                    '開始終了以外追加処理以外の移動対象
                        .Bln_NothingMove = True             '書き込み対象以外のデータ
                    ' Fields 25 to 30 are footer fields under skip group 3 like 22 to 24. They
                    ' differ by using IME off, Money input, and leaving both move flags at False.
                    Case 25
                        StrVal_FieldName = "Str_TotalSuu"
                        .Str_Name = "納品合計数"
                        .Txt_IMEMode = ImeMode.Off
                        ' Money input is used for the six totals 25 to 30 and the six tax amounts
                        ' 32 to 37.
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 26
                        StrVal_FieldName = "Str_TeiseiTotalSuu"
                        .Str_Name = "納品訂正合計数"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 27
                        StrVal_FieldName = "Str_TotalGenka"
                        .Str_Name = "合計原価金額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 28
                        StrVal_FieldName = "Str_TeiseiTotalGenka"
                        .Str_Name = "合計訂正原価金額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 29
                        StrVal_FieldName = "Str_TotalBaika"
                        .Str_Name = "合計売価金額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 30
                        StrVal_FieldName = "Str_TeiseiTotalBaika"
                        .Str_Name = "合計訂正売価金額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    ' Fields 32 to 39 share one pattern: read-only, Style_FixOFF for required
                    ' input, hidden on the input screen, placed in the footer, and with no skip
                    ' group set.
                    Case 32
                        StrVal_FieldName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True                                                '編集禁止
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF         '常にOFF
                        .Bln_InputPgVisible = False                                         '必要な時のみ表示
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 33
                        StrVal_FieldName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True                                                '編集禁止
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF         '常にOFF
                        .Bln_InputPgVisible = False                                         '必要な時のみ表示
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 34
                        StrVal_FieldName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True                                                '編集禁止
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF         '常にOFF
                        .Bln_InputPgVisible = False                                         '必要な時のみ表示
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 35
                        StrVal_FieldName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True                                                '編集禁止 
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF         '常にOFF
                        .Bln_InputPgVisible = False                                         '必要な時のみ表示
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 36
                        StrVal_FieldName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True                                                '編集禁止 
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF         '常にOFF
                        .Bln_InputPgVisible = False                                         '必要な時のみ表示
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 37
                        StrVal_FieldName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True                                                '編集禁止
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF         '常にOFF
                        .Bln_InputPgVisible = False                                         '必要な時のみ表示
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 38						'発行フラグ
                        StrVal_FieldName = "Str_DenpyouPrint"					'発行フラグ（売上伝票番号）
                        .Str_Name = "発行フラグ"								'発行フラグ
                        ' Int_ControlKind is set to the same text box kind already assigned before
                        ' the Select, so this line leaves the value unchanged.
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Txt_ReadOnly = True                                                '編集禁止
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF         '常にOFF
                        .Bln_InputPgVisible = False                                         '必要な時のみ表示
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 39										'伝票の書き込みスタイル
                        StrVal_FieldName = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Txt_ReadOnly = True                                                '編集禁止
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF         '常にOFF
                        .Bln_InputPgVisible = False                                         '必要な時のみ表示
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    ' Field 40 follows the read-only, hidden footer pattern of 32 to 39. It is the
                    ' only field that also sets Bln_CtrlDataInput to False.
                    Case 40					'明細ID
                        StrVal_FieldName = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False                               'コントロールを使わないデータ
                        .Bln_InputPgVisible = False								'前回値として使用する
                        .Txt_ReadOnly = True                                                '編集禁止
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF         '常にOFF
                        .Bln_InputPgVisible = False                                         '必要な時のみ表示
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 41						'更新日
                        ' The physical name comes from the shared
                        ' Mdl_Common.StrPub_Field_Name_DataInputLastDay member instead of a
                        ' literal, so the returned text is whatever that member holds at call
                        ' time.
                        StrVal_FieldName = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        ' Unlike 32 to 40, field 41 is hidden but is not set read-only and does
                        ' not set Int_NecessaryInput.
                        .Bln_InputPgVisible = False								'前回値として使用する
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                End Select
                ' Written after the Select, so the internal name always matches the returned name,
                ' including Nothing for an unmatched number. SetExplanation is called after this
                ' line, so it receives the object with all of this call's settings in place.
                ClsRef_Info.Str_InsideName = StrVal_FieldName
                'フィールド設定
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception
        End Try
        ' Return sits outside the Try block, so a name is still returned after the Catch has
        ' swallowed an exception.
        Return StrVal_FieldName
    End Function

#End Region


End Class
