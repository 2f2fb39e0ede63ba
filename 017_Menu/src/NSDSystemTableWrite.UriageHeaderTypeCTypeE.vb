' Builds the field metadata for two sales slip header layouts, type C and type E, by turning a
' numeric field position into an internal field name and filling a caller-supplied
' NSD_PG_TableFieldInfo with input-control settings. Each function resets four properties, picks
' per-field settings with a Select Case on the position, copies the chosen name into
' Str_InsideName and then calls SetExplanation on the same object. The caller gets both the
' returned name and the filled-in object. Positions that match no case return Nothing. Option
' Strict Off allows the implicit narrowing conversions used in some of the assignments below.
Option Strict Off
Option Explicit On

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

#Region "伝票テーブルの項目名と項目情報取得 売上伝票区分毎・開始"
	''' <summary>
	''' 伝票テーブルの項目情報取得 売上タイプC
	''' </summary>
	Private Function GetFieldName_Uriage_Header_TypeC_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
		' Type C layout. Positions 0 to 9 stay in the header and 10 to 24 are moved to the footer.
		' Str_FieldName is the value returned, so it has to be set inside each case before
		' anything else can fail.
		Dim Str_FieldName As String

		' Starts as Nothing so that a position with no matching case, such as 25 or -1, returns
		' Nothing rather than a leftover name.
		Str_FieldName = Nothing

		' Any exception is caught and dropped, and the function still returns Str_FieldName.
		' Because each case sets the name first, a failure in a later property setter or in
		' SetExplanation returns a valid name alongside a partly filled object.
		Try
			' Only Int_ControlKind, Int_HeaderMeisaiStyle, Bln_Move and Bln_NothingMove are reset
			' before the Select. Every other property, such as Int_GroupNo, Int_SkipGroupNo,
			' Txt_ReadOnly or Bln_InputPgVisible, keeps whatever the object held before the call
			' unless the matching case sets it.
			With ClsRef_Info
				.Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
				.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
				.Bln_Move = False
				.Bln_NothingMove = False
				' Case labels are matched by value, not by their order in the source. Numbers with
				' no label fall through with no field-specific settings applied.
				Select Case IntVal_FieldNo
					Case 0
						Str_FieldName = "Str_JisyaDenpyouNo"
						.Str_Name = "自社伝票№"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
						' Bln_Move is False after the reset, so only the cases that set it to
						' True, here 0, 1, 4, 5, 10 and 14, end up True.
						.Bln_Move = True
					Case 1
						Str_FieldName = "Str_CustomerLinkNo"
						.Str_Name = "得意先№"
						' Positions 1 and 2 share Int_GroupNo 1 and the same link table,
						' Tbl_CustomerCommonInfo. They differ only in the link field, TokuisakiNo
						' for the number and TokuisakiName for the name, and both use the
						' SetIDValue input style.
						.Int_GroupNo = 1
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
						.Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
						' The enum member is converted to Int32 and assigned to Str_LinkFieldNo,
						' relying on the implicit conversion that Option Strict Off permits.
						.Str_LinkFieldNo = Convert.ToInt32(SysTbl_Jdn_Pos.TokuisakiNo)
						.Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
						.Bln_Move = True
					Case 2
						Str_FieldName = "Str_CustomerName"
						.Str_Name = "得意先名"
						.Int_GroupNo = 1
						.Txt_IMEMode = System.Windows.Forms.ImeMode.On
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
						.Str_LinkFieldNo = Convert.ToInt32(SysTbl_Jdn_Pos.TokuisakiName)
						.Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
						' The customer name is read-only and never sets Bln_Move, so it is not an
						' input stop of its own.
						.Txt_ReadOnly = True
					Case 3
						Str_FieldName = "Str_DenpyouSubKind"
						.Str_Name = "伝票種類"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						' Position 3 is both excluded from control data input and hidden from the
						' input screen.
						.Bln_CtrlDataInput = False
						.Bln_InputPgVisible = False
					Case 4
						Str_FieldName = "Str_AitesakiDenpyouNo"
						.Str_Name = "伝票番号"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
						' Header fields from 4 to 9 use skip group 1, while the editable footer
						' fields 10 to 14 use skip group 3.
						.Int_SkipGroupNo = 1
						.Bln_Move = True
					Case 5
						Str_FieldName = "Date_Day01"
						.Str_Name = "年月日"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
						.Int_SkipGroupNo = 1
						.Bln_Move = True
					' Position 14 sits between 5 and 6 in the source, but it is still chosen only
					' when IntVal_FieldNo is 14. That call yields "Date_SeikyuDay", footer style,
					' skip group 3 and Bln_Move True.
					Case 14		'UPD
						Str_FieldName = "Date_SeikyuDay"
						.Str_Name = "請求日"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
						' Overrides the header style set before the Select, placing this field in
						' the footer.
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
						.Int_SkipGroupNo = 3
						.Bln_Move = True
					Case 6		'Add
						Str_FieldName = "Str_TokuisakiName"
						.Str_Name = "お得意先"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.On
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_SkipGroupNo = 1
					Case 7		'Add
						Str_FieldName = "Str_TorihikisakiName"
						.Str_Name = "取引先"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.On
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_SkipGroupNo = 1
					Case 8		'Add
						Str_FieldName = "Str_BunruiCodeA"
						.Str_Name = "分類コードA"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_SkipGroupNo = 1
					Case 9		'Add
						Str_FieldName = "Str_BunruiCodeB"
						.Str_Name = "分類コードB"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_SkipGroupNo = 1
					Case 10		'UPD
						Str_FieldName = "Str_Tekiyo"
						.Str_Name = "摘要"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.On
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
						.Int_SkipGroupNo = 3
						.Bln_Move = True
						' Position 10 is the only type C field that sets both Bln_Move and
						' Bln_NothingMove to True.
						.Bln_NothingMove = True
					Case 11		'UPD
						Str_FieldName = "Str_TotalSuu"
						.Str_Name = "合計数量"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						' The three totals at positions 11 to 13 use Money input and skip group 3
						' but set no Bln_Move, so they stay False.
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
						.Int_SkipGroupNo = 3
					Case 12		'UPD
						Str_FieldName = "Str_TotalGenka"
						.Str_Name = "合計金額"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
						.Int_SkipGroupNo = 3
					Case 13		'UPD
						Str_FieldName = "Str_TotalBaika"
						.Str_Name = "合計売価金額"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
						.Int_SkipGroupNo = 3
					Case 15		'Add
						Str_FieldName = "Str_TaxGenkaKin1"
						.Str_Name = "原価又は訂正原価金額の外税額1"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						' Positions 15 to 20 hold the six external-tax amounts. Each is read-only,
						' uses the Style_FixOFF necessary-input setting, is hidden on the input
						' screen and sits in the footer.
						.Txt_ReadOnly = True
						.Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 16		'Add
						Str_FieldName = "Str_TaxGenkaKin2"
						.Str_Name = "原価又は訂正原価金額の外税額2"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Txt_ReadOnly = True
						.Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 17		'Add
						Str_FieldName = "Str_TaxGenkaKin3"
						.Str_Name = "原価又は訂正原価金額の外税額3"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Txt_ReadOnly = True
						.Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 18		'Add
						Str_FieldName = "Str_TaxBaikaKin1"
						.Str_Name = "売価金額又は訂正売価金額の外税額1"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Txt_ReadOnly = True
						.Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 19		'Add
						Str_FieldName = "Str_TaxBaikaKin2"
						.Str_Name = "売価金額又は訂正売価金額の外税額2"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Txt_ReadOnly = True
						.Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 20		'Add
						Str_FieldName = "Str_TaxBaikaKin3"
						.Str_Name = "売価金額又は訂正売価金額の外税額3"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Txt_ReadOnly = True
						.Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 21		'Add
						Str_FieldName = "Str_DenpyouPrint"
						.Str_Name = "発行フラグ"
						' Position 21 sets no IME mode or input string, so those two properties
						' keep the values the object already held.
						.Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 22		'Add
						Str_FieldName = "Int_DenpyouWriteStyle"
						.Str_Name = "伝票の書き込みスタイル"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 23		'Add
						Str_FieldName = "Int64_MeisaiID"
						.Str_Name = "明細ID"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
						' Like position 3, the detail ID is excluded from control data input and
						' hidden.
						.Bln_CtrlDataInput = False
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 24		'Add
						' The name comes from StrPub_Field_Name_DataInputLastDay, so the returned
						' value is whatever that member holds at the time of the call.
						Str_FieldName = StrPub_Field_Name_DataInputLastDay
						.Str_Name = "更新日"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
				End Select
				' Str_InsideName always mirrors the returned name, including Nothing for unmatched
				' positions.
				.Str_InsideName = Str_FieldName
				' Runs after every property has been set, whether or not a case matched, and
				' receives the same object that goes back to the caller.
				SetExplanation(ClsRef_Info)
			End With
		Catch ex As Exception

		End Try

		' Returns the internal name, or Nothing when the position is unknown.
		Return Str_FieldName
	End Function
	''' <summary>
	''' 伝票テーブルの項目情報取得 売上タイプE
	''' </summary>
	Private Function GetFieldName_Uriage_Header_TypeE_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
		' Type E layout. Positions 0 to 16 stay in the header and 17 to 32 are moved to the
		' footer. Its structure, defaults, exception handling and return rules are the same as the
		' type C function above.
		Dim Str_FieldName As String

		Str_FieldName = Nothing

		' As in type C, exceptions are swallowed and the name assigned so far is returned.
		Try
			With ClsRef_Info
				' Resets the same four properties. Anything else set by an earlier call on this
				' object carries over unless a case assigns it.
				.Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
				.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
				.Bln_Move = False
				.Bln_NothingMove = False
				' Several internal names match type C but sit at different positions. For example,
				' "Date_SeikyuDay" is position 14 in C and 22 here, and "Str_Tekiyo" is 10 in C
				' and 17 here.
				Select Case IntVal_FieldNo
					Case 0
						Str_FieldName = "Str_JisyaDenpyouNo"
						.Str_Name = "自社伝票№"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
						.Bln_Move = True
					Case 1
						Str_FieldName = "Str_CustomerLinkNo"
						.Str_Name = "得意先№"
						.Int_GroupNo = 1
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
						.Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
						' Positions 1 and 2 are set up exactly as in type C, as a customer number
						' and customer name pair linked to the customer common table.
						.Str_LinkFieldNo = Convert.ToInt32(SysTbl_Jdn_Pos.TokuisakiNo)
						.Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
						.Bln_Move = True
					Case 2
						Str_FieldName = "Str_CustomerName"
						.Str_Name = "得意先名"
						.Int_GroupNo = 1
						.Txt_IMEMode = System.Windows.Forms.ImeMode.On
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
						.Str_LinkFieldNo = Convert.ToInt32(SysTbl_Jdn_Pos.TokuisakiName)
						.Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
						.Txt_ReadOnly = True
					Case 3
						Str_FieldName = "Str_DenpyouSubKind"
						.Str_Name = "伝票種類"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Bln_CtrlDataInput = False
						.Bln_InputPgVisible = False
					Case 4
						Str_FieldName = "Str_AitesakiDenpyouNo"
						.Str_Name = "伝票番号"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
						.Int_SkipGroupNo = 1
						.Bln_Move = True
					' "Date_Day01" is position 6 here and position 5 in type C, and it carries a
					' different display label in each layout.
					Case 6
						Str_FieldName = "Date_Day01"
						.Str_Name = "出荷日"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
						.Int_SkipGroupNo = 1
						.Bln_Move = True
					' Position 22 is moved to the footer with skip group 3 and Bln_Move True, the
					' same settings as type C position 14.
					Case 22		'UPD
						Str_FieldName = "Date_SeikyuDay"
						.Str_Name = "請求日"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
						.Int_SkipGroupNo = 3
						.Bln_Move = True
					Case 10		'Add
						' The same internal name as type C position 6 is used here under a
						' different display label.
						Str_FieldName = "Str_TokuisakiName"
						.Str_Name = "得意先"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.On
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_SkipGroupNo = 1
					Case 11		'Add
						Str_FieldName = "Str_NouhinArea"
						.Str_Name = "納品場所"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.On
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_SkipGroupNo = 1
					Case 12		'Add
						Str_FieldName = "Str_TorihikisakiCode"
						.Str_Name = "取引先コード"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_SkipGroupNo = 1
					Case 13	'Add
						Str_FieldName = "Str_TorihikisakiName"
						.Str_Name = "取引先"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.On
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_SkipGroupNo = 1
					' Position 7 sets Bln_Move and Bln_NothingMove to True while keeping header
					' style and skip group 1.
					Case 7		'UPD
						Str_FieldName = "Str_SeikyuMonth"
						.Str_Name = "請求月"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_SkipGroupNo = 1
						.Bln_Move = True
						.Bln_NothingMove = True
                    Case 9      'UPD
                        Str_FieldName = "Str_OderName"
                        .Str_Name = "発注者"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    ' Position 8 is the other type E header field that sets both move flags to
                    ' True.
                    Case 8       'Add
                        Str_FieldName = "Str_OderNo"
                        .Str_Name = "発注№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
						.Bln_NothingMove = True
                    Case 14		'Add
                        Str_FieldName = "Str_NouhinKbn"
                        .Str_Name = "納品区分"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 15		'Add
                        Str_FieldName = "Str_OderShopCode"
                        .Str_Name = "発注店コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 16		'Add
                        Str_FieldName = "Str_OderShopName"
                        .Str_Name = "発注店名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    ' Position 5 holds a check-digit field accepting any characters, in skip group
                    ' 1 with no move flag.
                    Case 5		'UPD
                        Str_FieldName = "Str_CD"
                        .Str_Name = "CD(チェックデジット)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
					' Position 17 in the footer is set up the same way as type C position 10.
					Case 17		'UPD
						Str_FieldName = "Str_Tekiyo"
						.Str_Name = "摘要"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.On
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
						.Int_SkipGroupNo = 3
						.Bln_Move = True
						.Bln_NothingMove = True
					Case 18		'UPD
						Str_FieldName = "Str_TotalSuu"
						.Str_Name = "合計数量"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        ' The total quantity uses the Number2 input string here, whereas the
                        ' matching type C field at position 11 uses Money.
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number2
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
						.Int_SkipGroupNo = 3
					Case 19		'UPD
						' The total amount is stored as "Str_TotalKin" in this layout. Type C uses
						' "Str_TotalGenka" under the same display label.
						Str_FieldName = "Str_TotalKin"
                        .Str_Name = "合計金額"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
						.Int_SkipGroupNo = 3
					Case 20		'UPD
						' Positions 20 and 21 are footer fields in skip group 3. The code is
						' numeric-off IME with any characters allowed, and the name takes IME on.
						Str_FieldName = "Str_JuryoukakuninCode"
                        .Str_Name = "受領確認コード"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
						.Int_SkipGroupNo = 3
					Case 21		'Add
						Str_FieldName = "Str_JuryoukakuninName"
                        .Str_Name = "受領確認者"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.On
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
						.Int_SkipGroupNo = 3
					' Positions 23 to 28 hold the six external-tax amounts and repeat the settings
					' of type C positions 15 to 20.
					Case 23		'Add
						Str_FieldName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Txt_ReadOnly = True
						.Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 24		'Add
						Str_FieldName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Txt_ReadOnly = True
						.Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 25		'Add
						Str_FieldName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Txt_ReadOnly = True
						.Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 26		'Add
						Str_FieldName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Txt_ReadOnly = True
						.Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 27		'Add
						Str_FieldName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Txt_ReadOnly = True
						.Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 28		'Add
						Str_FieldName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
						.Txt_ReadOnly = True
						.Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 29		'Add
						' Like type C position 21, this case sets no IME mode or input string, so
						' previous values remain.
						Str_FieldName = "Str_DenpyouPrint"
						.Str_Name = "発行フラグ"
						.Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 30		'Add
						Str_FieldName = "Int_DenpyouWriteStyle"
						.Str_Name = "伝票の書き込みスタイル"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 31		'Add
						Str_FieldName = "Int64_MeisaiID"
						.Str_Name = "明細ID"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
						' The detail ID is excluded from control data input and hidden, matching
						' type C position 23.
						.Bln_CtrlDataInput = False
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
					Case 32		'Add
						' As in type C, the name is read from StrPub_Field_Name_DataInputLastDay
						' when the call runs.
						Str_FieldName = StrPub_Field_Name_DataInputLastDay
						.Str_Name = "更新日"
						.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
						.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
						.Bln_InputPgVisible = False
						.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
				End Select
				' Copies the name, or Nothing for an unmatched position, so the object and the
				' return value always agree.
				.Str_InsideName = Str_FieldName
				' Called unconditionally after the Select, with the same object the caller
				' receives back.
				SetExplanation(ClsRef_Info)
			End With
		Catch ex As Exception

		End Try

		' Returns the internal name, or Nothing for positions outside the labelled set from 0 to
		' 32.
		Return Str_FieldName
	End Function
#End Region

End Class
