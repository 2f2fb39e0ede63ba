' Maps a numeric slot of a slip's header and footer block to the internal field name used for that
' field, and fills the passed field-info object with how the field is shown and entered: its
' label, IME mode, allowed characters, header or footer placement, link lookup, group numbers and
' move flags. The caller passes an index from 0 to 64 together with an info object. A few
' properties are reset first, then the matching Case overrides some of them and sets its own. The
' chosen name is copied into Str_InsideName, and SetExplanation is then run on the same object.
' Properties that neither the reset nor the matching Case touches keep whatever value the object
' had on entry, so their starting state is up to the caller.
Option Strict Off
Option Explicit On

Partial Public Class NSDSystemTableWrite
#Region "伝票(1)上からの項目名取得API"
    ''' =============================================================================
    ''' Function   : 項目名を取得する(売上伝票) / 取得データ不要バージョン
    ''' Prameter  : 引数              IO  Type        Description
    ''' : IntVal_FieldNo  I   Integer     項目配列№
    ''' : ClsRef_Info     IO  NSD_PG_TableFieldInfo 売上伝票構成情報
    ''' : 
    ''' Return     : String    
    ''' Comment    : 
    ''' =============================================================================
    Private Function GetFieldName_Uriage_Header_Kashi_Info(ByVal IntVal_FieldNo As Integer, _
                                                           ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' The result starts as Nothing, so any index with no Case below (anything outside 0 to 64,
        ' including negatives) returns Nothing. Str_InsideName is then set to Nothing as well, and
        ' SetExplanation still runs on that object.
        GetFieldName_Uriage_Header_Kashi_Info = Nothing
        ' Any exception raised while the object is filled, or inside SetExplanation, is caught and
        ' discarded. The function then returns whatever name was already assigned, and the info
        ' object keeps every property written up to that point.
        Try
            ' The reset and the cases both write straight into the caller's object through the
            ' ByRef parameter, so every assignment is visible to the caller after return, whether
            ' the type is a class or a structure.
            With ClsRef_Info
 
                ' These defaults apply to every index before the Select: a text box placed in the
                ' header. Footer cases override the placement below. No case chooses any other
                ' control kind; index 61 assigns the same text box again.
                .Int_ControlKind = NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header

                '# 移動対象外対応
                .Bln_Move = False
                ' Both move flags are cleared on every call, so values left from an earlier field
                ' in a reused object cannot carry into this one. Only the cases that assign True
                ' turn them on. Indices 0, 1, 4 and 39 set Bln_Move alone, while 5 to 8 and 18 to
                ' 27 set both flags.
                .Bln_NothingMove = False
                ' Cases are matched by value, so their order in the source has no effect; for
                ' example, 39 sits between 7 and 10, and 9 follows 16. Each index from 0 to 64
                ' appears exactly once, and if a number were listed twice only the first matching
                ' Case would run. For example, index 12 returns "Str_3Code" and leaves the object
                ' with label 三次店, group 3, link table 3, a link field from IntToString(0), skip
                ' group 1, Style_SetIDValue, header placement and both move flags False.
                Select Case IntVal_FieldNo
                    ' id key
                    Case 0
                        ' Index 0 holds the slip's own number: digits only with the IME off and
                        ' Bln_Move on. Unlike the header fields that follow, it sets no group
                        ' number, link table or skip group, so those properties keep their
                        ' incoming values.
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_JisyaDenpyouNo"
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_Move = True
                    ' Indices 1 and 2 form a pair. Both are in group 1, both point at link table
                    ' 3, and both use Style_SetIDValue. Index 1 is the numeric code and index 2
                    ' the name, each tied to a different column of that table.
                    Case 1                        '得意先№
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_CustomerLinkNo"
                        .Str_Name = "得意先№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3
                        ' CStr(Convert.ToInt32(0)) yields the string "0", because Str_LinkFieldNo
                        ' holds the link column as text. Index 2 below gets "1" the same way.
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(0))
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        ' Of the pair, only the number has Bln_Move set; the name at index 2 stays
                        ' False from the reset.
                        .Bln_Move = True
                    Case 2                        '得意先名
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_CustomerName"
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        ' The name field turns the IME on and accepts any characters, in contrast
                        ' to the code field above, which is digits only with the IME off.
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(1))
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        ' Read-only, so of the pair only index 1 accepts typed input.
                        .Txt_ReadOnly = True
                    Case 3                        '伝票サブ種類
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_DenpyouSubKind"
                        .Str_Name = "伝票種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Indices 3 and 4 are both excluded from control data input and hidden
                        ' from the input program. Index 4 still sets Bln_Move while index 3 does
                        ' not, so only index 4 takes part in moves.
                        .Bln_CtrlDataInput = False                  'コントロールデータ入力
                        .Bln_InputPgVisible = False
                    Case 4                        '伝票サブ種類データ№
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_AitesakiDenpyouNo"
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False                  'コントロールデータ入力
                        .Bln_InputPgVisible = False
                        .Bln_Move = True
                    Case 5
                        ' Indices 5 to 8 share one set of header properties: skip group 1 and both
                        ' move flags on. Dates (5 and 7) use DateNo input and slip numbers (6 and
                        ' 8) use Number input, interleaved as date and number pairs.
                        GetFieldName_Uriage_Header_Kashi_Info = "Date_Day01"    '仕入年月日
                        .Str_Name = "仕入年月日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 7
                        GetFieldName_Uriage_Header_Kashi_Info = "Date_Day02"    '卸年月日
                        .Str_Name = "卸年月日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    ' Index 39 appears out of numeric order. It has footer placement and skip
                    ' group 3 like the other footer fields, but unlike 18 to 27 it sets Bln_Move
                    ' without Bln_NothingMove.
                    Case 39
                        GetFieldName_Uriage_Header_Kashi_Info = "Date_SeikyuDay"    '請求日
                        .Str_Name = "請求日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        ' Overrides the header default set at the top of the With block; every
                        ' later footer case overrides it the same way.
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                    ' Indices 10, 15, 16 and 9 are plain header text fields in skip group 1 with
                    ' no group number, link table or move flag. Name fields (10 and 16) turn the
                    ' IME on and accept any characters; code fields (15 and 9) turn it off and
                    ' accept digits only.
                    Case 10
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TokuisakiName"
                        .Str_Name = "得意先名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    ' Indices 11 to 14 follow one pattern and differ only in internal name, label
                    ' and group number. Each gets its own group number, 2 to 5, links to the
                    ' column produced by IntToString(0) in link table 3 with Style_SetIDValue,
                    ' sits in skip group 1, and leaves both move flags False.
                    Case 11                        '請求先コード
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_1Code"
                        .Str_Name = "請求先"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3
                        ' Here the link column comes from Mdl_Common.IntToString, while indices 1
                        ' and 2 above build it with CStr.
                        .Str_LinkFieldNo = Mdl_Common.IntToString(0)
                        .Int_SkipGroupNo = 1
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                    Case 12                        '三次店コード
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_3Code"
                        .Str_Name = "三次店"
                        .Int_GroupNo = 3
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = Mdl_Common.IntToString(0)
                        .Int_SkipGroupNo = 1
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                    Case 13                        'お届先コード
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_OtodokeCode"
                        .Str_Name = "お届先"
                        .Int_GroupNo = 4
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = Mdl_Common.IntToString(0)
                        .Int_SkipGroupNo = 1
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                    Case 14                        'チェーン店コード
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_ChainCode"
                        .Str_Name = "チェーン店"
                        .Int_GroupNo = 5
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = Mdl_Common.IntToString(0)
                        .Int_SkipGroupNo = 1
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                    Case 15
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TorihikisakiCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                    Case 16
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TorihikisakiName"
                        .Str_Name = "取引先名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 9
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_MakerCode"
                        .Str_Name = "メーカーコード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                    ' Index 17 uses Number_Null_Equal_Zero rather than plain Number. It is the
                    ' only field in this block given an initial value, which is stored as the
                    ' string "1".
                    Case 17                        '計算スタイル
                        GetFieldName_Uriage_Header_Kashi_Info = "Int_CalcStyle"
                        .Str_Name = "計算スタイル"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number_Null_Equal_Zero
                        .Str_InitValue = "1"
                        .Int_SkipGroupNo = 1
                    Case 6
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_ShiireDenpyouNo"    '仕入先伝票番号
                        .Str_Name = "仕入先伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 8
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_OroshiDenpyouNo"    '卸伝票番号
                        .Str_Name = "卸伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    ' Indices 18 to 27 are footer fields in skip group 3 with both move flags on.
                    ' Dates use DateNo, numbers use Number, and the free-text fields 18, 19, 26
                    ' and 27 turn the IME on while the rest turn it off.
                    Case 18
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TorihikiKbn"    '取引区分
                        .Str_Name = "取引区分"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 20
                        GetFieldName_Uriage_Header_Kashi_Info = "Date_SenyouDenpyoDay"    '専用伝票日付
                        .Str_Name = "専用伝票日付"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 21
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_SenyouDenpyoNo"    '専用伝票番号
                        .Str_Name = "専用伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 19
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TeibanTokubaiKbn"   '定番特売区分
                        ' The label differs from the internal name here; the label is what is
                        ' shown, and the returned string is what is stored in Str_InsideName.
                        .Str_Name = "定番・特売区分"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 22
                        ' Indices 22 to 25 are two date and number pairs, one labelled for the
                        ' maker side and one for the wholesale side. Each date uses DateNo and
                        ' each number uses Number, with identical placement and flags.
                        GetFieldName_Uriage_Header_Kashi_Info = "Date_MakerTeiseiDay"   '訂正元伝票日付()
                        .Str_Name = "メーカー【仕入先】訂正元伝票日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 23
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_MakerTeiseiDNo"    '訂正元伝票№()
                        .Str_Name = "メーカー【仕入先】訂正元伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 24
                        GetFieldName_Uriage_Header_Kashi_Info = "Date_OroshiTeiseiDay"   '訂正元伝票日付()
                        .Str_Name = "卸【得意先】訂正元伝票日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 25
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_OroshiTeiseiDNo"    '訂正元伝票№()
                        .Str_Name = "卸【得意先】訂正元伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 26
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_Tekiyou1"         '摘要１
                        .Str_Name = "摘要1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 27
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_Tekiyou2"         '摘要２
                        .Str_Name = "摘要2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 29
                        ' Indices 28 to 38 are footer totals entered with the Money input string
                        ' in skip group 3. None of them sets a move flag, so both stay False from
                        ' the reset. The source lists 29 before 28 and 31 before 30, which has no
                        ' effect on matching.
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TotalNiawaseCaseSuu"    '荷合包装合計数
                        .Str_Name = "荷合包装合計数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 28
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TotalCaseSuu"    'ケース数合計
                        .Str_Name = "ケース数合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 31
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TotalNiawaseBallSuu"    '荷合端数合計
                        .Str_Name = "荷合端数合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 30
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TotalBallSuu"    'ボール数合計
                        .Str_Name = "ボール数合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 32
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TotalBaraSuu"    'バラ総数合計
                        .Str_Name = "バラ総数合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 33
                        ' Indices 33 to 38 differ from the count totals above only in label and
                        ' internal name; the input string, placement and skip group are the same.
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TotalKin"         '税別金額合計
                        .Str_Name = "税別金額合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 34
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TotalTeiseiKin"   '訂正税別金額合計
                        .Str_Name = "訂正税別金額合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 35
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TotalBakiaKin"    '正味金額合計
                        .Str_Name = "正味金額合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 36
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TotalBakiaTax"    '伝票消費税合計
                        .Str_Name = "消費税額合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 37
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TotalTeiseiBakiaKin"   '訂正正味金額合計
                        .Str_Name = "訂正正味金額合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 38
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TotalTeiseiBakiaTax"   '訂正伝票消費税合計
                        .Str_Name = "訂正消費税額合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 40
                        ' Indices 40 to 45 are read-only, hidden from the input program, placed in
                        ' the footer, and use Style_FixOFF for Int_NecessaryInput. Unlike 28 to
                        ' 38, they set no skip group, so Int_SkipGroupNo keeps whatever the object
                        ' held on entry.
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 41
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 42
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 43
                        ' Indices 43 to 45 mirror 40 to 42 property for property; only the
                        ' internal name and label change.
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 44
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 45
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 46
                        ' Indices 46 to 60 are hidden header fields that accept any characters.
                        ' Each assigns the header placement again, although the reset has already
                        ' set it. Indices 46 to 49 keep the IME off and 50 to 60 turn it on. None
                        ' of them sets a group, link table, skip group or move flag.
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_TokuisakiNameECode"    '得意先ＥＣＯＤＥ
                        .Str_Name = "得意先Eコード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 47
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_1CodeNo"    '請求先コード
                        .Str_Name = "請求先コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 48
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_1CodeName"    '請求先名
                        .Str_Name = "請求先名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 49
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_1CodeECode"    '請求先ＥＣＯＤＥ
                        .Str_Name = "請求先Eコード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 50
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_3CodeNo"    '三次店コード
                        .Str_Name = "三次店コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 51
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_3CodeName"    '三次店名
                        .Str_Name = "三次店名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 52
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_3CodeECode"    '三次店ＥＣＯＤＥ
                        .Str_Name = "三次店Eコード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 53
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_OtodokeCodeNo"    'お届先コード
                        .Str_Name = "お届先名コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 54
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_OtodokeCodeName"   'お届先名
                        .Str_Name = "お届先名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 55
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_OtodokeCodeECode"  'お届先ＥＣＯＤＥ
                        .Str_Name = "お届先Eコード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 56
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_OtodokeCodeAddress"   'お届先住所
                        .Str_Name = "お届先住所"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Index 56 is the only case in this block that sets Int_InputStyle,
                        ' choosing address input; every other index leaves that property as the
                        ' caller supplied it.
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_ADDRESS
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 57
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_OtodokeCodeTEL"    'お届先TEL
                        .Str_Name = "お届先TEL"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 58
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_ChainCodeNo"    'チェーン店コード
                        .Str_Name = "チェーン店コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 59
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_ChainCodeName"   'チェーン店名
                        .Str_Name = "チェーン店"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 60
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_ChainCodeECode"  'チェーン店ＥＣＯＤＥ
                        .Str_Name = "チェーン店Eコード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 61                        '発行フラグ
                        GetFieldName_Uriage_Header_Kashi_Info = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"
                        ' Index 61 assigns the same text-box kind as the default and sets no IME
                        ' mode or input string, so those two properties keep their incoming
                        ' values.
                        .Int_ControlKind = NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 62                        '伝票の書き込み方
                        ' Index 62 is a numeric footer field hidden from the input program; it has
                        ' no skip group or move flag.
                        GetFieldName_Uriage_Header_Kashi_Info = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 63
                        GetFieldName_Uriage_Header_Kashi_Info = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Index 63 is excluded from control data input, as are indices 3 and 4,
                        ' and it is hidden and placed in the footer.
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 64
                        ' Index 64 takes its internal name from the shared
                        ' Mdl_Common.StrPub_Field_Name_DataInputLastDay rather than from a
                        ' literal. Both the return value and Str_InsideName therefore follow that
                        ' module's value.
                        GetFieldName_Uriage_Header_Kashi_Info = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                End Select
                ' The returned name is copied into the object so that the info carries its own
                ' field name; for an unmatched index, this stores Nothing. SetExplanation runs
                ' only after this point, on the same object, so it sees the final label,
                ' placement, flags and inside name chosen above.
                .Str_InsideName = GetFieldName_Uriage_Header_Kashi_Info
                ' 説明文を取得する
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception
        End Try
    End Function
#End Region


End Class
