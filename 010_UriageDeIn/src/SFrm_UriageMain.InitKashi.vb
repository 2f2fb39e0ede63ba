' Binds the form's Kashi slip panel to its text-box wrappers, driven by the sales header and
' detail settings read from the system table. First it reads field counts and index maps and sizes
' ClsRef_DKind.Cls_TextBox. Then one loop walks the header tab indexes, which include the
' footer-area fields, and binds each to a form control. A second loop walks every column of every
' detail row the same way. The tab-order move list is built last. Between these steps,
' ClsRef_DKind keeps the slot indexes of special fields (slip number, dates, tax and money boxes),
' while Cls_TextBoxList gets every wrapper in the order it was set up. Any exception stops the
' setup where it occurs and is shown in a message box.
Imports SyneLin
Imports NSDG.GalteDor
Imports NSDG.GalteDor.C_Common

Partial Public Class SFrm_UriageMain
	Inherits System.Windows.Forms.Form

#Region "画面初期化"

	''' <summary>
	''' 初期化処理
	''' </summary>
	Private Sub InitControl_Kashi(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
		' Anything thrown below skips the rest of the setup and goes to the message box at the
		' Catch, so ClsRef_DKind may be left partly filled.
		Try

			' The same column number is passed to every system-table query and to
			' IntCls_MaxMeisaiGyouCount below, so that counts, item info and index maps all come
			' from one consistent column; change it in one place only.
			Dim ColNo As Integer = 4
			' Used only as the offset argument when the detail move list is fetched near the end.
			Dim ColOffset As Integer = 0
			Dim HeaderTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
			Dim MeisaiTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
			' Footer counts are queried with this table number, and FooterItemMaxCount only widens
			' the text-box array; the footer-area boxes themselves are set up inside the header
			' loop (tab indexes 18–45 and 61–64) from the header table's items.
			Dim FooterTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
			Dim Cls_HeadCtrl_Kashi As RalmeLia.NSDD_Head_Kashi = NsdD_Head_Kashi1
			Dim Cls_MeisaiCtrl_Kashi As RalmeLia.NSDD_Meisai_Kashi() = Cls_InputMeisai_Kashi
			' The detail row capacity recorded on ClsRef_DKind is the number of detail row
			' controls placed on the form.
			ClsRef_DKind.Int_MaxMeisaiCount = Cls_MeisaiCtrl_Kashi.Length
			Dim Cls_FootCtrl_Kashi As RalmeLia.NSDD_Footer_Kashi = NsdD_Footer_Kashi1
			' Starts as a fresh instance so that the date index assignments in the header loop
			' always have a target, even when the header kind is unknown.
			Dim ClsCtrl_SE As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle = New ClsSystemMain.NSDPgSystemInfo_DenpyouStyle()
			Dim HeadKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = ClsRef_DKind.Get_DenpyouHeaderKind()
			' For a known header kind, the per-kind entry from the system info is used instead;
			' its Int_SeikyuTaisyouDay and Int_TaxTaisyouDay settings decide which date box is
			' recorded as the check date below.
			If HeadKind <> NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown Then
				ClsCtrl_SE = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(HeadKind)
			End If
			' All four Kashi group boxes are reset to black text before any box is bound.
			Call InitCtrol_SetForeColorBlack(GB_Kashi)
			Call InitCtrol_SetForeColorBlack(GB_Head_Kashi)
			Call InitCtrol_SetForeColorBlack(GB_Meisai_Kashi)
			Call InitCtrol_SetForeColorBlack(GB_Footer_Kashi)

			'--------------------------------------------------------------------------------
			'	コンボボックス設定
			'--------------------------------------------------------------------------------
			With Cls_HeadCtrl_Kashi.Ctrl_Cmb(RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_DenpyouKubun)
				' The list is cleared first so that running the setup again does not duplicate the
				' two choices.
				.Items.Clear()
				' Item values 0 and 1 line up with the D0/D1 select keys given to this combo at
				' tab index 17, so typing 0 or 1 in the bound box picks the matching entry.
				.Items.Add(New NSD_PG_CtrlInfo.NSD_PG_Denpyou_StyleInfo("各単位別で計算", 0))
				.Items.Add(New NSD_PG_CtrlInfo.NSD_PG_Denpyou_StyleInfo("バラ数で計算", 1))
				' The first choice is the default for a new slip.
				.SelectedIndex = 0
			End With
			' Called after the items are filled in, so the helper sees the final item list.
			Call InitControl_ComboBox(Cls_HeadCtrl_Kashi.Ctrl_Cmb(RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_DenpyouKubun), Me.GB_Head_Kashi)

			'----------------------------------------------------------
			'	カウント取得
			'----------------------------------------------------------
			Dim HeaderItemMaxCount As Integer = 0
			' The *ItemMaxCount values (text-box count style) set the array layout and slot
			' offsets; the *TextBoxCount values (all-items style) set the highest tab index each
			' loop visits.
			Dim MeisaiItemMaxCount As Integer = 0
			Dim FooterItemMaxCount As Integer = 0

			Dim MaxTextBoxCount As Integer = 0
			Dim AllTextBoxCount As Integer = 0
			Dim FooterTextBoxCount As Integer = 0


			' Slots 0 to 64 match the highest header tab index handled by the Select Case; a
			' text-box item at a higher tab index would fail here before reaching Case Else, so
			' extend this bound together with any new case.
			Dim HeadersetList(64) As ArrayList
			' Slots 0 to 40 match the highest detail column handled in the detail loop's Select
			' Case.
			Dim MeisaiSetList(40) As ArrayList

			'入力欄の数　取得
			HeaderItemMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(HeaderTableNo, ColNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
			MeisaiItemMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(MeisaiTableNo, ColNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
			FooterItemMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(FooterTableNo, ColNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

			' The header total is the last tab index the header loop visits, and the detail total
			' is the last column index within a row.
			AllTextBoxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(HeaderTableNo, ColNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
			MaxTextBoxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(MeisaiTableNo, ColNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
			FooterTextBoxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(FooterTableNo, ColNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

			' TableInfo gives per-tab-index item settings (control kind and the like);
			' TableCtrlIndex maps a tab index to its slot in Cls_TextBox.
			Dim HeaderItems As NSDSystemTableWrite.NSDTableItemInputInfo = Mdl_Common.ClsPub_SystemTableWrite.TableInfo(HeaderTableNo, ColNo)
			Dim HeaderTbInd As NSDSystemTableWrite.NSDTableItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(HeaderTableNo, ColNo)

			Dim MeisaiItems As NSDSystemTableWrite.NSDTableItemInputInfo = Mdl_Common.ClsPub_SystemTableWrite.TableInfo(MeisaiTableNo, ColNo)
			Dim MeisaiTbInd As NSDSystemTableWrite.NSDTableItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(MeisaiTableNo, ColNo)

			Dim FooterItems As NSDSystemTableWrite.NSDTableItemInputInfo = Mdl_Common.ClsPub_SystemTableWrite.TableInfo(FooterTableNo, ColNo)
			Dim FooterTbInd As NSDSystemTableWrite.NSDTableItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(FooterTableNo, ColNo)


			'-------------------------------------------------------------------------------
			'	テキストボックス　コントロール数設定
			'	・行数
			'-------------------------------------------------------------------------------
			Dim IntLetCount As Integer = (HeaderItemMaxCount + MeisaiItemMaxCount * IntCls_MaxMeisaiGyouCount(ColNo) + FooterItemMaxCount)
			' ReDim without Preserve drops any wrappers from an earlier setup, so every slot is
			' rebuilt below.
			ReDim ClsRef_DKind.Cls_TextBox(IntLetCount - 1)
			' An existing list is kept, not replaced, so wrappers added below are appended to
			' whatever it already holds.
			If ClsRef_DKind.Cls_TextBoxList Is Nothing Then
				ClsRef_DKind.Cls_TextBoxList = New ArrayList
			End If

			'-----------------------------------------//
			'	テキストボックス　ヘッダー部分
			'-----------------------------------------//
			Dim IntTabIndex As Integer = 0

			' In the detail loop GyouSu is the column within a row and GyouKind is the row number;
			' both start at 0.
			Dim GyouSu As Integer
			Dim GyouKind As Integer
			' ConObjGB holds the group box to link as a label control to the current box;
			' CtrlObjGB holds an extra label for a few footer totals.
			Dim ConObjGB As Object = Nothing
			Dim CtrlObjGB As Object = Nothing

			' Stays 0 for every header box; the detail loop sets it to the slot of each row's
			' first column.
			Dim IntStdIndex As Integer = 0

			' Upper bound AllTextBoxCount gives one entry per header tab index visited, 0 through
			' AllTextBoxCount inclusive.
			ReDim ClsRef_DKind.Int_HeaderTextIndexList(AllTextBoxCount)
			ReDim ClsRef_DKind.IntCls_SetDay2_TextBoxIndex(2)
			' Header calculation info is reset before any header box records indexes into
			' ClsRef_DKind.
			Call Init_Calc_HeaderInfo(ClsRef_DKind, 0)

			' Inclusive bound: tab indexes 0 to AllTextBoxCount are visited unless a Case Else
			' ends the loop early.
			Do While IntTabIndex <= AllTextBoxCount
				' Items that are not text boxes still use up a tab index but get no wrapper and no
				' entry in Int_HeaderTextIndexList.
				If HeaderItems.Items(IntTabIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
					IntTabIndex += 1
					Continue Do
				End If

				If HeadersetList(IntTabIndex) Is Nothing Then
					HeadersetList(IntTabIndex) = New ArrayList
				End If

				' The slot comes from the table's index map, not from the tab index, so tab order
				' and array order may differ.
				Dim IntLetIndex As Integer = HeaderTbInd.Items(IntTabIndex)
				' Always False in this method; it is passed through to InitControl_OneTextBoxItem.
				Dim BlnLabelInData As Boolean = False

				ClsRef_DKind.Cls_TextBox(IntLetIndex) = New NSDTextBox
				' Base setup runs on the new wrapper before any control or label is bound to it.
				InitControl_OneTextBox(ClsRef_DKind, IntLetIndex, IntTabIndex, ColNo, NSDSystemTable.TableNo.Tbl_UriageDenpyou)
				' TableInfo lets later code find the table, slot and row-start slot for a box;
				' header boxes all carry StdIndex 0.
				Dim ClsTableInfo As New NSD_PG_CtrlInfo.NSD_PG_TableInfo
				ClsTableInfo.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
				ClsTableInfo.TIndex = IntLetIndex
				ClsTableInfo.StdIndex = IntStdIndex
				ClsRef_DKind.Cls_TextBox(IntLetIndex).TableInfo = ClsTableInfo

				'------------------------------------------------------------//
				'	テキストボックス　伝票　ヘッダー部分　プロパティー設定
				'------------------------------------------------------------//
				ClsRef_DKind.Int_HeaderTextIndexList(IntTabIndex) = IntLetIndex
				'---------------//
				Dim IndexKind As RalmeLia.NSDD_Head_Kashi.SyneLinIndex = CType(-1, RalmeLia.NSDD_Head_Kashi.SyneLinIndex)
				Dim IndexFooter As RalmeLia.NSDD_Footer_Kashi.SyneLinIndex = CType(-1, RalmeLia.NSDD_Footer_Kashi.SyneLinIndex)
				Dim ComboBoxIndexNo As Integer = -1
				Dim KeyCodeList As System.Windows.Forms.Keys() = Nothing
				Dim BlnCommonTextBox As Boolean = False
				Dim BlnMoneySetKanma As Boolean = False		'金額カンマ区切り
				Dim MoneyFormat As String = Nothing			'金額表示フォーマット
				Dim BlnSetHeaderHelp As Boolean = False		'ヘルプ
				'----//助言ラベル
				Dim EditMessageLabel As System.Windows.Forms.Label = Nothing
				' Only CtrlObjGB is cleared per item; ConObjGB is not reset here, so it keeps its
				' last value until a SetObjCtrol call changes it.
				CtrlObjGB = Nothing
				' Case values are header tab indexes, listed out of numeric order; a text-box item
				' whose index has no case ends the whole header loop, and its wrapper, already
				' created above, is never added to Cls_TextBoxList.
				Select Case IntTabIndex
					' The slip number box sits outside the Kashi panel, in the shared slip group
					' box.
					Case 0		'-伝票番号
						With ClsRef_DKind.Cls_TextBox(IntLetIndex)
							.SetTextBox = Txt_JisyaDenpyouNo
							.SetLabel = Lbl_DenpyouNo
							Call SetObjCtrol(ConObjGB, Me.GB_Denpyou)
							.LostFocusDataChange = True
						End With

						' The slip number slot is kept on ClsRef_DKind so that other code can find
						' this box directly.
						ClsRef_DKind.IntCls_JisyaDenpyouNo_TextBoxIndex = IntLetIndex
						BlnCommonTextBox = True
					Case 1		'-客先コード
						With ClsRef_DKind.Cls_TextBox(IntLetIndex)
							.SetTextBox = Txt_Customer
							.SetLabel = Lbl_Customer
							Call SetObjCtrol(ConObjGB, Me.GB_Customer)
							.LostFocusDataChange = True

							' While the form-level flag is False, the customer help keys (help
							' list, write program, delete) are registered and the flag is set;
							' later runs pass True as the last argument and skip the key
							' registration.
							If BlnCls_SetCustomerHelpList = False Then
								Call Set_HelpList(ClsRef_DKind, IntLetIndex, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, NSDSystemTable.TableNo.Tbl_Unknown, Btn_Help_Customer, Btn_Write_Customer, True, True, NSDSystemTable.TableNo.Tbl_Unknown, False)
								Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_HELPList)
								Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_ShowWritePg)
								Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_Delete)
								BlnCls_SetCustomerHelpList = True
							Else
								Call Set_HelpList(ClsRef_DKind, IntLetIndex, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, NSDSystemTable.TableNo.Tbl_Unknown, Btn_Help_Customer, Btn_Write_Customer, True, True, NSDSystemTable.TableNo.Tbl_Unknown, True)
							End If
						End With

						BlnCommonTextBox = True
					' The customer name shares the customer code's label and group box.
					Case 2		'客先名
						With ClsRef_DKind.Cls_TextBox(IntLetIndex)
							.SetTextBox = Txt_CustomerName
							.SetLabel = Lbl_Customer
							Call SetObjCtrol(ConObjGB, Me.GB_Customer)
						End With

						BlnCommonTextBox = True
					Case 3		'- 月
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_Month

					Case 4		'- 日
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_Day


					' The new-day box's slot is kept as the set-day index; with
					' Int_SeikyuTaisyouDay or Int_TaxTaisyouDay equal to 0 it also becomes the
					' matching check date.
					Case 5		'- 納品日
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_OrosiNewDay
						Call Set_DateButton(ClsRef_DKind, IntLetIndex, Cls_HeadCtrl_Kashi.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Ctrl_Button_DayAdd, RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_OrosiNewDay))

						' Written to ClsCtrl_SE, which InitControl_SetDayPcDateInfo receives after
						' the loop.
						ClsCtrl_SE.IntCls_SetDay_TextBoxIndex = IntLetIndex
						'締チェック
						If ClsCtrl_SE.Int_SeikyuTaisyouDay = 0 Then
							ClsCtrl_SE.Int_SeikyuCheckDayIndex = IntLetIndex
						End If
						If ClsCtrl_SE.Int_TaxTaisyouDay = 0 Then
							ClsCtrl_SE.Int_TaxCheckDayIndex = IntLetIndex
						End If

						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_HELPList)

					' Value 1 of either setting picks this end-day box as the check date; other
					' values leave the earlier choice in place.
					Case 7		'納品日終わり
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_OrosiEndDay
						Call Set_DateButton(ClsRef_DKind, IntLetIndex, Cls_HeadCtrl_Kashi.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Ctrl_Button_DayAdd, RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_OrosiEndDay))
						If ClsCtrl_SE.Int_SeikyuTaisyouDay = 1 Then
							ClsCtrl_SE.Int_SeikyuCheckDayIndex = IntLetIndex
						End If
						If ClsCtrl_SE.Int_TaxTaisyouDay = 1 Then
							ClsCtrl_SE.Int_TaxCheckDayIndex = IntLetIndex
						End If

						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_HELPList)

					' The date-style boxes get the help-list key; only some of them also get a
					' day-add button.
					Case 10		'客先日付
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_CustomerDay
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_HELPList)
					' Cases 11–14 set BlnSetHeaderHelp, so their help list and help button are
					' wired in the header binding block below.
					Case 11		'担当者コード
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_Tantousya
						BlnSetHeaderHelp = True		'### ヘルプ
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_HELPList)
					Case 12			'担当者名
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_TantousyaName
						BlnSetHeaderHelp = True		'### ヘルプ
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_HELPList)
					Case 13		'商品区分
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_ShouhinKubun
						BlnSetHeaderHelp = True		'### ヘルプ
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_HELPList)
					Case 14		'部課
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_Bukacode
						BlnSetHeaderHelp = True		'### ヘルプ
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_HELPList)

					Case 15		'品名
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_Name
					Case 16		'品名カナ
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_Name_Kana
					Case 9		'自社伝票番号
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_Jisyadenpyou
					' Only this case binds a combo box: the panel's Txt_DenpyouKubun combo filled
					' at the top, with 0 and 1 as its select keys.
					Case 17		'伝票区分
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_DenpyouKubun
						ComboBoxIndexNo = IndexKind
						KeyCodeList = New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.D0, System.Windows.Forms.Keys.D1}
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_HELPList)
					Case 6		'原票番号
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_GenPyouNo
					Case 8		'請求番号
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_Seikyuu_No

					' Cases 18–45 and 61–64 bind controls on the footer panel even though they
					' come from the header table.
					Case 18		'- 賞味日付
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_SyouMi_Hizuke
					Case 20		'- 支払日
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_SiharaiDay
						Call Set_DateButton(ClsRef_DKind, IntLetIndex, Cls_FootCtrl_Kashi.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Ctrl_Button_DayAdd, RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_SiharaiDay))
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_HELPList)
					Case 21		'- 割戻率
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_RebateAN
					Case 19		'- 口銭率
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_CommissionX
					Case 22		'- 手数料対象日
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_TesuryoDay
						Call Set_DateButton(ClsRef_DKind, IntLetIndex, Cls_FootCtrl_Kashi.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Ctrl_Button_DayAdd, RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_TesuryoDay))
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_HELPList)

					Case 23		'- 請求名
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_SeikyuName
					' The memo box also gets a day-add button and the help-list key.
					Case 24		'- 請求メモ
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_SeikyuMemo
						Call Set_DateButton(ClsRef_DKind, IntLetIndex, Cls_FootCtrl_Kashi.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Ctrl_Button_DayAdd, RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_SeikyuMemo))
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_HELPList)
					Case 25		'- 払コード
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_HaraiCode

					Case 26		'- 払日
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_HaraiDay_1
					Case 27		'- 手形期日
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_TegataKijitu

					' The footer total boxes for case, ball and piece counts link the matching
					' detail column labels as extra label controls through CtrlObjGB.
					Case 29		'- 請求ケース数
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_SeikyuuForceCaseSuu
						Call SetObjCtrol(CtrlObjGB, Lbl_Kashi_NiawaseCaseSuu)
					Case 28		'- ケース数
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_ForceCaseSuu
						Call SetObjCtrol(CtrlObjGB, Lbl_Kashi_CaseSuu)
					Case 31		'- 請求玉数
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_SeikyuuForceBallSuu
						Call SetObjCtrol(CtrlObjGB, Lbl_Kashi_NiawaseBallSuu)
					Case 30		'- 玉数
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_ForceBallSuu
						Call SetObjCtrol(CtrlObjGB, Lbl_Kashi_BallSuu)
					Case 32		'- バラ数
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_ForceBaraSuu
						Call SetObjCtrol(CtrlObjGB, Lbl_Kashi_BaraSuu)

					' Money boxes get comma grouping and the "#,0" whole-number format, which the
					' binding block turns into reformatting on lost focus.
					Case 33		'- 税込金額１
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_ZeiKomi_Kin1
						BlnMoneySetKanma = True	'金額カンマ区切り
						MoneyFormat = "#,0"				'金額表示フォーマット
						' The two tax-inclusive amount slots are kept on ClsRef_DKind for the tax
						' calculation.
						ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_1 = IntLetIndex
					Case 34		'- 税込金額２
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_ZeiKomi_Kin2
						BlnMoneySetKanma = True	'金額カンマ区切り
						MoneyFormat = "#,0"				'金額表示フォーマット
						ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_2 = IntLetIndex
					Case 35		'- 非課税売上金額
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_Hikazei
						BlnMoneySetKanma = True	'金額カンマ区切り
						MoneyFormat = "#,0"				'金額表示フォーマット
					Case 36		'- 売上金額
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_Burikage
						BlnMoneySetKanma = True	'金額カンマ区切り
						MoneyFormat = "#,0"				'金額表示フォーマット
					Case 37		'- 税抜金額１
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_Burikage_Zeinuki_1
						BlnMoneySetKanma = True	'金額カンマ区切り
						MoneyFormat = "#,0"				'金額表示フォーマット
					Case 38		'- 税抜金額２
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_Burikage_Zeinuki_2
						BlnMoneySetKanma = True	'金額カンマ区切り
						MoneyFormat = "#,0"				'金額表示フォーマット
					' The tally day is the billing-day box; with Int_TaxTaisyouDay equal to 2 it
					' is also the tax check date, so the setting maps 0, 1, 2 to tab indexes 5, 7,
					' 39.
					Case 39		'- 集計日
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_ZeiSeikyuDay
						Call Set_DateButton(ClsRef_DKind, IntLetIndex, Cls_FootCtrl_Kashi.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Ctrl_Button_DayAdd, RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_ZeiSeikyuDay))
						ClsCtrl_SE.Int_SeikyuDayIndex = IntLetIndex
						'消費税計算処理の日付では集計日
						If ClsCtrl_SE.Int_TaxTaisyouDay = 2 Then
							ClsCtrl_SE.Int_TaxCheckDayIndex = IntLetIndex
						End If
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex), Cls_FKey.Int_Key_HELPList)
					' Tab indexes 40–45 give the six tax result slots: 40–42 are stored as the
					' Genka group and 43–45 as the Baika group.
					Case 40		'消費税(売上額)
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_1_1_Zei
						ClsRef_DKind.IntCls_Header_TaxGenkaKin1_Index = IntLetIndex
					Case 41		'消費税(対象額)
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_1_2_Zei
						ClsRef_DKind.IntCls_Header_TaxGenkaKin2_Index = IntLetIndex
					Case 42		'消費税(非課税額)
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_1_3_Zei
						ClsRef_DKind.IntCls_Header_TaxGenkaKin3_Index = IntLetIndex
					Case 43		'消費税(売上額)
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_2_1_Zei
						ClsRef_DKind.IntCls_Header_TaxBaikaKin1_Index = IntLetIndex
					Case 44		'消費税(対象額)
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_2_2_Zei
						ClsRef_DKind.IntCls_Header_TaxBaikaKin2_Index = IntLetIndex
					Case 45		'消費税(非課税額)
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_2_3_Zei
						ClsRef_DKind.IntCls_Header_TaxBaikaKin3_Index = IntLetIndex

					Case 61		'- 手形番号
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_TegataCode
					' Tab indexes 62–64 are the carried-over, running total and balance fields for
					' the balance calculation.
					Case 62		'------ 残高計算用 前月繰越額
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_KurikosiKin
					Case 63		'------ 残高計算用 累計額
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_RuikeiKin_1
					Case 64		'------ 残高計算用 残高額
						IndexFooter = RalmeLia.NSDD_Footer_Kashi.SyneLinIndex.Txt_ZandakaKin_1


					Case 46		'- クレジットコード
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_CreditCode1
					Case 47		'- クレジットコード
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_CreditCode2
					Case 48		'- クレジットコード
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_CreditCode3
					Case 49		'- 納期
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_NouKiMonth
					Case 50		'- 納期
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_NouKiDay
					Case 51		'- 納期
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_NouKiYear
					Case 52		'- 支払期限
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_SiharaiKigenMonth
					Case 53		'- 支払期限
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_SiharaiKigenDay
					Case 54		'- 支払期限
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_SiharaiKigenYear
					Case 55		'- メモコード
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_MemoNo
					Case 56		'- 摘要コード
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_Tekiyou1
					Case 57		'- 摘要コード
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_Tekiyou2
					Case 58		'- 摘要コード
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_Tekiyou3
					Case 59		'- 摘要コード
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_Tekiyou4
					Case 60		'- 摘要コード
						IndexKind = RalmeLia.NSDD_Head_Kashi.SyneLinIndex.Txt_Tekiyou5

					' Ends the whole header loop, not just this item; footer and detail items
					' after it in the table are not reached by this loop.
					Case Else
						Exit Do
				End Select

				' Header panel binding wins over footer; for a header case the text box, optional
				' combo, help, label and money format come from the Kashi header panel.
				If IndexKind <> -1 Then
					With ClsRef_DKind.Cls_TextBox(IntLetIndex)
						.SetTextBox = Cls_HeadCtrl_Kashi.Ctrl_Txt(IndexKind)

						If ComboBoxIndexNo <> -1 Then
							.SetComboBox = Cls_HeadCtrl_Kashi.Ctrl_Cmb(CType(ComboBoxIndexNo, RalmeLia.NSDD_Head_Kashi.SyneLinIndex))
							.SelectKeyCodes = KeyCodeList
						End If

						' Help list and customer help are wired with the panel's help button for
						' this field and no write button.
						If BlnSetHeaderHelp = True Then
							Call Set_HelpList(ClsRef_DKind, IntLetIndex, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, NSDSystemTable.TableNo.Tbl_Unknown, NsdD_Head_Kashi1.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Ctrl_Button_Help, IndexKind), Nothing, True, True, NSDSystemTable.TableNo.Tbl_Unknown, False)
							' EditMessageLabel starts as Nothing; the check further down only
							' wraps it in a help label if it is set after this call.
							Call Set_HelpList_CustomerHelp(ClsRef_DKind, IntLetIndex, EditMessageLabel, IndexKind)
						End If

						.SetLabel = Cls_HeadCtrl_Kashi.Ctrl_Label(IndexKind)	' ⇒ラベル設定
						.MoneySetKanma = BlnMoneySetKanma					' ⇒桁区切り
						.MoneyChangeFormat = MoneyFormat					' ⇒金額表示フォーマット

						' Money boxes reformat on lost focus, so the "#,0" display is reapplied
						' after each edit.
						If BlnMoneySetKanma = True Then	'金額カンマ区切り
							.LostFocusDataChange = True
						End If

						' The header panel's group box becomes ConObjGB for every header-panel
						' box.
						Call SetObjCtrol(ConObjGB, Me.GB_Head_Kashi)
					End With

				ElseIf IndexFooter <> -1 Then
					With ClsRef_DKind.Cls_TextBox(IntLetIndex)
						.SetTextBox = Cls_FootCtrl_Kashi.Ctrl_Txt(IndexFooter)

						If ComboBoxIndexNo <> -1 Then
							.SetComboBox = Cls_FootCtrl_Kashi.Ctrl_Cmb(CType(ComboBoxIndexNo, RalmeLia.NSDD_Footer_Kashi.SyneLinIndex))
							.SelectKeyCodes = KeyCodeList
						End If

						.SetLabel = Cls_FootCtrl_Kashi.Ctrl_Label(IndexFooter)	' ⇒ラベル設定
						.MoneySetKanma = BlnMoneySetKanma						' ⇒桁区切り
						.MoneyChangeFormat = MoneyFormat

						If BlnMoneySetKanma = True Then	'金額カンマ区切り
							.LostFocusDataChange = True
						End If

						' Every footer-panel box links the footer group box.
						Call SetObjCtrol(ConObjGB, Me.GB_Footer_Kashi)
					End With
				End If

				' The group box and the extra label are attached to the wrapper as label controls.
				If ConObjGB IsNot Nothing Then
					ClsRef_DKind.Cls_TextBox(IntLetIndex).AddLabelCtrl(ConObjGB, False)
				End If
				If CtrlObjGB IsNot Nothing Then
					ClsRef_DKind.Cls_TextBox(IntLetIndex).AddLabelCtrl(CtrlObjGB, False)
				End If

				' The label is wrapped with auto-size on and refreshed once, then kept in
				' Cls_HelpLabelList.
				If EditMessageLabel IsNot Nothing Then
					Dim ClsHelpLabel As New NSDLabel(EditMessageLabel, 1, 2)
					ClsHelpLabel.AutoSizeWHChange = True
					ClsHelpLabel.AutoSizeRefresh()
					Cls_HelpLabelList.Add(ClsHelpLabel)

				End If
				' Per-item table settings are applied only after the control, label and format are
				' bound.
				Call InitControl_OneTextBoxItem(ClsRef_DKind, IntLetIndex, IntTabIndex, HeaderItems, BlnLabelInData)

				' Order matters: Cls_TextBoxList grows in tab order of the header text boxes, and
				' its count after this loop is used as the detail offset for the move list.
				ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(IntLetIndex))
				InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(IntLetIndex))
				' BlnCommonTextBox is True only for tab indexes 0–2, the boxes outside the Kashi
				' panel.
				Call InitControl_SetCommonTextBoxInfo(ClsRef_DKind, BlnCommonTextBox, IntLetIndex)
				IntTabIndex += 1

			Loop

			'-------------------------------//
			'	Set HeadersetList List<> Add
			'-------------------------------//
			Call Set_AddChangeGetTextBox(ClsRef_DKind, HeadersetList, HeaderTbInd)

			' Must run after the header loop, because the loop stores the date and check-date
			' slots into ClsCtrl_SE.
			Call InitControl_SetDayPcDateInfo(ClsRef_DKind, ClsCtrl_SE)

			' Correction indexes are reset at column 0 of each row and handed to
			' InitControl_SetTeiseiSuu for each detail box.
			Dim IntWsTeiseiIndex As Integer = -1
			Dim IntWsTeiseiIndex1 As Integer = -1

			' Detail tab indexes continue right after the last header tab index.
			IntTabIndex = AllTextBoxCount + 1
			GyouSu = 0
			GyouKind = 0

			' The header box count becomes the base offset for detail move indexes; if the list
			' held entries from before this call, they are counted too.
			Dim Str1DataCtrlCount As Integer = ClsRef_DKind.Cls_TextBoxList.Count
			' Called before the detail loop, which writes per-row index arrays on ClsRef_DKind.
			Call InitControl_MeisaiReDim(ClsRef_DKind, IntCls_MaxMeisaiGyouCount(ColNo), MaxTextBoxCount)
			' Per-row start, row-number, input-start and end boxes are registered into this object
			' during the loop.
			ClsRef_DKind.Cls_MeisaiInfo = New NSD_DenpyoDataInfo.NSD_DenpyouMeisaiCtrlInfo(IntCls_MaxMeisaiGyouCount(ColNo))
			' Each row has columns 0 to MaxTextBoxCount; for example AllTextBoxCount 64,
			' MaxTextBoxCount 40 and 8 rows give tab indexes 65 to 392, which is 41 × 8 = 328
			' items.
			Do While IntTabIndex <= (AllTextBoxCount + (MaxTextBoxCount + 1) * IntCls_MaxMeisaiGyouCount(ColNo))
				'----------------------------------------------------------//
				'	テキストボックス　伝票　明細部分　プロパティー設定
				'----------------------------------------------------------//
				If GyouSu > MaxTextBoxCount Then
					GyouSu = 0
					GyouKind += 1
				End If
				' Non-text columns are skipped in every row but still advance both counters.
				If MeisaiItems.Items(GyouSu).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
					IntTabIndex += 1
					GyouSu += 1
					Continue Do
				End If

				' The per-column lists are shared by all rows, so each column gets one list.
				If MeisaiSetList(GyouSu) Is Nothing Then
					MeisaiSetList(GyouSu) = New ArrayList
				End If

				Dim IntLetIndex1 As Integer = MeisaiTbInd.Items(GyouSu)
				' The detail slot is the column's slot plus the header boxes plus earlier rows,
				' for example 5 + 20 + 12 × 2 = 49 for the third row.
				IntLetIndex1 += HeaderItemMaxCount + (MeisaiItemMaxCount * GyouKind)

				Dim BlnLabelInData As Boolean = False

				ClsRef_DKind.Cls_TextBox(IntLetIndex1) = New NSDTextBox()
				' Setup uses the column number, the same for every row, rather than the tab index.
				InitControl_OneTextBox(ClsRef_DKind, IntLetIndex1, GyouSu, ColNo, NSDSystemTable.TableNo.Tbl_UriageMeisai)
				'-----------------------//
				Select Case GyouSu
					Case 0
						IntStdIndex = IntLetIndex1
				End Select

				Dim ClsTableInfo As New NSD_PG_CtrlInfo.NSD_PG_TableInfo
				ClsTableInfo.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
				ClsTableInfo.TIndex = IntLetIndex1
				ClsTableInfo.StdIndex = IntStdIndex
				ClsRef_DKind.Cls_TextBox(IntLetIndex1).TableInfo = ClsTableInfo

				'---------------------//
				ClsRef_DKind.Int_MeisaiTextIndexList(GyouKind, GyouSu) = IntLetIndex1

				Dim IndexMeisai As Integer = -1
				Select Case GyouSu
					' The row-number column opens the row: correction indexes are reset and the
					' box is registered as the row's start text.
					Case 0		'- 行No.
						IntWsTeiseiIndex = -1
						IntWsTeiseiIndex1 = -1
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_GyouNo

						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With

						Call ClsRef_DKind.Cls_MeisaiInfo.SetStartText(GyouKind, IntLetIndex1, ClsRef_DKind.Cls_TextBox(IntLetIndex1))
					' The insert-number box is registered as the row's row-number text.
					Case 1		'明細行挿入No
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_MeisaiInsertNo
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
						Call ClsRef_DKind.Cls_MeisaiInfo.SetGyouNoText(GyouKind, ClsRef_DKind.Cls_TextBox(IntLetIndex1))

					' The goods code column is the row's input start, with goods and unit price
					' help and the help, write, second write, delete and insert keys.
					Case 2		'商品コード
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_GoodsNo
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_GoodsNo
						End With

						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)

						Call ClsRef_DKind.Cls_MeisaiInfo.SetInputStartText(GyouKind, ClsRef_DKind.Cls_TextBox(IntLetIndex1))
						Call Set_HelpList(ClsRef_DKind, IntLetIndex1, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, NSDSystemTable.TableNo.Tbl_Tanka, Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Ctrl_Button_Help, RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_GoodsNo), Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Ctrl_Button_Write, RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_GoodsNo), True, True, NSDSystemTable.TableNo.Tbl_Unknown, False)
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex1), Cls_FKey.Int_Key_HELPList)
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex1), Cls_FKey.Int_Key_ShowWritePg)
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex1), Cls_FKey.Int_Key_ShowWritePg2)
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex1), Cls_FKey.Int_Key_Delete)
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex1), Cls_FKey.Int_Key_INSERT)

					' The detail day box gets a day-add button, the help-list key and the detail
					' group box.
					Case 3		'卸日
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_Kashi_NewDay
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_OrosiNewDay
						End With
						Call Set_DateButton(ClsRef_DKind, IntLetIndex1, Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Ctrl_Button_DayAdd, RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_Kashi_NewDay))
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex1), Cls_FKey.Int_Key_HELPList)
					Case 4		'商品名
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_HinName
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_HinName
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)

					Case 5		'コモンコード
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_CommonCode
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_CommonCode
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)
					Case 11		'- 内容１
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_Contents1
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_Contents1
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)
					Case 12		'- 内容２
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_Contents2
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_Contents2
						End With

						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)

					Case 6		'荷合わせケース数
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_NiawaseCaseSuu
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_NiawaseCaseSuu
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)
					Case 7		'ケース数
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_CaseSuu
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_CaseSuu
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)

					Case 8		'荷合わせ玉数
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_NiawaseBallSuu
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_NiawaseBallSuu
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)
					Case 9		'玉数
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_BallSuu
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_BallSuu
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)
					Case 10		'バラ数
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_BaraSuu
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_BaraSuu
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)
					Case 13		'- 引合
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_Hikiai
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_Hikiai
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)
					' Unit price shows two decimals ("#,0.00"); the other money columns show whole
					' numbers.
					Case 15		'単価
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_Tanka
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.MoneySetKanma = True
							.LostFocusDataChange = True
							.MoneyChangeFormat = "#,0.00"
							.SetLabel = Me.Lbl_Kashi_Tanka
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)
					' Each row's amount slot is kept per row for tax calculation.
					Case 16		'金額
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_Kin
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.MoneySetKanma = True
							.LostFocusDataChange = True
							.MoneyChangeFormat = "#,0"
							.SetLabel = Me.Lbl_Kashi_Kin
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)
						ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex1_1(GyouKind) = IntLetIndex1

					Case 17		'売上単価
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_BaikaTanka
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.MoneySetKanma = True
							.LostFocusDataChange = True
							.MoneyChangeFormat = "#,0"
							.SetLabel = Me.Lbl_Kashi_BaikaTanka
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)
					Case 18		'売上金額
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_BaikaKin
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.MoneySetKanma = True
							.LostFocusDataChange = True
							.MoneyChangeFormat = "#,0"
							.SetLabel = Me.Lbl_Kashi_BaikaKin
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)

					Case 14		'賞味日付
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_SyouMi_Hizuke
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_SyoumiDay

						End With
						Call Set_DateButton(ClsRef_DKind, IntLetIndex1, Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Ctrl_Button_DayAdd, RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_SyouMi_Hizuke))
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)
						Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLetIndex1), Cls_FKey.Int_Key_HELPList)

					Case 19		'備考
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_Bikou
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
							.SetLabel = Me.Lbl_Kashi_Bikou
						End With
						Call SetObjCtrol(ConObjGB, Me.GB_Meisai_Kashi)

					Case 20		'社員名
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_SyainName
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
					Case 21		'社員コード
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_SyainCode
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
					Case 22		'担当者コード
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_Tantousya
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
					Case 23		'部課コード
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_Bukacode
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
					Case 24		'品種別
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_HinSyubetu
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
					Case 25		'品区分コード
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_HinKubunCode
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
					Case 26		'-特売者名
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_TokubaiName
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
					Case 27		'特売者№2
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_TokubaiCode2
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
					Case 28		'特売者№3
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_TokubaiCode3
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
					Case 29		'本部名
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_HonbuName
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With

					Case 30		'本部コード
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_HonbuCode
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With


					Case 31		'本部店名
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_HonbuTenName
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With

					Case 32		'本部店コード
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_HonbuTenCode
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
					Case 33		'通常掛率
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_TuujyouKakeritu
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
					Case 34		'単価 (変動)
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_HendouTanka
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
					Case 35		'注文連番
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_Tyumon_Rennban
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
					Case 36		'保証金
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_HosyouKin
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With

					Case 37		'-明細No.
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_MeisaiNo
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With

					' Columns 38, 39 and 40 each call SetEndText for the row, in that order.
					Case 38		'仕入先コード
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_SireCode
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With

						ClsRef_DKind.Cls_MeisaiInfo.SetEndText(GyouKind, IntLetIndex1, ClsRef_DKind.Cls_TextBox(IntLetIndex1))

					Case 39		'行数２
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_GyouNo2
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
						Call ClsRef_DKind.Cls_MeisaiInfo.SetEndText(GyouKind, IntLetIndex1, ClsRef_DKind.Cls_TextBox(IntLetIndex1))

					Case 40		'荷合わせケース数
						IndexMeisai = RalmeLia.NSDD_Meisai_Kashi.SyneLinIndex.Txt_NiawaseCaseSuu1
						With ClsRef_DKind.Cls_TextBox(IntLetIndex1)
							.SetTextBox = Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
						End With
						Call ClsRef_DKind.Cls_MeisaiInfo.SetEndText(GyouKind, IntLetIndex1, ClsRef_DKind.Cls_TextBox(IntLetIndex1))

					' Ends the whole detail loop; every later column and row is left unconfigured.
					Case Else
						Exit Do
				End Select
				'-----------------//
				Dim BlnVisible As Boolean = True
				With Cls_MeisaiCtrl_Kashi(GyouKind).Ctrl_Txt(IndexMeisai)
					.Enabled = Mdl_Common.ClsPub_SystemTableWrite.IsDenpyouInputTextBox(MeisaiTableNo, GyouSu, 0, BlnVisible, -1)
					.Visible = BlnVisible
				End With

				' The detail group box, taken from the latest SetObjCtrol call, is linked as a
				' label control when set.
				If ConObjGB IsNot Nothing Then
					ClsRef_DKind.Cls_TextBox(IntLetIndex1).AddLabelCtrl(ConObjGB, False)
				End If
				If CtrlObjGB IsNot Nothing Then
					ClsRef_DKind.Cls_TextBox(IntLetIndex1).AddLabelCtrl(CtrlObjGB, False)
				End If

				Call InitControl_OneTextBoxItem(ClsRef_DKind, IntLetIndex1, GyouSu, MeisaiItems, BlnLabelInData)
				' When the Kashi unit-price-change setting is off, the unit price, amount, sales
				' unit price and sales amount columns (15–18) become read-only; this runs after
				' the per-item settings, so it has the last say in this method.
				If Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(4).Bln_KashiDenpyouTankaChange = False Then
					Select Case GyouSu
						Case 15		'- 単価
							ClsRef_DKind.Cls_TextBox(IntLetIndex1).SetTextBox.ReadOnly = True
						Case 16		'- 金額
							ClsRef_DKind.Cls_TextBox(IntLetIndex1).SetTextBox.ReadOnly = True
						Case 17		'- 売上単価
							ClsRef_DKind.Cls_TextBox(IntLetIndex1).SetTextBox.ReadOnly = True
						Case 18		'- 売上金額
							ClsRef_DKind.Cls_TextBox(IntLetIndex1).SetTextBox.ReadOnly = True
					End Select
				End If
				' Detail wrappers are appended after all header wrappers, row by row, column by
				' column.
				ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(IntLetIndex1))
				InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(IntLetIndex1))

				' Called for every detail text box with the row's current correction indexes.
				Call InitControl_SetTeiseiSuu(ClsRef_DKind, IntWsTeiseiIndex, IntWsTeiseiIndex1)

				IntTabIndex += 1
				GyouSu += 1

			Loop

			'-------------------------------//
			'	Set MeisaiSetList List<> Add
			'-------------------------------//
			Call Set_AddChangeGetTextBox(ClsRef_DKind, MeisaiSetList, MeisaiTbInd)

			' Move info and control list are created only if missing, so an existing move setup is
			' added to rather than replaced.
			If ClsRef_DKind.Cls_CtrlMoveInfo Is Nothing Then
				ClsRef_DKind.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
			End If
			If ClsRef_DKind.Cls_CtrlList Is Nothing Then
				ClsRef_DKind.Cls_CtrlList = New ArrayList
			End If
			' One settings object carries ClsRef_DKind and is refilled for each move entry below.
			Dim FormClsBase_DenpyouCtrlInfo As New Uriage_DeIn.SFrm_UriageMain.NSD_PG_DenpyouCtrlSettingInfo
			FormClsBase_DenpyouCtrlInfo.Cls_DKind = ClsRef_DKind

			' The move list for the Kashi sales slip gives the entries in navigation order, each
			' marked header, detail or footer.
			Dim ClsMInfo As NSDControlMove.NSD_CM_MoveInfo_List = Mdl_Common.ClsPub_SystemTableWrite.DenpyouMeisaiMoveInfo(NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, ColOffset)
			' Counts how often each detail slot has appeared in the move list, so its first,
			' second and later appearances map to row 1, row 2 and so on.
			Dim GyouNoList() As Integer = New Integer(MaxTextBoxCount) {}
			Dim ExtIndex As Integer = 0
			For i As Integer = 0 To ClsMInfo.List.Length - 1
				Dim ItemVal As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
				Dim ClsCMove As NSDControlMove.NSD_CM_MoveInfo = ClsMInfo.List(i)
				Dim IntStdTable As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
				Dim IntIndexNo As Integer = ClsCMove.IntCls_IndexNo
				' Footer entries are looked up in the header table, as in the header loop.
				Select Case ClsCMove.IntCls_HeaderMeisaiStyle
					Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
						IntStdTable = NSDSystemTable.TableNo.Tbl_UriageDenpyou
						ExtIndex += 1
					Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
						IntStdTable = NSDSystemTable.TableNo.Tbl_UriageMeisai
					Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
						IntStdTable = NSDSystemTable.TableNo.Tbl_UriageDenpyou
				End Select

				' The field settings for the entry's table and index are read into ItemVal, whose
				' control kind and skip group are used below.
				Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldName(IntStdTable, IntIndexNo, ItemVal, ColNo)
				Dim GyouNo As Integer = 0
				Dim SetFormClsBase_DenpyouCtrlInfo As SFrm_UriageMain.NSD_PG_DenpyouCtrlSettingInfo = FormClsBase_DenpyouCtrlInfo
				Dim MoveCtrlIndex As Integer = 0
				Select Case ClsCMove.IntCls_HeaderMeisaiStyle
					Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header, NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
						' Header and footer entries use the header slot directly and keep row
						' number 0.
						MoveCtrlIndex = HeaderTbInd.Items(IntIndexNo)
					Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
						' Detail entries get a 1-based row number from the appearance count of
						' their slot.
						MoveCtrlIndex = MeisaiTbInd.Items(IntIndexNo)
						GyouNoList(MoveCtrlIndex) += 1
						GyouNo = GyouNoList(MoveCtrlIndex)
						' The move index is the header box count plus earlier rows plus the column
						' slot. For example, 45 header boxes, 30 text boxes per row,
						' slot 3 on its third appearance gives 3 + 45 + 2 × 30 = 108.
						MoveCtrlIndex += Str1DataCtrlCount + (GyouNoList(MoveCtrlIndex) - 1) * MeisaiItemMaxCount

				End Select
				' Text boxes and check boxes record the move index in different fields; other
				' control kinds set neither.
				Select Case ItemVal.Int_ControlKind
					Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
						SetFormClsBase_DenpyouCtrlInfo.Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
						SetFormClsBase_DenpyouCtrlInfo.Int_TxtBoxIndex = MoveCtrlIndex
					Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
						SetFormClsBase_DenpyouCtrlInfo.Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
						SetFormClsBase_DenpyouCtrlInfo.Int_CheckBoxIndex = MoveCtrlIndex
				End Select
				SetFormClsBase_DenpyouCtrlInfo.Ctrl_TabPage = Nothing
				' Skip group and source index come from the table settings and the move entry.
				SetFormClsBase_DenpyouCtrlInfo.Int_SkipGroupNo = ItemVal.Int_SkipGroupNo
				SetFormClsBase_DenpyouCtrlInfo.Int_SIndex = ClsCMove.IntCls_IndexNo
				SetFormClsBase_DenpyouCtrlInfo = Nothing
				' The entry's after-move count and the move entry itself are set on the shared
				' settings object before it is handed on with the row number.
				FormClsBase_DenpyouCtrlInfo.Int_AfterMoveCount1 = ClsCMove.IntCls_AfterMoveCount
				FormClsBase_DenpyouCtrlInfo.Cls_CM_MInfo = ClsCMove
				Call InitControl_SetDenpyouCtrlInfo(FormClsBase_DenpyouCtrlInfo, ItemVal, GyouNo)
			Next
			' Navigation wraps at both ends: before the first box is the search box, and after the
			' last is the Kashi end panel, with move-and-return enabled.
			Dim ClsCMoveInfo As NSDControlMove.NSD_C_MoveInfo = ClsRef_DKind.Cls_CtrlMoveInfo
			ClsCMoveInfo.Cls_FirstBeforeCtrl = Me.Txt_Search01
			ClsCMoveInfo.Cls_LastNextCtrl = Me.P_End_Kashi
			ClsCMoveInfo.BlnCls_LastNextCtrl_MoveAndReturn = True
			ClsCMoveInfo = Nothing
			' The skip list is built only once, after every move entry has been registered.
			FormClsBase_DenpyouCtrlInfo.Cls_DKind.Cls_CtrlMoveInfo.SetSkipList()

		Catch ex As Exception
			' The exception text is shown in an error box owned by this form, and the setup stops
			' there.
			Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
		End Try

	End Sub

#End Region

End Class
