' Builds the input settings for one field of a slip entry screen's header and footer: given a
' field number, the method fills the passed field-information object with control kind, IME mode,
' accepted characters, header or footer placement, link table, skip group and visibility, and
' returns the field's internal name. Field numbers 0 to 38 each map to exactly one case, and any
' other number returns Nothing. The same name is stored in the object's Str_InsideName before
' SetExplanation is handed the filled object. Option Strict Off allows the implicit conversions
' some assignments below rely on.
Option Strict Off
Option Explicit On

Imports SyneLin

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

#Region "入力項目の項目名"
    ''' <summary>
    ''' 売上コントロールの項目名をセットする
    ''' </summary>
    ''' <param name="IntVal_FieldNo">フィールド番号</param>
    ''' <param name="ClsRef_Info">該当する項目情報クラス</param>
    ''' <remarks>このコントロールの入力項目が変更された場合は「全取引先のコントロール」の項目も変更した方がいい(優先順位付)</remarks>
    Private Function GetFieldName_Uriage_Header_Gyousai_Info(IntVal_FieldNo As Integer, _
                                             ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Starts as Nothing, so a field number with no matching case, or an exception before a
        ' case assigns it, returns Nothing.
        Dim StrTmpBuff As String = Nothing

        ' The Catch is empty, so every exception is swallowed and the method returns whatever
        ' StrTmpBuff held at that moment; e.g. if SetExplanation throws for field 0,
        ' "Str_JisyaDenpyouNo" is still returned and Str_InsideName is already set.
        Try
            With ClsRef_Info
                ' These four defaults are applied before the Select so each case only overrides
                ' what differs; properties not set here (group, skip group, read-only, visibility,
                ' link table, input-required style) are not reset and keep whatever the passed
                ' object already held.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox  '項目の入力コントロールの種類(値指定)
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header   '項目がヘッダー項目がどうか
                .Bln_Move = False               'それぞれ項目入力時に他項目移動に使用するかどうか
                ' Across the cases, Bln_NothingMove is set True only together with Bln_Move
                ' (fields 5, 6, 7, 20, 23), while fields 0, 1 and 28 move without it.
                .Bln_NothingMove = False        'それぞれ項目入力時に未入力時は他項目移動しないかどうか

                ' The cases are not in numeric order; Select Case matches by value, so order does
                ' not matter, but each number must appear once because only the first matching
                ' case runs and a duplicate would never be reached.
                Select Case IntVal_FieldNo

#Region "売上の項目定義"
                    Case 0
                        StrTmpBuff = "Str_JisyaDenpyouNo"
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        ' Field 0 accepts numbers only with IME off and takes part in field
                        ' movement, but has no group, link or skip group.
                        .Bln_Move = True

                    ' Fields 1 and 2 form group 1 and both link to table 3, field 1 through link
                    ' field 0 and field 2 through link field 1, both with the SetIDValue special
                    ' input style.
                    Case 1
                        StrTmpBuff = "Str_CustomerLinkNo"
                        .Str_Name = "得意先№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3
                        ' Convert.ToInt32(0) yields the Integer 0; with Option Strict Off it is
                        ' converted implicitly to whatever type Str_LinkFieldNo has, whereas
                        ' fields 12 to 14 go through IntToString instead.
                        .Str_LinkFieldNo = Convert.ToInt32(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue '特殊処理 0 なしの場合
                        .Bln_Move = True
                    Case 8
                        ' Field 8 sits between cases 1 and 2 but is configured independently: free
                        ' text with IME off and hidden from the input page.
                        StrTmpBuff = "Str_TCode1"
                        .Str_Name = "得意先コード1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                    Case 2
                        StrTmpBuff = "Str_CustomerName"
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = Convert.ToInt32(1)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue '特殊処理 0 なしの場合
                        ' Field 2 is the only header field set read-only, unlike its group partner
                        ' field 1, which stays editable and movable.
                        .Txt_ReadOnly = True


                        '2009/01/06 抽出１～3を統合
                    Case 10
                        ' Fields 10 and 11 are hidden from the input page like field 8; 11 turns
                        ' IME on because it holds a name rather than a code.
                        StrTmpBuff = "Str_TCode2"
                        .Str_Name = "得意先コード2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                    Case 11
                        StrTmpBuff = "Str_TokuisakiName2"
                        .Str_Name = "得意先名2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                    Case 3
                        StrTmpBuff = "Str_DenpyouSubKind"
                        .Str_Name = "伝票種類"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL  '02/27 半角英数字のNUMBERを変更
                        ' Field 3 is hidden and has Bln_CtrlDataInput False, a combination shared
                        ' only with field 37.
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                    Case 4
                        StrTmpBuff = "Str_AitesakiDenpyouNo"
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Skip group 1 is given to the header fields 4 to 7, 9 and 12 to 22, while
                        ' the footer fields 23 to 28 use skip group 3; fields 0 to 3, 8, 10, 11
                        ' and 29 to 38 set none.
                        .Int_SkipGroupNo = 1

                    Case 5
                        StrTmpBuff = "Date_Day01"
                        .Str_Name = "発注日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        ' Date fields 5, 6 and 7 use DateNo input and set both movement flags, as
                        ' does the order number in field 20.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1

                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 6
                        StrTmpBuff = "Date_Day02"
                        .Str_Name = "年月日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1

                        .Bln_Move = True
                        .Bln_NothingMove = True


                    ' Field 28 is a date placed among the header cases, yet it overrides the
                    ' header default to footer and joins skip group 3; it moves but lacks
                    ' Bln_NothingMove, unlike the header dates.
                    Case 28
                        StrTmpBuff = "Date_SeikyuDay"
                        .Str_Name = "請求日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                        .Bln_Move = True

                    Case 9
                        StrTmpBuff = "Str_TokuisakiName"
                        .Str_Name = "得意先"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 12
                        StrTmpBuff = "Str_OtodokesakiCode"
                        .Str_Name = "お届先コード"
                        ' Fields 12, 13 and 14 form group 2 and link to table 28 through link
                        ' fields 1, 2 and 5; only field 12, the code, gets the SetIDValue special
                        ' style.
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                        .Int_LinkTableNo = 28
                        .Str_LinkFieldNo = IntToString(1)
                        .Int_SkipGroupNo = 1
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue '特殊処理 0 なしの場合
                    Case 13
                        StrTmpBuff = "Str_OtodokesakiName"
                        .Str_Name = "お届先名"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 28
                        .Str_LinkFieldNo = IntToString(2)
                        .Int_SkipGroupNo = 1

                    Case 14
                        StrTmpBuff = "Str_OtodokesakiAddress"
                        .Str_Name = "お届先住所"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Field 14 is the only field given the address input style, on top of IME
                        ' on and free text.
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_ADDRESS
                        .Int_LinkTableNo = 28
                        .Str_LinkFieldNo = IntToString(5)
                        .Int_SkipGroupNo = 1

                    Case 15
                        StrTmpBuff = "Str_TorihikisakiName"
                        .Str_Name = "取引先"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 22
                        StrTmpBuff = "Str_DenpyouKindName"
                        .Str_Name = "伝票種類名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 19
                        StrTmpBuff = "Str_TorihikisakiKbun"
                        .Str_Name = "取引区分"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 20
                        ' Field 20 accepts numbers only and carries the same movement flags as the
                        ' date fields.
                        StrTmpBuff = "Str_OderNo"
                        .Str_Name = "発注番号"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1

                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 17
                        StrTmpBuff = "Str_BunruiCode"
                        .Str_Name = "分類コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 18
                        StrTmpBuff = "Str_DenpyouKbn"
                        .Str_Name = "伝票区分"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 16
                        StrTmpBuff = "Str_TorihikisakiCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 7
                        StrTmpBuff = "Date_JitunouhinDay"
                        .Str_Name = "実納品日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1

                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 21
                        ' Field 21 sets no placement, so it keeps the header default from before
                        ' the Select despite appearing among footer-adjacent cases.
                        StrTmpBuff = "Str_MeisaiBikou"
                        .Str_Name = "明細備考名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 23
                        StrTmpBuff = "Str_Tekiyo"
                        .Str_Name = "摘要"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Field 23 is the only footer field that sets both movement flags; free
                        ' text with IME on.
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 24
                        StrTmpBuff = "Str_TotalCaseSuu"
                        .Str_Name = "合計ケース数"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        ' Fields 24 to 27 share Money input, footer placement and skip group 3,
                        ' and set no movement flags, so they keep the False defaults.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 25
                        StrTmpBuff = "Str_TotalSuu"
                        .Str_Name = "合計数量"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '02/27 金額のMONEYを変更
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 26
                        StrTmpBuff = "Str_TotalNouhinSuu"
                        .Str_Name = "合計納品数量"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '02/27 金額のMONEYを変更
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 27
                        StrTmpBuff = "Str_TotalKin"
                        .Str_Name = "合計金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money '02/27 金額のMONEYを変更
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3


                    Case 29
                        StrTmpBuff = "Str_TaxGenkaKin1"
                        ' Fields 29 to 34 are identical apart from name: Money input, read-only,
                        ' FixOFF input-required style, hidden and in the footer, with no skip
                        ' group.
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 30
                        StrTmpBuff = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 31
                        StrTmpBuff = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 32
                        StrTmpBuff = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 33
                        StrTmpBuff = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 34
                        StrTmpBuff = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 35
                        StrTmpBuff = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"
                        ' Field 35 sets the control kind to the same TextBox value as the default
                        ' and never sets IME mode or input string, so those keep the passed
                        ' object's existing values.
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer


                    Case 36
                        ' Fields 36 to 38 are hidden footer fields; 36 and 37 accept numbers only,
                        ' and 37 also has Bln_CtrlDataInput False.
                        StrTmpBuff = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 37
                        StrTmpBuff = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number '02/27 1byte(64bit)のNUMBERを変更
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 38
                        ' Field 38 takes its name from StrPub_Field_Name_DataInputLastDay rather
                        ' than a literal, so the returned name follows whatever that member holds.
                        StrTmpBuff = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

#End Region

                End Select

                'コントロールー名
                .Str_InsideName = StrTmpBuff

                ' Runs for every field number, after Str_InsideName is assigned, so for an
                ' unmatched number it receives an object whose Str_InsideName is Nothing and whose
                ' other properties carry only the defaults plus prior values.
                Call SetExplanation(ClsRef_Info) '説明文章をセット

            End With

        Catch ex As Exception

        End Try

        ' The returned string is the same one stored in Str_InsideName, so callers can use either;
        ' it is Nothing for numbers outside 0 to 38.
        Return StrTmpBuff
    End Function

#End Region

End Class
