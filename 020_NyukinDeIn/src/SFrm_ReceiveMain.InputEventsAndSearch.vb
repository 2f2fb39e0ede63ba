' Event handlers for the form's text boxes, check boxes, combo boxes and buttons, and a keyed
' search over the data file. Focus changes colour the border of each group box linked to a
' control. Leaving a text box enables the write button when its value changed, runs a link search
' and, for the number box, loads or renumbers a record. Check boxes apply configured conditions
' that set other controls, which feeds back into the text box logic. A per-control SetCheckObject
' marker blocks re-entry, and Cls_SearchKey carries the found record number from a search to the
' data-file read that follows it.
Option Strict Off
Option Explicit On

Imports NSD_PG_CtrlInfo
Imports NSD_DenpyoDataInfo
Imports NSDSearchDataInfo
Imports NSDSystemTable

Imports NyukinDeInControlTable
Imports NSDClass
Imports NSDDataFile
Imports SyneLin

Partial Public Class SFrm_ReceiveMain
	Inherits System.Windows.Forms.Form

	'----------------------------------------------------------------------------------------
	'内容　：続行・キャンセル系のYes No Check No Run
	'日付　：2010/10/28
	'----------------------------------------------------------------------------------------

	'----------------------------------------------------------------------------------------
	'内容　：画面情報
	'----------------------------------------------------------------------------------------

	'----------------------------------------------------------------------------------------
	'内容　：フォームコントロール
	'----------------------------------------------------------------------------------------
	Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			' Once the form has started closing, nothing below runs, so leaving a box at shutdown
			' triggers no check, search or message box.
			If BlnCls_Form1_FormClosing = True Then Exit Sub

			Cls_KeyInfo.SetKeyEnabled(sender, True, False)
			TextBox_LostFocus_Sub(sender)

		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Shared by real focus loss and by ChangeCtrlConditions, so a value written by a condition
	''' goes through the same change check, link search and number handling as a value typed by the
	''' user.
	''' </summary>
	Private Sub TextBox_LostFocus_Sub(ByVal sender As Object)
		Try
			With CType(sender, NSDTextBox)
				Dim WW_SetCheckOwner As Boolean = False
				Try
					' A non-null marker means a check is already running for this box or the box
					' is suppressed. Leaving the Try here skips the work, and because
					' WW_SetCheckOwner is still False, the Finally leaves that marker alone.
					If .SetCheckObject IsNot Nothing Then Exit Try
					.SetCheckObject = CstIntCls_ConditionsCheck
					WW_SetCheckOwner = True

					Dim TextBox As TextBox = CType(sender, NSDTextBox).SetTextBox

					' SetInputCheckObject holds the value recorded for this box. If it is Nothing,
					' VB string comparison treats it as equal to an empty box, so an empty box
					' with no recorded value does not enable writing.
					Dim StrColInputCheck As String = Nothing
					If CType(sender, NSDTextBox).SetInputCheckObject IsNot Nothing Then
						StrColInputCheck = CType(sender, NSDTextBox).SetInputCheckObject.ToString()
					End If

					'------------------------------------------------------------------------
					'値が変更したら、書込ボタン有効
					'------------------------------------------------------------------------
					If StrColInputCheck <> TextBox.Text Then
						SetEnabled_WriteButton(True)
					End If
					'-----------------------------------------------------------------------
					'対象項目の色変更
					'-----------------------------------------------------------------------
					TextBox_BorderColor(sender, False, False)

					' Cls_InpuCommon reads the table number and control info during
					' SearchLinkData, so both are set on the shared object right before the call.
					' The table number is left unchanged when the box has no TableInfo.
					If .GotLostTextChange = True Then
						If (.TableInfo Is Nothing) = False Then
							Cls_InpuCommon.MainTableNo = CType(.TableInfo, NSD_PG_TableInfo).TableNo
						End If
						Cls_InpuCommon.OneCtrlInfo = CType(.ParentInfo, NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo)
						Cls_InpuCommon.SearchLinkData(CType(sender, NSDTextBox), -1)
					End If

					'-----------------------------------------------------------------------
					'伝票番号再表示
					'-----------------------------------------------------------------------
					If Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Equals(TextBox) = True Then
						' Only the special number-input box triggers re-display, and it does so
						' after its border and link search have been handled.
						SetNewNoInputText()
					End If
				Catch ex As Exception
				Finally
					' The call that set the marker clears it, even after an exception, so the box is
					' not left blocked. A box marked CstIntCls_ConditionsNotRun keeps that marker and
					' stays suppressed.
					If WW_SetCheckOwner AndAlso Not .SetCheckObject = CstIntCls_ConditionsNotRun Then
						.SetCheckObject = Nothing
					End If
				End Try
			End With
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Normalizes the number in the number-input box, then either loads the record with that number
	''' or writes the normalized number back for new entry. It quietly does nothing while the
	''' control info is not yet built.
	''' </summary>
	Private Sub SetNewNoInputText()
		Try
			If Cls_CtrlInfo Is Nothing = True Then Exit Sub '画面が準備中
			If Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) Is Nothing = True Then Exit Sub
			If Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox Is Nothing = True Then Exit Sub

			Dim NewNoInputText As String

			NewNoInputText = Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text

			If String.IsNullOrEmpty(NewNoInputText) = False Then
				NewNoInputText = NewNoInputText.Trim()
			End If
			' With auto numbering on, a blank box gets the next number. For example, if GetLastNo
			' returns 41.0, Fix keeps 41 and the box gets "42".
			If (String.IsNullOrEmpty(NewNoInputText) = True AndAlso ClsPub_PgInfo.Cls_SystemInfo.Bln_SetAutoNo = True) Then
				NewNoInputText = (Fix(GetLastNo()) + 1).ToString()
			End If

			'ゼロ埋め
			If String.IsNullOrEmpty(NewNoInputText) = False AndAlso ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntCls_MainTableNo) Then
				' Pads only when the configured width is larger than the text. With a width of 6,
				' "42" becomes "000042". A 7-character number stays as typed.
				If ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo) > NewNoInputText.Length Then
					NewNoInputText = NewNoInputText.PadLeft(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo), "0"c)
				End If
			End If

			'変更あり
			If String.IsNullOrEmpty(NewNoInputText) = False Then
				' Stops when the normalized number matches both the current text and the text
				' saved when the box got focus, so an unchanged number does not reload the record.
				If CBool(Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text <> NewNoInputText) = False AndAlso _
					CBool(StrCls_NoInputTextBoxGotFocusText <> NewNoInputText) = False Then Exit Sub

				'検索
				If GetSearchOneDataNo(NewNoInputText) = True Then

					'伝票情報取得、データ表示
					Dim SdelObj_TblData As Object = Nothing

					' Reads the record whose number is held in Cls_SearchKey after a successful
					' GetSearchOneDataNo, and copies its fields into the form controls.
					If ClsPub_DataFile.Read_DataFile(SdelObj_TblData, Int32Cls_ChangeCount, Cls_FileInfo.FileNo, Cls_SearchKey.Int64_RecodeNo, Nothing) = True Then
						SetCtrlToDataBuffer(NSDClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl, SdelObj_TblData)
						' Remembers which record is shown, and the edit-kind label is refreshed to
						' match.
						IntCls64_ReadDataID = Cls_SearchKey.Int64_RecodeNo
						SetLbl_EditKind()
					Else
						Call NSDMsgBox("データの読込に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
					End If
				Else
					' No matching record, so the box shows the padded or auto-assigned number,
					' ready for a new entry.
					Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text = NewNoInputText
				End If
			End If
		Catch ex As Exception
		End Try

	End Sub

	'''----------------------------------------------------------------------------------------
	'''内容　：フォームコントロール
	'''----------------------------------------------------------------------------------------
	Private Sub TextBox_BorderColor(ByRef ClsRef_TextBox As NSDTextBox, ByVal BlnVal_GotFocus As Boolean, _
									Optional ByVal ByVal_MeRefresh As Boolean = False)
		' Only NSDGroupBox entries in the control's label list are recoloured: the focus colour on
		' entry and White otherwise. When ByVal_MeRefresh is True, as for buttons, the whole form
		' is repainted before each group box is updated.
		Try
			With ClsRef_TextBox
				If .LabelCtrlList IsNot Nothing Then
					For Int_Cnt As Integer = 0 To .LabelCtrlList.Count - 1
						If TypeOf .LabelCtrlList(Int_Cnt) Is SyneLin.NSDGroupBox Then
							Dim NSDGroupBox As SyneLin.NSDGroupBox = CType(.LabelCtrlList(Int_Cnt), SyneLin.NSDGroupBox)
							If BlnVal_GotFocus = True Then
								NSDGroupBox.BorderColor = ClsRef_TextBox.GotFocus_LabelColor
							Else
								NSDGroupBox.BorderColor = Color.White
							End If
							If ByVal_MeRefresh = True Then Me.Refresh()
							NSDGroupBox.Update()
							NSDGroupBox = Nothing
						End If
					Next
				End If
			End With
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Check boxes highlight on focus here but return to White on Validated, not on LostFocus.
	''' </summary>
	Private Sub CheckBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			CheckBoxChange_BorderColor(sender, True)
		Catch ex As Exception

		End Try
	End Sub

	Private Sub CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			CheckBox_CheckedChanged_Sub(sender)
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Runs the condition list of the check box's maintenance item. Each condition that matches the
	''' new Checked state pushes its change value into the target control through
	''' ChangeCtrlConditions.
	''' </summary>
	Private Sub CheckBox_CheckedChanged_Sub(ByVal sender As Object)
		Try
			With CType(sender, NSDCheckBox)
				If .SetObject Is Nothing = True Then Exit Try
				Dim Info As NSD_PG_Text_MaintenanceInfo = CType(.SetObject, NSD_PG_Text_MaintenanceInfo)
				Dim Item As NSD_DDI_DCI_Item

				Item = Info.Cls_Item
				Try
					Dim I As Integer = 0
					If Item.Cls_Conditions IsNot Nothing Then
						' The marker stops this box from re-running its conditions if a
						' condition's change leads back to this same box.
						If .SetCheckObject Is Nothing = True Then
							Dim OneCalcInfo As New NSDClass.NSD_CalcInfo
							Try
								.SetCheckObject = CstIntCls_ConditionsCheck
								Dim RunBln As Boolean = False
								For I = 0 To Item.Cls_Conditions.Length - 1
									Dim ConditionsInfo As NSD_DDI_DCI_Item_Conditions = Item.Cls_Conditions(I)
									' RunBln is reset for each condition, so only that condition's
									' own match decides whether its change runs.
									RunBln = False      '// 強制実行クリア

									Dim Values() As String
									' An empty Str_Value still gives one entry, Nothing, so the
									' comparison loop runs once.
									If String.IsNullOrEmpty(ConditionsInfo.Str_Value) Then
										ReDim Values(0)
									Else
										Values = ConditionsInfo.Str_Value.Split(","c)
									End If

									Dim J As Integer = 0
									' Formula numbers other than Equal and NotEqual leave RunBln
									' False, so that condition never runs.
									Select Case ConditionsInfo.Int_FormulaNo
										Case NSD_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_Equal   '一致
											' With Str_Value "x,y", Equal runs if either entry
											' converts to the current Checked state. NotEqual
											' below runs only if neither one does.
											For J = 0 To Values.Length - 1
												If OneCalcInfo.CBoolean(Values(J)) = .SetCheckBox.Checked Then
													RunBln = True
													Exit For
												End If
											Next
										Case NSD_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_NotEqual   '不一致
											'// 全ての数と一つも一致しない時のみ
											Dim IBln As Boolean = False
											For J = 0 To Values.Length - 1
												If OneCalcInfo.CBoolean(Values(J)) = .SetCheckBox.Checked Then
													IBln = True
													Exit For
												End If
											Next
											If IBln = False Then
												RunBln = True
											End If
									End Select

									If RunBln = True Then
										Call ChangeCtrlConditions(Info, ConditionsInfo.Int_Change_No, ConditionsInfo.Str_ChangeValue)
									End If
								Next
							Catch ex As Exception
							Finally
								' Unlike the text box marker, this marker is always cleared, even
								' after an exception inside the loop.
								.SetCheckObject = Nothing
								OneCalcInfo = Nothing
							End Try
						End If
					End If
				Catch ex As Exception
				Finally
				End Try

			End With

		Catch ex As Exception
		End Try
	End Sub

	Private Sub CheckBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			CheckBoxChange_BorderColor(sender, False)
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Same recolouring as TextBox_BorderColor, without the optional form refresh.
	''' </summary>
	Private Sub CheckBoxChange_BorderColor(ByRef ClsRef_CheckBox As NSDCheckBox, ByVal BlnVal_GotFocus As Boolean)
		Try
			With ClsRef_CheckBox
				If .LabelCtrlList IsNot Nothing Then
					For Int_Cnt As Integer = 0 To .LabelCtrlList.Count - 1
						If TypeOf .LabelCtrlList(Int_Cnt) Is SyneLin.NSDGroupBox Then
							Dim NSDGroupBox As SyneLin.NSDGroupBox = CType(.LabelCtrlList(Int_Cnt), SyneLin.NSDGroupBox)
							If BlnVal_GotFocus = True Then
								NSDGroupBox.BorderColor = ClsRef_CheckBox.GotFocus_LabelColor
							Else
								NSDGroupBox.BorderColor = Color.White
							End If
							NSDGroupBox.Update()
							NSDGroupBox = Nothing
						End If
					Next
				End If
			End With
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' The use-kind combo box highlights the GB_Main border, not a per-control label list.
	''' </summary>
	Private Sub Cmb_UseKind_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_UseKind.GotFocus
		Try
			GB_Main.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
			GB_Main.Refresh()
		Catch ex As Exception
		End Try
	End Sub
	Private Sub Cmb_UseKind_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_UseKind.LostFocus
		Try
			GB_Main.BorderColor = Color.White
			GB_Main.Refresh()
		Catch ex As Exception
		End Try
	End Sub

	Private Sub Cmb_UseKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_UseKind.SelectedIndexChanged
		Try
			'変更あり
			If Cls_SpeciallyIndexInfo.IntCls_CmbValue_TextIndex <> -1 Then
				If Cls_CtrlInfo.Cls_TextBox Is Nothing = False Then

					' The combo box stores its SelectedIndex as text in its paired text box, for
					' example "2" for the third item. The change check compares that text with the
					' recorded value, and saving later checks the text box. With the index at -1
					' there is no paired box and nothing happens.
					Dim StrColInputCheck As String = Nothing
					If Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_CmbValue_TextIndex).SetInputCheckObject IsNot Nothing Then
						StrColInputCheck = Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_CmbValue_TextIndex).SetInputCheckObject.ToString()
					End If

					'値変更チェック
					If StrColInputCheck <> CType(sender, ComboBox).SelectedIndex.ToString() Then
						'更新ボタン　イベント許可
						SetEnabled_WriteButton(True)
					End If
					'選んだ項目を対になるテキストボックスへ(登録時の変更チェックはテキストボックスを見る)
					Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_CmbValue_TextIndex).SetTextBox.Text = CType(sender, ComboBox).SelectedIndex.ToString()
				End If
			End If
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' The configured help-list key opens the drop-down, and other keys keep their default
	''' handling.
	''' </summary>
	Private Sub Cmb_UseKind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Cmb_UseKind.KeyDown

		Try
			Select Case e.KeyCode
				Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
					CType(sender, ComboBox).DroppedDown = True
			End Select
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Buttons reuse the text box border routine with a full form refresh.
	''' </summary>
	Private Sub Button_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			TextBox_BorderColor(sender, True, True)
		Catch ex As Exception
		End Try
	End Sub
	Private Sub Button_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			TextBox_BorderColor(sender, False, True)
		Catch ex As Exception
		End Try
	End Sub

	'----------------------------------------------------------------------------------------
	'内容　：コンディションの実行
	'日付　：2010/10/28
	'----------------------------------------------------------------------------------------
	Private Sub ChangeCtrlConditions(ByRef ClsRef_DInfo As NSD_PG_Text_MaintenanceInfo, _
											ByVal IntVal_ChangeNo As Integer, ByVal StrVal_ChangeValue As String)
		' Index IntVal_ChangeNo selects the target in Cls_CtrlList. An index outside the list, or
		' a control that is neither type, is ignored.
		Try
			Select Case True
				Case TypeOf (ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo)) Is NSDTextBox
					Dim Text As NSDTextBox = CType(ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo), NSDTextBox)
					Text.SetTextBox.Text = StrVal_ChangeValue
					' After writing the text, the lost-focus logic runs directly so that the write
					' button, the link search and the number handling react as if the user had
					' left the box.
					TextBox_LostFocus_Sub(Text)
				Case TypeOf (ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo)) Is NSDCheckBox
					Dim OneCalcInfo As New NSDClass.NSD_CalcInfo
					Dim Check As NSDCheckBox = CType(ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo), NSDCheckBox)
					' Setting Checked raises the target's CheckedChanged, so its own conditions
					' can run in turn.
					Check.SetCheckBox.Checked = OneCalcInfo.CBoolean(StrVal_ChangeValue)
			End Select
		Catch ex As Exception
		End Try
	End Sub


	'----------------------------------------------------------------------------------------
	'内容　：SearchDataList
	'日付　：2010/09/03
	'----------------------------------------------------------------------------------------

	Private Sub Cmb_SearchKeyName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.GotFocus
		Try
			GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
			GB_Search.Refresh()
		Catch ex As Exception
		End Try
	End Sub
	Private Sub Cmb_SearchKeyName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.LostFocus
		Try
			GB_Search.BorderColor = Color.White
			GB_Search.Refresh()
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Switching the search key replaces the current search definition and its index, clears the
	''' form data, then picks a new back-navigation target.
	''' </summary>
	Private Sub Cmb_SearchKeyName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.SelectedIndexChanged
		Try
			Cls_SearchInfo = Nothing
			Dim OneInfo As NSD_HelpSelsectDispInfo = CType(Cmb_SearchKeyName.SelectedItem, NSD_HelpSelsectDispInfo)
			Cls_SearchInfo = OneInfo.Cls_SearchDataNameInfo
			IntCls_SearchInfoNo = OneInfo.Int_Index
			ClearData(False)
			SetBeforeSearchText()
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Walks the search boxes from last to first and uses the last one that is visible and enabled
	''' as the control before the first. If none qualifies, the target stays Nothing.
	''' </summary>
	Private Sub SetBeforeSearchText()
		Try
			If Cls_CtrlInfo Is Nothing Then Exit Sub
			Cls_CtrlInfo.Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Nothing
			For Int_Cnt As Integer = Cls_SearchTextBox.Length - 1 To 0 Step -1
				If Cls_SearchTextBox(Int_Cnt).SetTextBox.Visible = True AndAlso Cls_SearchTextBox(Int_Cnt).SetTextBox.Enabled = True Then
					Cls_CtrlInfo.Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Cls_SearchTextBox(Int_Cnt).SetTextBox
					Exit For
				End If
			Next
		Catch ex As Exception
		End Try
	End Sub

	Private Sub Cmb_SearchKeyName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Cmb_SearchKeyName.KeyDown
		Try
			Select Case e.KeyCode
				Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
					CType(sender, ComboBox).DroppedDown = True
				' Enter moves focus to the first visible, enabled search box.
				Case Keys.Enter
					For Int_Cnt As Integer = 0 To Cls_SearchTextBox.Length - 1
						With Cls_SearchTextBox(Int_Cnt).SetTextBox
							If .Visible = True AndAlso .Enabled = True Then
								.Focus()
								Exit For
							End If
						End With
					Next
			End Select
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Returns the record number of the first match for the typed search fields, or 0 when nothing
	''' is typed, nothing is found or any step throws. On success, Cls_SearchKey is also set to the
	''' match.
	''' </summary>
	Private Function GetSearchDataList() As Long
		Dim Int64_Result As Long = 0

		Try
			Dim StyleBln As Boolean = True
			Dim FieldCount As Integer = 0

			Try
				FieldCount = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames.Length

				'// 検索スタイルの初期値
				Dim StyleInfos(FieldCount - 1) As NSD_SEARCH_GET_STYLE
				' Every field starts with GET_GT_EQUAL, so the Select on the upper-bound row below
				' always keeps its "11" prefix.
				For Field_Cnt As Integer = 0 To StyleInfos.Length - 1
					StyleInfos(Field_Cnt) = NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
				Next

				Mdl_SystemMain.SetAutoNoCount(Cls_FileInfo, CType(IntCls_MainTableNo, NSDSystemTable.TableNo), IntCls_SearchInfoNo, Nothing, Cls_SearchTextBox)

				'テキストチェック
				Dim InputCheckBln As Boolean = False
				' Cls_SearchTextBox must have at least FieldCount boxes in field order. Blank or
				' hidden boxes do not count, and when none has text the method returns 0 without a
				' message.
				For Field_Cnt As Integer = 0 To FieldCount - 1
					If Cls_SearchTextBox(Field_Cnt).SetTextBox.Visible = True Then
						Dim TextStr As String = Cls_SearchTextBox(Field_Cnt).SetTextBox.Text
						If String.IsNullOrEmpty(TextStr) = False AndAlso String.IsNullOrEmpty(TextStr.Trim()) = False Then
							InputCheckBln = True
							Exit For
						End If
					End If
				Next
				'//テキストが入力されていない
				If InputCheckBln = False Then
					Exit Try
				End If

				'//検索条件の初期値設定
				'//検索キー部の作成
				Dim KeyString() As String
				' PadLeft has no effect on two digits, so the prefixes are "10" for the lower row
				' and "11" for the upper row.
				ReDim KeyString(1)
				KeyString(0) = Convert.ToString(10).PadLeft(2, "0"c)
				KeyString(1) = Convert.ToString(11).PadLeft(2, "0"c)

				'//検索キーのフィールド情報作成
				Dim SearchKeyFieldsInfo(1) As NSD_SEARCH_KEY_FIELDS_INFO
				For OneRowDataCnt As Integer = 0 To SearchKeyFieldsInfo.Length - 1
					SearchKeyFieldsInfo(OneRowDataCnt) = New NSD_SEARCH_KEY_FIELDS_INFO
					ReDim SearchKeyFieldsInfo(OneRowDataCnt).Item(FieldCount - 1)
					For FieldCnt As Integer = 0 To FieldCount - 1
						SearchKeyFieldsInfo(OneRowDataCnt).Item(FieldCnt) = New NSD_SEARCH_KEY_FIELD_INFO

						With SearchKeyFieldsInfo(OneRowDataCnt).Item(FieldCnt)
							.FieldName = CType(Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames(FieldCnt).Clone, String)
							ReDim .SearchData(0)
							.SearchData(0) = KeyString(OneRowDataCnt)

							If OneRowDataCnt = 0 Then
								' Only the lower row gets the typed text appended after "10", and
								' only for visible boxes. With "123" typed, that field's data is
								' "10123".
								If Cls_SearchTextBox(FieldCnt).SetTextBox.Visible = True Then .SearchData(0) &= Cls_SearchTextBox(FieldCnt).SetTextBox.Text.Clone
							Else
								Select Case StyleInfos(FieldCnt)
									Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
									Case NSD_SEARCH_GET_STYLE.GET_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
									Case Else
										.SearchData(0) = KeyString(0)
								End Select
							End If
						End With
					Next
				Next

				Dim KeyDatas(1) As Object
				' Each row of field values is turned into the data file's key form, and the lower
				' key and upper key go into GetArgumentInfo.
				KeyDatas(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, SearchKeyFieldsInfo(0))
				KeyDatas(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, SearchKeyFieldsInfo(1))

				Dim SearchArgument As New NSD_SEARCH_ARGUMENT_INFO
				SearchArgument = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, IntCls_SearchInfoNo, 0, KeyDatas(0), Cls_SearchInfo, KeyDatas(1), -1)

				Dim SearchKeyCount As Integer = 1
				Dim SearchKey() As NSD_DATA_SearchKeyInfo = Nothing

				' GetInputSearchKeyData fills SearchKey. Success needs both a True result and a
				' non-null array, and only its first element is used.
				StyleBln = ClsPub_DataFile.GetInputSearchKeyData(SearchArgument, StyleInfos, Cls_SearchInfo, IntCls_SearchInfoNo, SearchKey, SearchKeyCount, NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)

				If StyleBln = True AndAlso (SearchKey Is Nothing) = False Then
					Cls_SearchKey = Nothing
					Cls_SearchKey = SearchKey(0)
					Int64_Result = Cls_SearchKey.Int64_RecodeNo
				Else
					Call NSDMsgBox("検索データが見つかりません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
				End If
			Catch ex As Exception
			End Try
		Catch ex As Exception
		Finally
		End Try

		' Returns 0 whenever no key was found.
		Return Int64_Result
	End Function

End Class
