' Maps a field number of a sales detail row to an internal field name and fills the passed
' NSD_PG_TableFieldInfo with how that field is shown and entered: screen name, IME mode, input
' restriction, read-only and required state, link table, group and skip numbers, and move flags.
' There are three mappings, one per layout: general, type C and type E. Each one first resets a
' small set of shared defaults, then fills the one matching Case. It then copies the returned name
' into Str_InsideName and hands the object to SetExplanation. In all three, the number order
' decides the column order of the row: key columns first, editable columns next, and hidden tax,
' memo and update-date columns last.
Option Strict Off
Option Explicit On
Imports SyneLin

Partial Public Class NSDSystemTableWrite
    Implements System.IDisposable

#Region "売上管理テーブル"
#Region "売上明細情報"
    ''' <summary>
    ''' FieldNoを受け取り、フィールド名、フィールドの詳細情報を返す(売上明細情報)
    ''' </summary>
    ''' <param name="IntVal_FieldNo">FieldNo</param>
    ''' <param name="ClsRef_Info">フィールドの詳細情報</param>
    Private Function GetFieldName_Uriage_Meisai_Gyousai_Info _
    (ByVal IntVal_FieldNo As Integer _
    , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' The result starts as vbNullString. A number that matches no Case keeps this result, and
        ' Str_InsideName is then set to vbNullString as well. SetExplanation is still called for
        ' such a number.
        GetFieldName_Uriage_Meisai_Gyousai_Info = vbNullString
        
        ' Any exception in the body, including one from SetExplanation, is caught and dropped. The
        ' function then returns whatever name had been assigned before the failure, and
        ' ClsRef_Info may be only partly filled.
        Try
            With ClsRef_Info
                ' Only the control kind, the header/detail style and the two move flags are reset
                ' here. Properties such as Int_GroupNo, Int_SkipGroupNo, Txt_ReadOnly,
                ' Int_NecessaryInput, Int_LinkTableNo and Bln_InputPgVisible are written only by
                ' the cases that need them, so otherwise they keep what the object held on entry.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox  '全てのコントロールはデフォルト：KIND_TEXTBOX

                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai '全てのコントロールはデフォルト：MEISAI

                ' Both move flags start False, so a field becomes a move target only when its case
                ' sets Bln_Move. For example, 品名 (3) leaves it False, while ケース数 (5) sets it True.
                .Bln_Move = False
                .Bln_NothingMove = False

                ' The Case numbers run without gaps from 0 to 19, so the field count of this
                ' layout is 20. Inserting a column means renumbering every later case and keeping
                ' the callers' field numbers in step.
                Select Case IntVal_FieldNo
                    '共通項目 ****************************************************
                    Case 0
                        ' Cases 0 and 1 are the key columns linking a row to its slip and giving
                        ' its row number. Both set Bln_CtrlDataInput False and are not built on
                        ' the input screen. Unlike types C and E, the slip ID here allows any
                        ' characters.
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_DAtamagaki_LinkNo" '内部名
                        .Str_Name = "伝票ID" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 1
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_GyouNo" '内部名
                        .Str_Name = "行番号" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False '入力画面を作らない
                        '*************************************************************
                    Case 2
                        ' The product number is the only field in group 1 and the only one with
                        ' skip group 1; every editable field after it uses skip group 2. It is
                        ' also the only field linked to another table, table 14, and the value it
                        ' stores is shown through the SetIDValue special style.
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_Goods_LinkNo" '内部名
                        .Str_Name = "商品№" '画面名
                        .Int_GroupNo = 1 '同一行でおく為の設定
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 14 'リンクテーブル№(商品試算TBL)
                        ' CStr(Convert.ToInt32(0)) yields the text "0", because Str_LinkFieldNo
                        ' holds the link field number as a string rather than an integer.
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(0)) 'リンクテーブル項目№(Goods_No)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue '特殊入力(SEIDを画面へ表示)
                        .Int_SkipGroupNo = 1 '次の行にスキップする時
                        .Bln_Move = True '次へ移動出来る
                    Case 3
                        ' From here the editable detail columns share skip group 2. Only some of
                        ' them set Bln_Move, so moving passes through 入数? no: 入数 (4) and 品名 (3)
                        ' are not move targets, while ケース数, 数量, 単価 and 明細備考 are.
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_HinName" '内部名
                        .Str_Name = "品名" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '全角(日本語)
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_SkipGroupNo = 2

                    Case 4
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_IriSuu" '内部名
                        .Str_Name = "入数" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Int_SkipGroupNo = 2

                    Case 5
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_CaseSuu" '内部名
                        .Str_Name = "ケース数" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 6
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_Suu" '内部名
                        .Str_Name = "数量" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 7
                        ' 納品数量 sets both Bln_Move and Bln_NothingMove. It counts as a move target,
                        ' yet the inline comment marks it as a field that gets no focus when moved
                        ' into; it is the only field of this layout with that pair.
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_NouhinSuu" '内部名
                        .Str_Name = "納品数量" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        .Bln_NothingMove = True '移動でフォーカスが当たらない

                    Case 8
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_Hikiai" '内部名
                        .Str_Name = "引合" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '全角(日本語)
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_SkipGroupNo = 2

                    Case 9
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_Tanka" '内部名
                        .Str_Name = "単価" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 10
                        ' 金額 keeps Bln_Move False and uses the same Money input as 単価 (at most 11
                        ' digits). It is an ordinary enterable field here, not read-only.
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_Kin" '内部名
                        .Str_Name = "金額" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Int_SkipGroupNo = 2

                    Case 11
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_Bikou" '内部名
                        .Str_Name = "明細備考" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '全角(日本語)
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 12
                        ' Cases 12 to 17 are six tax amounts, three on cost and three on selling
                        ' price. Each is read-only, fixed as never required, and left off the
                        ' input screen. Their Txt_ReadOnly and Int_NecessaryInput are set only in
                        ' these cases, not reset at the top.
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_TaxGenkaKin1" '内部名
                        .Str_Name = "原価又は訂正原価金額の外税額1" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 13
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_TaxGenkaKin2" '内部名
                        .Str_Name = "原価又は訂正原価金額の外税額2" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 14
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_TaxGenkaKin3" '内部名
                        .Str_Name = "原価又は訂正原価金額の外税額3" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 15
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_TaxBaikaKin1" '内部名
                        .Str_Name = "売価金額又は訂正売価金額の外税額1" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 16
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_TaxBaikaKin2" '内部名
                        .Str_Name = "売価金額又は訂正売価金額の外税額2" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 17
                        GetFieldName_Uriage_Meisai_Gyousai_Info = "Str_TaxBaikaKin3" '内部名
                        .Str_Name = "売価金額又は訂正売価金額の外税額3" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない
                    Case 18
                        ' The memo and update-date names come from the members
                        ' StrPub_Field_Name_Memo and StrPub_Field_Name_DataInputLastDay rather
                        ' than literals. The same member values are used for these columns in all
                        ' three layouts.
                        GetFieldName_Uriage_Meisai_Gyousai_Info = StrPub_Field_Name_Memo '内部名
                        .Str_Name = "メモ" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '全角(日本語)
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo 'メモ欄
                        ' The memo is the only field with an explicit input limit, 2048
                        ' characters, combined with the Memo special input style.
                        .Int_MaxInputCount = 2048 '入力制限
                        .Bln_InputPgVisible = False '入力画面を作らない
                    Case 19
                        GetFieldName_Uriage_Meisai_Gyousai_Info = StrPub_Field_Name_DataInputLastDay '内部名
                        .Str_Name = "更新日" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        ' The update date uses DateNo input and is hidden from the input screen,
                        ' like the memo. Number 19 is the last field of this layout; 20 or more
                        ' returns vbNullString.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo '日付
                        .Bln_InputPgVisible = False '入力画面を作らない


                End Select

                ' The name is written back into the object as well as returned, so the caller gets
                ' it both ways. This must come before SetExplanation so that call sees the final
                ' internal name.
                .Str_InsideName = GetFieldName_Uriage_Meisai_Gyousai_Info

                ' SetExplanation runs last, after every property for this field number has been
                ' set. It therefore receives the completed object, including for numbers that
                ' matched no case.
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

    End Function
#End Region

#Region "売上明細情報 ※行差のみタイプC※"
    ''' <summary>
    ''' FieldNoを受け取り、フィールド名、フィールドの詳細情報を返す(売上明細情報 ※行差のみタイプC※)
    ''' </summary>
    ''' <param name="IntVal_FieldNo">FieldNo</param>
    ''' <param name="ClsRef_Info">フィールドの詳細情報</param>
    Private Function GetFieldName_Uriage_Meisai_TypeC_Info _
    (ByVal IntVal_FieldNo As Integer _
    , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Same start as the general layout: an unmatched number leaves the result as vbNullString.
        GetFieldName_Uriage_Meisai_TypeC_Info = vbNullString

        ' As in the general layout, every exception is swallowed, and the returned name is
        ' whatever had been set before the failure.
        Try
            With ClsRef_Info
                ' Only these four defaults are reset, so per-case properties such as Txt_ReadOnly
                ' or Int_GroupNo carry over from the object's earlier contents unless the case
                ' sets them.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox  '全てのコントロールはデフォルト：KIND_TEXTBOX

                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai '全てのコントロールはデフォルト：MEISAI

                .Bln_Move = False
                .Bln_NothingMove = False

                ' The type C layout numbers its fields 0 to 18, so it has 19 fields. Tax fields
                ' start at 11 instead of 12, and 19 matches nothing. For example, 19 returns the
                ' update-date name in the general layout but vbNullString here.
                Select Case IntVal_FieldNo
                    '共通項目 ****************************************************
                    Case 0
                        ' Unlike the general layout, the slip ID here is restricted to Number
                        ' input. Row number 1 is the same as before: not data-input and not on the
                        ' input screen.
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_DAtamagaki_LinkNo" '内部名
                        .Str_Name = "伝票ID" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 1
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_GyouNo" '内部名
                        .Str_Name = "行番号" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False '入力画面を作らない
                        '*************************************************************
                    Case 2
                        ' The product number matches the general layout: group 1, skip group 1,
                        ' link to table 14 field "0", SetIDValue special style, and a move target.
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_Goods_LinkNo" '内部名
                        .Str_Name = "商品№" '画面名
                        .Int_GroupNo = 1 '同一行でおく為の設定
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 14 'リンクテーブル№(商品試算TBL)
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(0)) 'リンクテーブル項目№(Goods_No)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue '特殊入力(SEIDを画面へ表示)
                        .Int_SkipGroupNo = 1 '次の行にスキップする時
                        .Bln_Move = True '次へ移動出来る

                    Case 3
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_HinName" '内部名
                        .Str_Name = "品名" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '全角(日本語)
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_SkipGroupNo = 2

                    ' Type C has no 入数, ケース数 or 納品数量 columns, so 数量 moves up to number 4 and 引合 to
                    ' 5.
                    Case 4
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_Suu" '内部名
                        .Str_Name = "数量" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 5
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_Hikiai" '内部名
                        .Str_Name = "引合" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '全角(日本語)
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_SkipGroupNo = 2

                    ' Numbers 6 to 9 are two unit-price/amount pairs, cost first (Str_GenkaTanka,
                    ' Str_GenkaKin) and then selling (Str_BaikaTanka, Str_BaikaKin). In each pair
                    ' only the unit price sets Bln_Move, mirroring 単価 and 金額 in the general
                    ' layout.
                    Case 6
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_GenkaTanka" '内部名
                        .Str_Name = "単価" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 7
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_GenkaKin" '内部名
                        .Str_Name = "金額" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Int_SkipGroupNo = 2

                    Case 8
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_BaikaTanka" '内部名
                        .Str_Name = "売単価" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 9
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_BaikaKin" '内部名
                        .Str_Name = "売金額" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Int_SkipGroupNo = 2

                    ' 明細備考 is the last editable column of type C and a move target. Everything
                    ' numbered after it is hidden from the input screen.
                    Case 10
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_Bikou" '内部名
                        .Str_Name = "明細備考" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '全角(日本語)
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    ' The six tax amounts sit at 11 to 16 in this layout. They are set exactly as
                    ' in the general layout: read-only, never required and not on the input
                    ' screen.
                    Case 11
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_TaxGenkaKin1" '内部名
                        .Str_Name = "原価又は訂正原価金額の外税額1" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 12
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_TaxGenkaKin2" '内部名
                        .Str_Name = "原価又は訂正原価金額の外税額2" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 13
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_TaxGenkaKin3" '内部名
                        .Str_Name = "原価又は訂正原価金額の外税額3" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 14
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_TaxBaikaKin1" '内部名
                        .Str_Name = "売価金額又は訂正売価金額の外税額1" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 15
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_TaxBaikaKin2" '内部名
                        .Str_Name = "売価金額又は訂正売価金額の外税額2" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 16
                        GetFieldName_Uriage_Meisai_TypeC_Info = "Str_TaxBaikaKin3" '内部名
                        .Str_Name = "売価金額又は訂正売価金額の外税額3" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない
                    ' Memo and update date are numbers 17 and 18 here, one lower than in the other
                    ' two layouts. They keep the same shared names, the 2048 limit and the hidden
                    ' state.
                    Case 17
                        GetFieldName_Uriage_Meisai_TypeC_Info = StrPub_Field_Name_Memo '内部名
                        .Str_Name = "メモ" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '全角(日本語)
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo 'メモ欄
                        .Int_MaxInputCount = 2048 '入力制限
                        .Bln_InputPgVisible = False '入力画面を作らない
                    Case 18
                        GetFieldName_Uriage_Meisai_TypeC_Info = StrPub_Field_Name_DataInputLastDay '内部名
                        .Str_Name = "更新日" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo '日付
                        .Bln_InputPgVisible = False '入力画面を作らない


                End Select

                ' This must come before SetExplanation so that call receives the completed object,
                ' including the internal name.
                .Str_InsideName = GetFieldName_Uriage_Meisai_TypeC_Info

                ' Called once after all properties are set, including for an unmatched number, in
                ' which case Str_InsideName is vbNullString.
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

    End Function
