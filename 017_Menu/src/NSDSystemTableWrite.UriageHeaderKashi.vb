Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Data.SqlTypes
Imports JBCMSSQL
Imports SyneLin

Imports Menu.NSDControlMove

Partial Public Class NSDSystemTableWrite

#Region "売掛帳（納品書）関連"

#Region "ヘッダー請求関連"
    'Function1-2-3_Sub1:GetFieldName_Uriage_Header_Kashi_Info:コントロールの情報取得ファンクション
    Private Function GetFieldName_Uriage_Header_Kashi_Info(ByVal IntVal_FieldNo As Integer, _
                                                       ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Returns the internal field name for a field number from 0 to 64 and fills ClsRef_Info
        ' with that field's input settings. Any other number matches no case, so the result stays
        ' Nothing and Str_InsideName is set to Nothing too.
        Dim StrVal_FieldName As String = Nothing
        ' A null ClsRef_Info makes the first member access inside the With throw a
        ' NullReferenceException, which this Try catches. The function then returns Nothing,
        ' because StrVal_FieldName has not been set yet, and the caller's variable is left as it
        ' was. The Try also covers the call to SetExplanation at the end, so a failure there is
        ' swallowed in the same way.
        Try
            ' ClsRef_Info is passed ByRef, so every assignment made through this block lands on
            ' the caller's variable. The caller gets the field settings from that object and the
            ' field name from the return value, so both outputs must be read after the call.
            With (ClsRef_Info)
                ' Only these four properties are reset on every call, so a case that does not set
                ' one of them gets this default. Other properties such as Int_GroupNo,
                ' Int_LinkTableNo, Int_SkipGroupNo, Txt_ReadOnly or Bln_InputPgVisible are changed
                ' only when the matching case sets them. Otherwise they keep whatever value the
                ' passed object already holds.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Header is the default style, and only cases that assign Style_Footer change it.
                ' Fields 0 to 17 therefore stay Header, including 9 to 17, which sit under the
                ' footer-input region.
                .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                ' Resetting the two move flags here keeps them from carrying over between calls on
                ' one object. A call with 5 leaves both flags True. A following call with 10 on
                ' the same object leaves both False, because case 10 sets neither flag and the
                ' reset has already cleared them.
                .Bln_Move = False
                ' After the Select, Bln_Move is True for 18 numbers: 0, 1, 4 to 8, 18 to 27 and
                ' 39. Bln_NothingMove is True for 14 of them: 5 to 8 and 18 to 27.
                .Bln_NothingMove = False

                ' Cases match by value, not by their place in the source, so 39, 9, 6, 8, 29 and
                ' 31 can sit out of numeric order. Each number from 0 to 64 appears exactly once.
                ' A new field needs an unused number, because only the first matching Case runs
                ' and a repeated value would never be reached.
                Select Case IntVal_FieldNo
                    ' Case 0 sets no Int_GroupNo, Int_SkipGroupNo or link table. For number 0,
                    ' those three keep whatever values the passed object held before the call.
                    Case 0
                        ' The same text is also written to Str_InsideName after the Select, so
                        ' changing the string here changes both the return value and that property
                        ' for number 0.
                        StrVal_FieldName = "Str_JisyaDenpyouNo"
                        .Str_Name = "自社伝票№"
                        ' Every field here that turns IME On uses INPUT_STRING.All. All numeric,
                        ' money and date fields keep IME Off, as this one does.
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_Move = True

                    ' Fields 1 and 2 form group 1. The number takes digits only, while the name
                    ' takes free text with IME On and is marked read-only. Both share the same
                    ' link table and special input style.
                    Case 1
                        StrVal_FieldName = "Str_CustomerLinkNo"
                        .Str_Name = "得意先№"
                        ' Fields 1 and 2 share group 1 and link table 3 and differ only in the
                        ' link field. CStr(Convert.ToInt32(n)) gives the text of n, so this is "0"
                        ' here and "1" for the name. Keep both in step if the link table changes.
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Int_LinkTableNo is assigned only on 1, 2 and 11 to 14. Every other
                        ' number leaves the object's link table as it was. On a reused object, a
                        ' call for 1 followed by one for 15 still shows the customer table on
                        ' field 15.
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = CStr(System.Convert.ToInt32(0))
                        ' Style_SetIDValue is assigned on exactly the six numbers that set a link
                        ' table (1, 2 and 11 to 14) and on no others. Any other number keeps the
                        ' object's previous Int_Specially_InputStyle.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Bln_Move = True

                    ' Field 2 gets the same group, link table and input style as field 1. Only the
                    ' link field text, the input string, the IME mode and the read-only flag
                    ' differ.
                    Case 2
                        StrVal_FieldName = "Str_CustomerName"
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = CStr(System.Convert.ToInt32(1))
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        ' Besides the hidden tax fields 40 to 45, this is the only field in this
                        ' method that is set read-only.
                        .Txt_ReadOnly = True

                    ' Field 3 pairs INPUT_STRING.All with IME Off, as fields 46 to 49 do. Every
                    ' other field that uses All turns IME On.
                    Case 3
                        StrVal_FieldName = "Str_DenpyouSubKind"
                        .Str_Name = "伝票種類"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        ' Bln_CtrlDataInput False together with Bln_InputPgVisible False appears
                        ' only on fields 3, 4 and 63.
                        .Bln_CtrlDataInput = False
                        ' Bln_CtrlDataInput and Bln_InputPgVisible are only ever set to False in
                        ' this method, never to True. On one object, a call for 3 followed by a
                        ' call for 5 leaves field 5 with both still False.
                        .Bln_InputPgVisible = False

                    ' Field 4 is the only number that combines Bln_CtrlDataInput False with
                    ' Bln_Move True. Fields 3 and 63 clear the same flag but leave Bln_Move at its
                    ' False default.
                    Case 4
                        StrVal_FieldName = "Str_AitesakiDenpyouNo"
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                        .Bln_Move = True

                    ' Numbers 5 to 8 alternate a date and a slip number: 5 and 7 use DateNo, and 6
                    ' and 8 use Number. All four set skip group 1 with both move flags True.
                    Case 5
                        StrVal_FieldName = "Date_Day01"
                        .Str_Name = "仕入年月日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        ' DateNo is used for seven numbers: 5, 7, 20, 22, 24, 39 and 64.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        ' Int_SkipGroupNo takes only 1 or 3 in this method: 1 for fields 5 to 17
                        ' and 3 for the footer fields 18 to 39. Fields 0 to 4 and 40 onward do not
                        ' set it.
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        ' Bln_NothingMove is True only where Bln_Move is also True. Fields 0, 1, 4
                        ' and 39 set Bln_Move alone, so they keep the False default for
                        ' Bln_NothingMove.
                        .Bln_NothingMove = True

                    ' Apart from its two names, field 7 is set exactly like field 5.
                    Case 7
                        StrVal_FieldName = "Date_Day02"
                        .Str_Name = "卸年月日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True

#Region "請求書関連（売掛帳フッター入力）"
                    ' Field 39 is the only footer field whose Bln_Move is True without
                    ' Bln_NothingMove. It also closes the run of skip group 3 numbers.
                    Case 39
                        StrVal_FieldName = "Date_SeikyuDay"
                        .Str_Name = "請求日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        ' Field 39 is a footer field even though it sits among the header date
                        ' cases. Its place in the Select has no effect on the result.
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
#End Region

#Region "明細行関連（売掛帳フッター入力）"
                    ' Field 10 is a free-text name with IME On. Unlike the name in field 2, it has
                    ' no group, no link table and no read-only setting.
                    Case 10
                        StrVal_FieldName = "Str_TokuisakiName"
                        .Str_Name = "得意先名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        ' Every field from 9 to 17 sets skip group 1, but none of them sets
                        ' Bln_Move. These nine therefore end with both move flags False because of
                        ' the reset at the top.
                        .Int_SkipGroupNo = 1

                    ' Field 11 opens a run of four code fields, 11 to 14, and each sits alone in
                    ' its own group. Group 1 is different, since it holds both the number and the
                    ' name.
                    Case 11
                        StrVal_FieldName = "Str_1Code"
                        .Str_Name = "請求先"
                        ' Fields 11 to 14 each get their own group, 2 to 5. All of them use link
                        ' table 3, link field IntToString(0) and Style_SetIDValue, the same table
                        ' and style as the customer number in field 1.
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        ' Here the link field text comes from Mdl_Common.IntToString(0), while
                        ' fields 1 and 2 build it with CStr and Convert.ToInt32. A change to how
                        ' field 1 writes its link field therefore does not reach fields 11 to 14.
                        .Str_LinkFieldNo = Mdl_Common.IntToString(0)
                        .Int_SkipGroupNo = 1
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                    ' Fields 12, 13 and 14 repeat field 11 line for line, apart from their names
                    ' and Int_GroupNo. Int_GroupNo rises by one per field: 2, 3, 4, 5.
                    Case 12
                        StrVal_FieldName = "Str_3Code"
                        .Str_Name = "三次店"
                        .Int_GroupNo = 3
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = Mdl_Common.IntToString(0)
                        .Int_SkipGroupNo = 1
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                    Case 13
                        StrVal_FieldName = "Str_OtodokeCode"
                        .Str_Name = "お届先"
                        .Int_GroupNo = 4
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = Mdl_Common.IntToString(0)
                        .Int_SkipGroupNo = 1
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                    Case 14
                        StrVal_FieldName = "Str_ChainCode"
                        .Str_Name = "チェーン店"
                        .Int_GroupNo = 5
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = Mdl_Common.IntToString(0)
                        .Int_SkipGroupNo = 1
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                    ' Fields 15 and 16 form a code and name pair with no group or link table. The
                    ' code takes digits with IME Off, and the name takes free text with IME On.
                    Case 15
                        StrVal_FieldName = "Str_TorihikisakiCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1

                    Case 16
                        StrVal_FieldName = "Str_TorihikisakiName"
                        .Str_Name = "取引先名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Int_SkipGroupNo = 1

                    ' Field 9 is a plain numeric code with skip group 1 and no other special
                    ' setting.
                    Case 9
                        StrVal_FieldName = "Str_MakerCode"
                        .Str_Name = "メーカーコード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1

                    ' Str_InitValue is set nowhere else. Any other number leaves whatever initial
                    ' value the passed object already carried.
                    Case 17
                        StrVal_FieldName = "Int_CalcStyle"
                        .Str_Name = "計算スタイル"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        ' This is the only field here that uses Number_Null_Equal_Zero and the
                        ' only one given Str_InitValue, which starts it at "0".
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number_Null_Equal_Zero
                        .Str_InitValue = "0"
                        .Int_SkipGroupNo = 1

                    ' Field 6, like field 8 below, is a numeric slip number with skip group 1 and
                    ' both move flags True. These match the settings of the date fields 5 and 7
                    ' apart from the input string.
                    Case 6
                        StrVal_FieldName = "Str_ShiireDenpyouNo"
                        .Str_Name = "仕入先伝票№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 8
                        StrVal_FieldName = "Str_OroshiDenpyouNo"
                        .Str_Name = "卸伝票№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    ' Field 18 starts the footer run 18 to 27. In that run, each field sets
                    ' Style_Footer, skip group 3 and both move flags True. Style and skip group
                    ' are what set these apart from fields 5 to 8.
                    Case 18
                        StrVal_FieldName = "Str_TorihikiKbn"
                        .Str_Name = "取引区分"
                        ' Fields 18 and 19 are the two classification entries, and both take free
                        ' text with IME On.
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    ' Fields 20 and 21 pair a date with a slip number. They follow the same
                    ' date-then-number order used by 22 and 23 and by 24 and 25.
                    Case 20
                        StrVal_FieldName = "Date_SenyouDenpyoDay"
                        .Str_Name = "専用伝票日付"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 21
                        StrVal_FieldName = "Str_SenyouDenpyoNo"
                        .Str_Name = "専用伝票№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    ' Apart from the names, the settings for number 19 match field 18.
                    Case 19
                        StrVal_FieldName = "Str_TeibanTokubaiKbn"
                        .Str_Name = "定番・特売区分"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    ' Fields 22 to 25 hold two correction pairs: 22 and 23 for the Maker side, and
                    ' 24 and 25 for the Oroshi side. Each pair is a DateNo date followed by a
                    ' numeric slip number.
                    Case 22
                        StrVal_FieldName = "Date_MakerTeiseiDay"
                        .Str_Name = "メーカー【仕入先】訂正元伝票日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 23
                        StrVal_FieldName = "Str_MakerTeiseiDNo"
                        .Str_Name = "メーカー【仕入先】訂正元伝票№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 24
                        StrVal_FieldName = "Date_OroshiTeiseiDay"
                        .Str_Name = "卸【得意先】訂正元伝票日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 25
                        StrVal_FieldName = "Str_OroshiTeiseiDNo"
                        .Str_Name = "卸【得意先】訂正元伝票№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    ' Fields 26 and 27 are free text with IME On. They close the run of footer
                    ' fields that set both move flags.
                    Case 26
                        StrVal_FieldName = "Str_Tekiyou1"
                        .Str_Name = "摘要1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 27
                        StrVal_FieldName = "Str_Tekiyou2"
                        .Str_Name = "摘要2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    ' Fields 28 to 38 share one shape of settings: IME Off, Money input,
                    ' Style_Footer and skip group 3. They differ only in their names.
                    Case 29
                        StrVal_FieldName = "Str_TotalNiawaseCaseSuu"
                        .Str_Name = "荷合包装合計数"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        ' Totals 28 to 38 all use the Money input string, the case and piece
                        ' counts included. None of them sets Bln_Move, so the False default from
                        ' above applies.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    ' Str_TotalCaseSuu in 28 pairs with Str_TotalNiawaseCaseSuu in 29. Likewise,
                    ' Str_TotalBallSuu in 30 pairs with Str_TotalNiawaseBallSuu in 31. The
                    ' loose-count total in 32 has no Niawase partner.
                    Case 28
                        StrVal_FieldName = "Str_TotalCaseSuu"
                        .Str_Name = "ケース数合計"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 31
                        StrVal_FieldName = "Str_TotalNiawaseBallSuu"
                        .Str_Name = "荷合端数合計"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 30
                        StrVal_FieldName = "Str_TotalBallSuu"
                        .Str_Name = "ボール数合計"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 32
                        StrVal_FieldName = "Str_TotalBaraSuu"
                        .Str_Name = "バラ総数合計"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 33
                        StrVal_FieldName = "Str_TotalKin"
                        .Str_Name = "税別金額合計"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    ' Each plain total in 33, 35 and 36 has a Teisei counterpart: 34 for 33, 37
                    ' for 35 and 38 for 36.
                    Case 34
                        StrVal_FieldName = "Str_TotalTeiseiKin"
                        .Str_Name = "訂正税別金額合計"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 35
                        StrVal_FieldName = "Str_TotalBakiaKin"
                        .Str_Name = "正味金額合計"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 36
                        StrVal_FieldName = "Str_TotalBakiaTax"
                        .Str_Name = "消費税額合計"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 37
                        StrVal_FieldName = "Str_TotalTeiseiBakiaKin"
                        .Str_Name = "訂正正味金額合計"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 38
                        StrVal_FieldName = "Str_TotalTeiseiBakiaTax"
                        .Str_Name = "訂正消費税額合計"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
#End Region
#Region "消費税計算専用"
                    ' Fields 40 to 42 hold the Genka amounts and 43 to 45 the Baika amounts, each
                    ' numbered 1 to 3. The six differ only in their names.
                    Case 40
                        StrVal_FieldName = "Str_TaxGenkaKin1"
                        ' Fields 40 to 45 are kept for tax calculation only. They are read-only,
                        ' hidden, footer style and Style_FixOFF, and they set no Int_SkipGroupNo.
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        ' Txt_ReadOnly is only ever set True, never False. On a reused object, a
                        ' call for 40 followed by one for 46 leaves field 46 marked read-only as
                        ' well.
                        .Txt_ReadOnly = True
                        ' Int_NecessaryInput is set only for these six numbers. Every other field
                        ' keeps the value the passed object already carried.
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 41
                        StrVal_FieldName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 42
                        StrVal_FieldName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 43
                        StrVal_FieldName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 44
                        StrVal_FieldName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 45
                        StrVal_FieldName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
#End Region


                    ' Fields 47 to 60 follow the order of fields 11 to 14. Str_1Code uses 47 to
                    ' 49, Str_3Code 50 to 52, Str_OtodokeCode 53 to 57 and Str_ChainCode 58 to 60.
                    ' Each set has a No, Name and ECode field, and the Otodoke set adds Address
                    ' and TEL.
                    Case 46
                        ' Fields 46 to 60 are all hidden and Header style. IME mode is Off for 46
                        ' to 49 and On from 50 onward, the code fields included.
                        StrVal_FieldName = "Str_TokuisakiNameECode"
                        .Str_Name = "得意先Eコード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        ' Assigning Style_Header again repeats the default set before the Select,
                        ' so for 46 to 60 it does not change the result.
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 47
                        StrVal_FieldName = "Str_1CodeNo"
                        .Str_Name = "請求先コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 48
                        StrVal_FieldName = "Str_1CodeName"
                        .Str_Name = "請求先名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 49
                        StrVal_FieldName = "Str_1CodeECode"
                        .Str_Name = "請求先Eコード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 50
                        StrVal_FieldName = "Str_3CodeNo"
                        .Str_Name = "三次店コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 51
                        StrVal_FieldName = "Str_3CodeName"
                        .Str_Name = "三次店名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 52
                        StrVal_FieldName = "Str_3CodeECode"
                        .Str_Name = "三次店Eコード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 53
                        StrVal_FieldName = "Str_OtodokeCodeNo"
                        .Str_Name = "お届先名コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 54
                        StrVal_FieldName = "Str_OtodokeCodeName"
                        .Str_Name = "お届先名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 55
                        StrVal_FieldName = "Str_OtodokeCodeECode"
                        .Str_Name = "お届先Eコード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 56
                        StrVal_FieldName = "Str_OtodokeCodeAddress"
                        .Str_Name = "お届先住所"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        ' This is the only field that sets Int_InputStyle. For every other field
                        ' it keeps the value already on the passed object.
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.Input_Address
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 57
                        StrVal_FieldName = "Str_OtodokeCodeTEL"
                        .Str_Name = "お届先TEL"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 58
                        StrVal_FieldName = "Str_ChainCodeNo"
                        .Str_Name = "チェーン店コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 59
                        StrVal_FieldName = "Str_ChainCodeName"
                        .Str_Name = "チェーン店"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 60
                        StrVal_FieldName = "Str_ChainCodeECode"
                        .Str_Name = "チェーン店Eコード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.All
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                    Case 61
                        ' Field 61 sets neither IME mode nor input string, so both keep the values
                        ' already on ClsRef_Info. Its control kind repeats the default set above.
                        StrVal_FieldName = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        .Bln_InputPgVisible = False
                        ' Numbers 61 to 64 are all hidden footer fields. Their explicit
                        ' Style_Footer overrides the Header default, even though they follow the
                        ' Header block 46 to 60.
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    ' Field 62 is a hidden numeric footer field. Unlike 63, it leaves
                    ' Bln_CtrlDataInput as the passed object had it.
                    Case 62
                        StrVal_FieldName = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    ' Field 63 is the third field that clears Bln_CtrlDataInput. Like fields 3 and
                    ' 4 it is hidden too, and it is the only one of the three in the footer.
                    Case 63
                        StrVal_FieldName = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer


                    ' Case 64 is the highest value handled. A call with 65 or a negative number
                    ' matches nothing, so Str_Name keeps the label of the previous field on a
                    ' reused object. Str_InsideName and the return value become Nothing, and
                    ' SetExplanation still runs on the object.
                    Case 64
                        ' The name comes from the shared constant so that this field matches every
                        ' other use of Mdl_Common.StrPub_Field_Name_DataInputLastDay.
                        StrVal_FieldName = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        ' Field 64 is the only hidden date field. The other six DateNo fields all
                        ' keep Bln_InputPgVisible as the passed object had it.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                End Select
                ' This is assigned after the Select, so Str_InsideName always equals the returned
                ' name, Nothing included.
                .Str_InsideName = StrVal_FieldName
                ' This is called last so that it receives the object with every setting from the
                ' chosen case already in place.
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception

        End Try
        ' If anything inside the Try throws, the exception is discarded. The function then returns
        ' whatever name had been set by that point, which may be Nothing.
        GetFieldName_Uriage_Header_Kashi_Info = StrVal_FieldName
    End Function


#End Region

#End Region


End Class
