' Handles a text box losing focus on the sales entry form by turning the typed value into lookups,
' derived field values and screen updates. A per-box marker guards the work, so a focus change
' raised from inside it does not start it again; the Finally block clears that marker. After
' noting whether the text changed, the code runs the delivery-code or linked-table lookup. It then
' runs a branch chosen by the box's index (slip number or customer code), then per-kind date and
' goods handling, then any conditions and copies declared for the box. Last comes a billing-day
' edit-style refresh. Exceptions are caught and dropped at several levels, so a failing step ends
' only its own block.
Imports DBAccess
Imports CYRIBEX_SQLDB_Common_Info
Imports CYRIBEXSystemTable
Imports CYRIBEXClass
Imports CYRIBEX_DenpyoDataInfo
Imports CYRIBEX_PG_CtrlInfo
Imports CYRIBEXDataFile
Imports CYRIBEXControlMove
Imports RalmeLia

Partial Public Class SFrm_UriageMain
	Inherits System.Windows.Forms.Form

#Region " イベント関連処理"
	''' <summary>
	''' Takes the event sender, which must be a CYRIBEXTextBox. Any other type makes the DirectCast
	''' throw, and the outer Catch then ends the call with nothing done.
	''' </summary>
	Private Sub TextBox_LostFocus_Sub(sender As Object)
		Try
			Dim Text_Info As CYRIBEXTextBox = DirectCast(sender, CYRIBEXTextBox)

			With Text_Info
				Dim WW_SetCheckOwner As Boolean = False
				Try
					' Runs only when no check is already marked on the box and SkipLostFocus is
					' off. A second lost-focus for the same box, raised while this one runs, finds
					' the marker set and skips the whole body.
					If .SetCheckObject Is Nothing AndAlso .SkipLostFocus = False Then
						.SetCheckObject = CstIntCls_ConditionsCheck
						' Records that this call set the marker, so the Finally block only clears
						' a marker it owns.
						WW_SetCheckOwner = True

						Dim WW_CheckSetTextBox As Boolean

						Dim WW_Str As String = Nothing
						If .SetInputCheckObject IsNot Nothing Then
							WW_Str = .SetInputCheckObject.ToString
						End If
						' Compares the value kept on the box with the current text to decide
						' whether the write button is enabled. With no kept value WW_Str is
						' Nothing, which VB treats as equal to "", so an empty box with nothing
						' kept does not enable it, while typing "12" does.
						If WW_Str <> .SetTextBox.Text Then
							SetEnabled_WriteButton(True)
							WW_CheckSetTextBox = True
						Else
							WW_CheckSetTextBox = False
						End If

						TextBox_BorderColor(sender, False)

						' The lookups below run only when the box reports GotLostTextChange.
						If .GotLostTextChange = True Then
							'訂正対象
							If Equals(Cls_OtodokesakiCodeTextBox, Text_Info) Then
								Dim WW_TableNo As TableNo
								WW_TableNo = TableNo.Tbl_OtodokeInfo
								Dim Fileinfo As CYRIBEXDataFile.NSD_DataFileInfo
								Fileinfo = ClsPub_DataFile.GetFileInfo(WW_TableNo)

								Dim FieldCount As Integer = 0
								Dim SearchInfoIndex As Integer = 0
								FieldCount = Fileinfo.SearchInfo(SearchInfoIndex).FieldNames.Length

								Dim Keys(FieldCount - 1) As CYRIBEXDataFile.NSD_SEARCH_GET_STYLE

								Dim GetKeyCount As Integer
								For GetKeyCount = 0 To Keys.Length - 1
									Keys(GetKeyCount) = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
								Next

								SetAutoNoCount(Fileinfo, WW_TableNo, SearchInfoIndex, Nothing, .SetTextBox)
								Dim SeardhKeyData(1) As String
								' Each key field's search value starts with the two-digit prefix
								' built here. The first field then gets the current customer ID
								' appended and the second gets the typed text, so customer 123 and
								' text "5" search for "10123" and "105". Any further fields keep
								' just the prefix.
								SeardhKeyData(0) = Convert.ToString(10).PadLeft(2, "0"c)
								SeardhKeyData(1) = Convert.ToString(11).PadLeft(2, "0"c)

								Dim SetSearchKeys(0) As CYRIBEXDataFile.NSD_SEARCH_KEY_FIELDS_INFO
								SetSearchKeys(0) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELDS_INFO
								With SetSearchKeys(0)
									ReDim .Item(FieldCount - 1)
									For Count As Integer = 0 To FieldCount - 1
										.Item(Count) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELD_INFO
										With .Item(Count)
											.FieldName = CStr(Fileinfo.SearchInfo(SearchInfoIndex).FieldNames(Count).Clone)
											ReDim .SearchData(0)
											.SearchData(0) = SeardhKeyData(0)
											Select Case Count
												Case 0
													.SearchData(0) &= Int64Prv_CustomerID.ToString
												Case 1
													.SearchData(0) &= Text_Info.SetTextBox.Text
											End Select
										End With
									Next
								End With

								Dim SarcchKeyData(0) As Object
								SarcchKeyData(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Fileinfo, SetSearchKeys(0))

								Dim ArgumentInfo As New CYRIBEXDataFile.NSD_SEARCH_ARGUMENT_INFO
								Dim SearchInfo As CYRIBEXDataFile.NSD_SEARCH_DATA_NAME_INFO
								SearchInfo = Fileinfo.SearchInfo(SearchInfoIndex)
								' The packed key data and search index are turned into the
								' argument structure that GetInputSearchKeyData takes.
								ArgumentInfo = ClsPub_DataFile.GetArgumentInfo(Fileinfo, SearchInfoIndex, 0, SarcchKeyData(0), SearchInfo, Nothing, -1)

								Dim SeardhDataCount As Integer = 1

								Dim KeyInfo() As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo = Nothing

								Dim BlnSearchOK As Boolean = False
								Try
									' A search that throws is treated the same as one that finds
									' nothing. SeardhDataCount is passed as 1, and on success only
									' KeyInfo(0) is used to fill the delivery controls.
									BlnSearchOK = ClsPub_DataFile.GetInputSearchKeyData(ArgumentInfo, Keys, SearchInfo, SearchInfoIndex, KeyInfo, SeardhDataCount, CYRIBEXDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)
								Catch ex As Exception
								End Try
								If BlnSearchOK AndAlso KeyInfo IsNot Nothing Then
									'届先を設定
									SetControl_CustomerInfo_Gyousai_Otodokesaki(KeyInfo(0).Int64_RecodeNo)
								Else
									' With no match, the box's own button is clicked only when a
									' customer is set and the box holds text. An empty box or a
									' missing customer leaves things as they are.
									If Int64Prv_CustomerID <> 0 AndAlso String.IsNullOrEmpty(.SetTextBox.Text) = False Then
										'エラー
										.SetButton.PerformClick()
									End If
								End If
							Else
								' For any other changed box, its table info and the table number
								' from its general style are handed to Cls_InpuCommon before
								' SearchLinkData runs for it.
								If .TableInfo IsNot Nothing Then
									Dim Info As NSD_PG_TableInfo = DirectCast(.TableInfo, NSD_PG_TableInfo)
									Cls_InpuCommon.StdIndex = Info.StdIndex
									Cls_InpuCommon.MainTableNo = Info.TableNo
								End If
								' Stays Tbl_Unknown when the box carries no
								' CYRIBEX_PG_TextBoxGeneralStyleNo.
								Dim WW_Tbl As TableNo = TableNo.Tbl_Unknown
								If .GeneralStyleNo IsNot Nothing AndAlso _
											TypeOf (.GeneralStyleNo) Is NSD_PG_TextBoxGeneralStyleNo Then
									With DirectCast(.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo)
										WW_Tbl = .Int_TableNo
									End With
								End If

								If DirectCast(sender, CYRIBEXTextBox).TableInfo IsNot Nothing Then
									Cls_InpuCommon.MainTableNo = DirectCast(DirectCast(sender, CYRIBEXTextBox).TableInfo, NSD_PG_TableInfo).TableNo
									' ParentInfo is cast to the slip-kind control info, so a box
									' with TableInfo must belong to one.
									Cls_InpuCommon.OneDenpyouCtrlInfo = DirectCast(Text_Info.ParentInfo, NSD_DenpyouKindCtrlInfo)
									Cls_InpuCommon.SearchLinkData(Text_Info, WW_Tbl)
								End If
							End If
						End If

						' The box's index picks extra handling for the slip-number box or the
						' customer-code box. Other indexes go straight on to the common steps
						' below.
						Select Case .IndexNo
							Case IntCls_TextIndex_NoInput
								Dim WW_SelectNo As String
								WW_SelectNo = Text_Info.SetTextBox.Text
								' Trimming happens only on non-empty text, so a box holding only
								' spaces becomes "" and skips the lookup.
								If String.IsNullOrEmpty(WW_SelectNo) = False Then
									WW_SelectNo = WW_SelectNo.Trim
								End If

								If String.IsNullOrEmpty(WW_SelectNo) = False Then
									Dim WW_Check As Boolean = True
									' The lookup runs only when the text differs from the value
									' kept on the box, so leaving an unchanged slip number again
									' does nothing.
									If .SetInputCheckObject Is Nothing Then
										If String.IsNullOrEmpty(Text_Info.SetTextBox.Text) = True Then
											WW_Check = False
										End If
									Else
										If String.IsNullOrEmpty(Text_Info.SetTextBox.Text) = False Then
											If .SetInputCheckObject.ToString = Text_Info.SetTextBox.Text Then
												WW_Check = False
											End If
										End If
									End If
									If WW_Check = True Then
										Dim Int_WW As Integer = 8
										' Only the low 16 bits of the slip-number style choose the
										' pad width: 9 for Style_Man and Style_Hyaku11, 8
										' otherwise. So "123" becomes "000000123" or "00000123".
										Select Case (Cls_DenpyouNoInfo.Int_DenpyoNoStyle And &HFFFF)
											Case CYRIBEXSystemTable.CYRIBEXDenpyoNo_Style.Style_Hyaku
												Int_WW = 8
											Case CYRIBEXSystemTable.CYRIBEXDenpyoNo_Style.Style_Sen
												Int_WW = 8
											Case CYRIBEXSystemTable.CYRIBEXDenpyoNo_Style.Style_Man
												Int_WW = 9
											Case CYRIBEXSystemTable.CYRIBEXDenpyoNo_Style.Style_Juu
												Int_WW = 8
											Case CYRIBEXSystemTable.CYRIBEXDenpyoNo_Style.Style_Hyaku11
												Int_WW = 9
										End Select

										WW_SelectNo = WW_SelectNo.PadLeft(Int_WW, "0"c)

										' SetAutoNoCount is applied to the box with the main
										' header file info and slip number info, and the number
										' searched is whatever the box holds afterwards.
										SetAutoNoCount(Cls_FileInfo, IntCls_MainHeaderTableNo, 0, Cls_DenpyouNoInfo, .SetTextBox)
										WW_SelectNo = .SetTextBox.Text

										' A found slip is shown in full. If that loaded a data ID,
										' focus moves to the customer box.
										If GetSearchOneDataNo(WW_SelectNo) = True Then
											Disp_SearchData(CYRIBEX_PG_SearchDataNoStyle.Data_SelectNo, 0, Cls_SearchKey.Int64_RecodeNo)
											If IntCls64_ReadDataID <> 0 Then
												' SkipLostFocus is raised around the Focus call so
												' the lost-focus that call triggers on this box is
												' ignored, then lowered again.
												.SkipLostFocus = True
												Txt_Customer.Focus()
												.SkipLostFocus = False    'フォーカスを得た時に選択されるようにする
											End If
										Else
											Dim WW_MSG As String = "この自社伝票№は登録されていません。"
											WW_MSG &= vbCrLf
											WW_MSG &= "売上伝票一覧画面を表示しますか？"
											WW_MSG &= vbCrLf
											WW_MSG &= "(自社伝票№は自動割り当てなので任意の番号を割り当てることはできません。)"
											' The default button is No. Yes opens the slip list
											' and returns focus to this box only when the list
											' call leaves WW_Flg False. No clears the number and
											' keeps focus here.
											If CYRIBEXMsgBox(WW_MSG, Windows.Forms.MessageBoxButtons.YesNo, Nothing, _
																	 MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Me) = System.Windows.Forms.DialogResult.Yes Then
												Dim WW_Flg As Boolean = False
												Btn_HelpList_Click_Sub(WW_Flg)
												If WW_Flg = False Then
													Text_Info.SetTextBox.Focus()
												End If
											Else
												Text_Info.SetTextBox.Text = ""
												Text_Info.SetTextBox.Focus()
											End If
										End If
									End If
								End If
							Case IntCls_TextIndex_TCodeInput
								'並び順が重要・・最後に埋める
								If .SetTextBox.Tag IsNot Nothing AndAlso .SetTextBox.Tag <> 0 Then
									Dim TCode As Long = CLng(.SetTextBox.Tag)
									' Int64_DataRecodeNo remembers the record last loaded for this
									' box, so the customer is reread only when the tag changes. It
									' is updated even when the read fails, so a failing code is
									' not retried on the next lost focus.
									If .GeneralStyleNo IsNot Nothing AndAlso _
														DirectCast(.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo <> TCode Then
										'得意先詳細・・・
										Dim WW_CustomerInfo As Object = Nothing
										Dim FileInfo As CYRIBEXDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(TableNo.Tbl_CustomerCommonInfo)
										Dim WW_DataLength As Integer = 0
										If ClsPub_DataFile.Read_DataFile(WW_CustomerInfo, WW_DataLength, FileInfo.FileNo, TCode, Nothing) = True Then
											Int64Prv_CustomerID = TCode

											SetControl_CustomerInfo(DirectCast(WW_CustomerInfo, CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo))
										End If
										DirectCast(.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = TCode
									End If
								End If

								Dim WW_Focus As String = Nothing
								Dim FocusCount As Integer = 0
								' Scroll the first detail row into view and take the footer
								' billing day as the day the edit style is checked for.
								' Kinds not listed leave the day as Nothing.
								Select Case Cls_NowDenpyouKind.Int_Kind
									Case NSD_DENPYOU_KIND.D_Hyakaten_01
										P_Meisai_Hyakaten01.ScrollControlIntoView(Cls_InputMeisai_Hyakaten01(0))
										WW_Focus = NsdD_Footer_Hyakaten011.Ctrl_Txt(NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_UriageDate).Text
										FocusCount = NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_UriageDate
									Case NSD_DENPYOU_KIND.D_Hyakaten_02
										P_Meisai_Hyakaten02.ScrollControlIntoView(Cls_InputMeisai_Hyakaten02(0))

										WW_Focus = NsdD_Footer_Hyakaten02.Ctrl_Txt(NSDD_Footer_Hyakaten02.SyneLinIndex.Txt_SeikyuDay).Text
										FocusCount = NSDD_Footer_Hyakaten02.SyneLinIndex.Txt_SeikyuDay
									Case NSD_DENPYOU_KIND.D_Kagu
										P_Meisai_Kagu.ScrollControlIntoView(Cls_InputMeisai_Kagu(0))

										WW_Focus = NsdD_Footer_Kagu1.Ctrl_Txt(NSDD_Footer_Kagu.SyneLinIndex.Txt_SeikyuDay).Text
										FocusCount = NSDD_Footer_Kagu.SyneLinIndex.Txt_SeikyuDay
									Case NSD_DENPYOU_KIND.D_Kashi
										P_Meisai_Kashi.ScrollControlIntoView(Cls_InputMeisai_Kashi(0))

										WW_Focus = NsdD_Footer_Kashi1.Ctrl_Txt(NSDD_Footer_Kashi.SyneLinIndex.Txt_SeikyuDay).Text
										FocusCount = NSDD_Footer_Kashi.SyneLinIndex.Txt_SeikyuDay
									Case NSD_DENPYOU_KIND.D_Gyousai
										P_Meisai_Gyousai.ScrollControlIntoView(Cls_InputMeisai_Gyousai(0))

										WW_Focus = NsdD_Footer_Gyousai1.Ctrl_Txt(NSDD_Footer_Gyousai.SyneLinIndex.Txt_SeikyuDay).Text
										FocusCount = NSDD_Footer_Gyousai.SyneLinIndex.Txt_SeikyuDay
									Case NSD_DENPYOU_KIND.D_Type_C
										P_Meisai_TypeC.ScrollControlIntoView(Cls_InputMeisai_TypeC(0))

										WW_Focus = NsdD_Footer_TypeC1.Ctrl_Txt(NSDD_Footer_TypeC.SyneLinIndex.Txt_SeikyuDay).Text
										FocusCount = NSDD_Footer_TypeC.SyneLinIndex.Txt_SeikyuDay
									Case NSD_DENPYOU_KIND.D_Type_E
										P_Meisai_TypeE.ScrollControlIntoView(Cls_InputMeisai_TypeE(0))

										WW_Focus = NsdD_Footer_TypeE1.Ctrl_Txt(NSDD_Footer_TypeE.SyneLinIndex.Txt_SeikyuDay).Text
										FocusCount = NSDD_Footer_TypeE.SyneLinIndex.Txt_SeikyuDay
									Case NSD_DENPYOU_KIND.D_Sports
										P_Meisai_Sport.ScrollControlIntoView(Cls_InputMeisai_Sports(0))

										WW_Focus = NsdD_Footer_Sport1.Ctrl_Txt(NSDD_Footer_Sport.SyneLinIndex.Txt_SeikyuDay).Text
										FocusCount = NSDD_Footer_Sport.SyneLinIndex.Txt_SeikyuDay
									Case NSD_DENPYOU_KIND.D_Turnaround
										P_Meisai_Turnaround.ScrollControlIntoView(Cls_InputMeisai_Turnaround(0))

										WW_Focus = NsdD_Footer_Turnaround1.Ctrl_Txt(NSDD_Footer_Turnaround.SyneLinIndex.Txt_SeikyuDay).Text
										FocusCount = NSDD_Footer_Turnaround.SyneLinIndex.Txt_SeikyuDay
								End Select

								' The same Tag decides the edit style. Zero allows editing
								' outright; otherwise the style comes from the record and the day
								' text taken above, and the latest receivable data for it is
								' fetched.
								Dim WW_GoodsInfoID As Long = 0
								If .SetTextBox.Tag IsNot Nothing Then WW_GoodsInfoID = ConvertInt64(.SetTextBox.Tag)
								Dim WW_Code As Object() = Nothing
								If WW_GoodsInfoID = 0 Then
									SetEditStyle(CYRIBEX_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_OK)
								Else
									SetEditStyle(WW_GoodsInfoID, WW_Focus)

									Cls_Saiken.GetLastNewData(WW_Code, WW_GoodsInfoID, Nothing)
									' When GetLastNewData returns nothing, the receivable table
									' data is cleared rather than kept from before. On the
									' zero-tag path WW_Code also stays Nothing when passed to
									' DispSaikenInfo.
									If WW_Code Is Nothing Then
										Cls_Saiken.SaikenTablData = Nothing
									End If
								End If

								' A lock read with the data is carried into the edit lock only
								' when it is set, so a False read never unlocks an existing lock.
								If BlnCls_ReadEditLock = True Then
									BlnCls_EditLock = BlnCls_ReadEditLock
								End If
								DispSaikenInfo(WW_Code)
						End Select

						' Date and billing-day fields are recalculated for every box once a slip
						' kind is active.
						If Cls_NowDenpyouKind IsNot Nothing Then
							SetSday2(Text_Info)
							SetSday3(Text_Info)
							SetSeikyuDay(Text_Info)

							'ヘッダー項目・・消費税率を取得
							Dim Index As Integer = -1

							' Only the Kashi kind sets Index, reading box 17 of the text box list
							' as a number when this box carries slip info. Every other kind passes
							' -1 to SetControl_GoodsInfo.
							Select Case Cls_NowDenpyouKind.Int_Kind
								Case NSD_DENPYOU_KIND.D_Hyakaten_01, NSD_DENPYOU_KIND.D_Hyakaten_02, _
											NSD_DENPYOU_KIND.D_Kagu

								Case NSD_DENPYOU_KIND.D_Kashi
									If .SetObject IsNot Nothing Then
										Dim ObjectInfo As NSD_PG_Text_DenpyoInfo = _
											DirectCast(.SetObject, NSD_PG_Text_DenpyoInfo)

										Index = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(17), CYRIBEXTextBox).SetTextBox.Text)
									End If
								Case NSD_DENPYOU_KIND.D_Gyousai
								Case NSD_DENPYOU_KIND.D_Type_C
								Case NSD_DENPYOU_KIND.D_Type_E
								Case NSD_DENPYOU_KIND.D_Sports
								Case NSD_DENPYOU_KIND.D_Turnaround
							End Select

							' Finds the detail entry equal to this box and stops at the first
							' match. Count is its position, which is passed to
							' SetControl_GoodsInfo.
							For Count As Integer = 0 To Cls_NowDenpyouKind.Cls_MeisaiInfo.MaxCount - 1
								If Cls_NowDenpyouKind.Cls_MeisaiInfo(Count).Equals(Text_Info) Then
									'商品名        ＴＣｏｄｅ
									If .SetTextBox.Tag IsNot Nothing AndAlso .SetTextBox.Tag <> 0 Then

										'データ詳細は直ぐに取得する・・
										Dim WW_Tcode As Long = CLng(Cls_NowDenpyouKind.Cls_TextBox(IntCls_TextIndex_TCodeInput).SetTextBox.Tag)

										'得意先詳細・・・
										Dim WW_Customer As Object = Nothing
										Dim FileInfo As CYRIBEXDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(TableNo.Tbl_CustomerCommonInfo)
										Dim WW_DataLength As Integer = 0
										' The customer ID is refreshed from the customer-code
										' box's tag before goods are loaded. A failed read leaves
										' the previous ID in place.
										If ClsPub_DataFile.Read_DataFile(WW_Customer, WW_DataLength, FileInfo.FileNo, WW_Tcode, Nothing) = True Then
											Int64Prv_CustomerID = WW_Tcode
										End If

										Dim WW_GoodsInfoID As Long = CLng(.SetTextBox.Tag)

										' As with the customer box, goods are reread only when the
										' tag differs from the record last loaded. The record
										' number is stored even if the read fails.
										If .GeneralStyleNo IsNot Nothing AndAlso DirectCast(.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo <> WW_GoodsInfoID Then
											Dim data As Object = Nothing
											Dim FileInfo1 As CYRIBEXDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(TableNo.Tbl_GoodsCommonInfo)
											Dim WW_DataLength1 As Integer = 0
											If ClsPub_DataFile.Read_DataFile(data, WW_DataLength1, FileInfo1.FileNo, WW_GoodsInfoID, Nothing) = True Then
												Int64Prv_GoodsID = WW_GoodsInfoID
												SetControl_GoodsInfo(Count, DirectCast(data, CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo), Index)
											End If
											DirectCast(.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = WW_GoodsInfoID
										End If
									End If
									Exit For
								End If
							Next

						End If

						If .SetObject IsNot Nothing Then
							Dim DenpyoInfo As NSD_PG_Text_DenpyoInfo = DirectCast(.SetObject, NSD_PG_Text_DenpyoInfo)
							'訂正対象外・・・複写元がある場合

							Dim WW_Item As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item = DenpyoInfo.Cls_Item
							' An exception in the conditions or copying stops the rest of that
							' work, but not the Kashi and correction steps after it.
							Try
								Dim WW_Index As Integer = 0
								If WW_Item IsNot Nothing Then
									If WW_Item.Cls_Conditions IsNot Nothing Then
										Dim BlnKeyCheck As Boolean = False
										' Each condition lists its values separated by commas.
										' NO_Equal holds when the text matches any value, and
										' NO_NotEqual when it matches none: for "A,B" and text
										' "B", Equal fires and NotEqual does not. An empty list
										' becomes one Nothing element, which VB compares equal to
										' "", so it matches an empty box.
										For WW_Index = 0 To WW_Item.Cls_Conditions.Length - 1
											Dim WW_Conditions As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item_Conditions = WW_Item.Cls_Conditions(WW_Index)
											BlnKeyCheck = False
											Dim WW_Values() As String
											If NSDIsNullOrEmpty(WW_Conditions.Str_Value) Then
												ReDim WW_Values(0)
											Else
												WW_Values = WW_Conditions.Str_Value.Split(","c)
											End If

											Dim WW_Index2 As Integer = 0
											Select Case WW_Conditions.Int_FormulaNo
												Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_Equal
													For WW_Index2 = 0 To WW_Values.Length - 1
														If WW_Values(WW_Index2) = .SetTextBox.Text Then
															BlnKeyCheck = True
															Exit For
														End If
													Next

												Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_NotEqual
													Dim BlnCheck1 As Boolean = False
													For WW_Index2 = 0 To WW_Values.Length - 1
														If WW_Values(WW_Index2) = .SetTextBox.Text Then
															BlnCheck1 = True
															Exit For
														End If
													Next
													If BlnCheck1 = False Then
														BlnKeyCheck = True
													End If
											End Select

											If BlnKeyCheck Then
												' Each matching condition applies its change number
												' and value through ChangeCtrlConditions, in list
												' order.
												ChangeCtrlConditions(DenpyoInfo, WW_Conditions.Int_Change_No, WW_Conditions.Str_ChangeValue)
											End If
										Next
									End If

									' This box's text is copied into each listed box according to
									' that box's mode. Style_NothingCopy fills only empty targets,
									' StyleZeroOrNothingCopy also fills numeric zeros such as
									' "0.00", and StyleAllCopy always overwrites.
									If WW_Item.Bln_Copy = True Then
										'一括複写・・・
										Dim WW_CopyStr As String = .SetTextBox.Text
										For Count As Integer = 0 To WW_Item.Int_CopyItemIndex.Length - 1
											Dim WW_Value As Object = _
												DirectCast(DenpyoInfo.Cls_TextList(WW_Item.Int_CopyItemIndex(Count)), CYRIBEXTextBox).SetTextBox.Text
											Dim WW_Check As Boolean = False
											Select Case WW_Item.Int_CopyItemCopyNo(Count)
												Case CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_CopyNo.Style_NothingCopy
													WW_Check = NSDIsNullOrEmpty(WW_Value)

												Case CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_CopyNo.StyleZeroOrNothingCopy
													If NSDIsNullOrEmpty(WW_Value) Then
														WW_Check = True
													ElseIf IsNumeric(WW_Value) AndAlso _
														CDec(WW_Value) = 0 Then
														WW_Check = True
													End If

												Case CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_CopyNo.StyleAllCopy
													WW_Check = True
											End Select

											If WW_Check Then
												DirectCast(DenpyoInfo.Cls_TextList(WW_Item.Int_CopyItemIndex(Count)), CYRIBEXTextBox).SetTextBox.Text = WW_CopyStr
											End If
										Next
									End If
								End If
							Catch ex As Exception

							End Try

							' For Kashi detail rows, a non-empty field 7, 9 or 10 can refill the
							' box at row offset 12. Offsets count from the row's start index,
							' looked up zero-based so row 1 uses entry 0. A row starting at 100
							' reads boxes 107 and 109 and writes box 112.
							If Cls_NowDenpyouKind.Int_Kind = NSD_DENPYOU_KIND.D_Kashi Then
								'空白でない場合
								If DenpyoInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai AndAlso _
									NSDIsNullOrEmpty(.SetTextBox.Text) = False Then
									'「ケース数」・・「ボール数」・・「バラ数」の変更の場合
									If DenpyoInfo.Cls_FieldInfo.Int_FieldNo = 9 OrElse DenpyoInfo.Cls_FieldInfo.Int_FieldNo = 10 OrElse _
									  DenpyoInfo.Cls_FieldInfo.Int_FieldNo = 7 Then
										Dim WW_SI As Integer = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(DenpyoInfo.Int_GyouNo - 1)
										Dim WW_Index As Integer = 0

										Dim StrValue As String = Nothing
										Dim ConvesionCase As String = Nothing
										Dim StrValue1 As String = Nothing

										WW_Index = WW_SI + 7
										StrValue = DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(WW_Index), CYRIBEXTextBox).SetTextBox.Text
										WW_Index = WW_SI + 9
										ConvesionCase = DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(WW_Index), CYRIBEXTextBox).SetTextBox.Text

										'計算方法を取得
										Dim WW_CalcKey As CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE = _
								 CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_UNIT

										WW_Index = 17
										' Box 17 holds the calculation style. Text that converts
										' to any other value matches neither case below, leaving
										' FoundFlg False.
										WW_CalcKey = CType(ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(WW_Index), CYRIBEXTextBox).SetTextBox.Text), CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE)

										Dim FoundFlg As Boolean = False
										'ケース数またはボール数入力されている
										If String.IsNullOrEmpty(StrValue) = False Then
											'単位数を求める
											WW_Index = WW_SI + 40
											StrValue1 = DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(WW_Index), CYRIBEXTextBox).SetTextBox.Text

											'計算方法をよる
											Select Case WW_CalcKey
												Case CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_UNIT
													If String.IsNullOrEmpty(StrCls_CIndex_Kashi_Txt_CaseSuu) = False Then
														Exit Select
													End If
													'ケース数入力・・単位数の同じだったら、設定しない
													FoundFlg = True

												Case CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_BARA
											End Select
										ElseIf String.IsNullOrEmpty(ConvesionCase) = False Then
											WW_Index = WW_SI + 39
											StrValue1 = DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(WW_Index), CYRIBEXTextBox).SetTextBox.Text
											'計算方法をよる
											Select Case WW_CalcKey
												Case CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_UNIT
													If String.IsNullOrEmpty(StrCls_CIndex_Kashi_Txt_BallSuu) Then
														FoundFlg = True
													End If
												Case CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_BARA
											End Select
										End If

										WW_Index = WW_SI + 12
										' The target is overwritten when it is empty or when
										' FoundFlg is set, but never with an empty source.
										If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(WW_Index), CYRIBEXTextBox).SetTextBox.Text) OrElse FoundFlg Then
											If String.IsNullOrEmpty(StrValue1) = False Then
												DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(WW_Index), CYRIBEXTextBox).SetTextBox.Text = StrValue1
											End If
										End If
									End If
								End If

							End If

							' When both correction-quantity flags are on, the first pair holding
							' this box is checked. If the two quantities are equal, the correction
							' box is cleared: "5" and "5.0" both convert to 5 and clear it.
							' Different values leave both boxes as they are.
							If DenpyoInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai AndAlso _
									Cls_CalcInfo.Bln_Check_CheckTeiseiEqualSuu AndAlso Cls_CalcInfo.Bln_CheckTeiseiEqualSuu AndAlso _
									Cls_NowDenpyouKind.Cls_Ctrl_TeiseiList IsNot Nothing Then
								For WW_CC As Integer = 0 To Cls_NowDenpyouKind.Cls_Ctrl_TeiseiList.Count - 1
									With DirectCast(Cls_NowDenpyouKind.Cls_Ctrl_TeiseiList(WW_CC), CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_TeiseiInfo)
										If Text_Info.Equals(.Cls_Text_Suu) OrElse Text_Info.Equals(.Cls_Text_Teisei_Suu) Then
											Dim WW_S As Single = ConvertSing(.Cls_Text_Suu.SetTextBox.Text)
											Dim WW_T As Single = ConvertSing(.Cls_Text_Teisei_Suu.SetTextBox.Text)
											If WW_S <> WW_T Then
												Exit For
											End If
											.Cls_Text_Teisei_Suu.SetTextBox.Text = Nothing
											Exit For
										End If
									End With
								Next
							End If
						End If
					End If

				Catch ex As Exception
				Finally
					' The marker stays if ConditionsNotRun was set during the body, so later
					' lost-focus calls keep skipping the body while it remains.
					If WW_SetCheckOwner AndAlso Not (.SetCheckObject = CstIntCls_ConditionsNotRun) Then
						.SetCheckObject = Nothing
					End If
				End Try
			End With

			' Runs even when the guard skipped the body, so leaving the billing-day box always
			' refreshes the edit style from the current customer and the typed day.
			If Equals(Text_Info, Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.IntCls_SeikyuDayIndex)) Then
				SetEditStyle(Int64Prv_CustomerID, Text_Info.SetTextBox.Text)
			End If

		Catch ex As Exception
		End Try

	End Sub

#End Region '"イベント関連処理"

End Class