#End Region

#Region "売上明細情報 ※行差のみタイプE系※"
    ''' <summary>
    ''' FieldNoを受け取り、フィールド名、フィールドの詳細情報を返す(売上明細情報 ※行差のみタイプE系※)
    ''' </summary>
    ''' <param name="IntVal_FieldNo">FieldNo</param>
    ''' <param name="ClsRef_Info">フィールドの詳細情報</param>
    Private Function GetFieldName_Uriage_Meisai_TypeE_Info _
    (ByVal IntVal_FieldNo As Integer _
    , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' An unmatched number leaves the result as vbNullString, as in the other two layouts.
        GetFieldName_Uriage_Meisai_TypeE_Info = vbNullString

        ' Every exception is swallowed here too, so a failure part way through yields a partly
        ' filled object and the name assigned so far.
        Try
            With ClsRef_Info
                ' Only these four defaults are reset before the Select; every other property is
                ' set only by the matching case.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox  '全てのコントロールはデフォルト：KIND_TEXTBOX

                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai '全てのコントロールはデフォルト：MEISAI

                .Bln_Move = False
                .Bln_NothingMove = False

                ' Type E numbers its fields 0 to 19, like the general layout, but the editable
                ' columns between the product number and the tax amounts differ. The tax, memo and
                ' date fields fall on the same numbers, 12 to 19, as in the general layout.
                Select Case IntVal_FieldNo
                    '共通項目 ****************************************************
                    Case 0
                        ' The slip ID and row number are keys that are neither data-input nor on
                        ' the input screen; here the slip ID takes Number input.
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_DAtamagaki_LinkNo" '内部名
                        .Str_Name = "伝票ID" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 1
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_GyouNo" '内部名
                        .Str_Name = "行番号" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False '入力画面を作らない
                        '*************************************************************
                    Case 2
                        ' The product number is set the same way in all three layouts: group 1,
                        ' skip group 1, table 14 link field "0", and a move target.
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_Goods_LinkNo" '内部名
                        .Str_Name = "商品№" '画面名
                        .Int_GroupNo = 1 '同一行でおく為の設定
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 14 'リンクテーブル№(商品試算TBL)
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(0)) 'リンクテーブル項目№(Goods_No)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue '特殊入力(SEIDを画面へ表示)
                        .Int_SkipGroupNo = 1 '次の行にスキップする時
                        .Bln_Move = True '次へ移動出来る

                    Case 3
                        ' 発注№ is the only field of type E that sets both Bln_Move and
                        ' Bln_NothingMove, the same pairing 納品数量 has in the general layout.
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_OderNo" '内部名
                        .Str_Name = "発注№" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        .Bln_NothingMove = True '移動でフォーカスが当たらない

                    Case 4
                        ' 商品コード is half-width but has no input restriction, so codes with letters
                        ' or symbols are accepted. 商品名 and 型番 that follow use Japanese IME.
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_GoodsCode" '内部名
                        .Str_Name = "商品コード" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_SkipGroupNo = 2

                    Case 5
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_GoodsName" '内部名
                        .Str_Name = "商品名" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '全角(日本語)
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_SkipGroupNo = 2

                    Case 6
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_KataBan" '内部名
                        .Str_Name = "型番" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '全角(日本語)
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_SkipGroupNo = 2

                    Case 7
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_Suu" '内部名
                        .Str_Name = "数量" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        ' 数量 here uses Number2 instead of the Money restriction that 数量 has in the
                        ' general and type C layouts.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number2
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 8
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_Tanka" '内部名
                        .Str_Name = "単価" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    ' 金額 is enterable but not a move target, while 単価 before it is, the same
                    ' pattern as the other layouts.
                    Case 9
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_Kin" '内部名
                        .Str_Name = "金額" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Int_SkipGroupNo = 2

                    Case 10
                        ' 明細チェック is free text with Japanese IME and is not a move target. 明細摘要
                        ' after it is the last move target before the hidden fields.
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_MeisaiCheck" '内部名
                        .Str_Name = "明細チェック" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '全角(日本語)
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_SkipGroupNo = 2

                    Case 11
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_Tekiyo" '内部名
                        .Str_Name = "明細摘要" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '全角(日本語)
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 12
                        ' Cases 12 to 17 are the six read-only, never-required tax amounts, kept
                        ' off the input screen, at the same numbers as in the general layout.
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_TaxGenkaKin1" '内部名
                        .Str_Name = "原価又は訂正原価金額の外税額1" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 13
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_TaxGenkaKin2" '内部名
                        .Str_Name = "原価又は訂正原価金額の外税額2" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 14
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_TaxGenkaKin3" '内部名
                        .Str_Name = "原価又は訂正原価金額の外税額3" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 15
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_TaxBaikaKin1" '内部名
                        .Str_Name = "売価金額又は訂正売価金額の外税額1" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 16
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_TaxBaikaKin2" '内部名
                        .Str_Name = "売価金額又は訂正売価金額の外税額2" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない

                    Case 17
                        GetFieldName_Uriage_Meisai_TypeE_Info = "Str_TaxBaikaKin3" '内部名
                        .Str_Name = "売価金額又は訂正売価金額の外税額3" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '金額最大11ケタ
                        .Txt_ReadOnly = True '読み取り専用モード
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF '常に必須項目無しモード
                        .Bln_InputPgVisible = False '入力画面を作らない
                    Case 18
                        ' Memo (18) and update date (19) use the same shared names and settings as
                        ' the general layout; 20 or more returns vbNullString.
                        GetFieldName_Uriage_Meisai_TypeE_Info = StrPub_Field_Name_Memo '内部名
                        .Str_Name = "メモ" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '全角(日本語)
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力制限なし
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo 'メモ欄
                        .Int_MaxInputCount = 2048 '入力制限
                        .Bln_InputPgVisible = False '入力画面を作らない
                    Case 19
                        GetFieldName_Uriage_Meisai_TypeE_Info = StrPub_Field_Name_DataInputLastDay '内部名
                        .Str_Name = "更新日" '画面名
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off '半角
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo '日付
                        .Bln_InputPgVisible = False '入力画面を作らない

                End Select

                ' The same write-back as the other layouts; it must precede SetExplanation so that
                ' call sees the name.
                .Str_InsideName = GetFieldName_Uriage_Meisai_TypeE_Info

                ' This is always the last step inside the Try, reached for every number unless an
                ' earlier statement throws.
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

    End Function
#End Region
#End Region
End Class
