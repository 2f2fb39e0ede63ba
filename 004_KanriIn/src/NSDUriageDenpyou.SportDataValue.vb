' Builds the print values for sales slips in a sports layout and sets up a turnaround layout, both
' as nested classes inside NSDUriageDenpyou. The sports class takes a print item index through
' NSD_DATA_VALUE_INFO to GetDataValue. GetDataValue returns one string for header and footer
' items, or fills one string per detail row in the shared print info object. Init_DenpyouStyleNo
' should run before Init_Item, because Init_Item picks the layout number from the stored style
' number. Init_Item sizes the layout's entry array to the index enum, and GetDataValue later reads
' per-item date settings from that array. The turnaround class builds its own item info and slip
' objects in its constructor and exposes folder and group settings through properties.
Option Explicit On

Imports System.Drawing
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class NSDUriageDenpyou
	Implements System.ICloneable

	Partial Public Class NSDUriage_Sport
		Implements System.IDisposable


#Region "Const..."
		''' <summary>
		''' 振分け展開はスタイル無し
		''' </summary>
		Public Enum NSD_DenpyouStyleNo As Integer
			''' <summary>
			''' Init_Item maps D_Sports1 to layout number 601 and D_Sports2 to layout number 602.
			''' </summary>
			D_Sports1 = 0
			D_Sports2 = 1
		End Enum
		''' <summary>
		''' 印刷項目インデックス
		''' </summary>
		Public Enum NSD_UriageDenpyou_Data_PrintState_Index As Integer
			''' <summary>
			''' These indices address both the case in GetDataValue and the slot in the layout's
			''' EntryItems array. The HeaderInfo, MeisaiInfo, FooterInfo and OtherInfo markers
			''' produce no value and set no flag.
			''' </summary>
			HeaderInfo = 0
			Header_TokuisakiNo = 1
			Header_TokuisakiName = 2
			Header_Field_A_Titol = 3
			Header_Field_A = 4
			Header_TorihikisakiCode = 5
			Header_TorihikisakiName = 6
			Header_YMD = 7
			Header_DenpyouNo = 8
			MeisaiInfo = 9
			Meisai_GoodsNo = 10
			Meisai_GoodsName = 11
			Meisai_Hinban = 12
			Meisai_Size1 = 13
			Meisai_Kikaku = 14
			Meisai_Suu1 = 15
			Meisai_Size2 = 16
			Meisai_Suu2 = 17
			Meisai_Size3 = 18
			Meisai_Suu3 = 19
			Meisai_Size4 = 20
			Meisai_Suu4 = 21
			Meisai_TotalSuu = 22
			Meisai_Unit = 23
			Meisai_Space = 24
			Meisai_NonyuTanka = 25
			Meisai_Kin = 26
			Meisai_MeisaiBikou = 27
			FooterInfo = 28
			Footer_OkuriaskiBikou = 29
			Footer_UnsouHouhou = 30
			Footer_Field_D = 31
			Footer_Syogakari = 32
			Footer_Kosuu = 33
			Footer_Untin = 34
			Footer_UntinKbn = 35
			Footer_TotalGoodsKin = 36
			Footer_Tax = 37
			Footer_TotalKin = 38
			OtherInfo = 39
			Other_JisyaDenpyouNo = 40
			Other_SeikyuDay = 41
			''' <summary>
			''' StartIndex and MaxIndex share values with HeaderInfo (0) and Other_SeikyuDay (41),
			''' so a selection on 41 reaches the Other_SeikyuDay case. Init_Item uses MaxIndex as
			''' the upper bound, which gives 42 entry slots.
			''' </summary>
			StartIndex = 0
			MaxIndex = 41
		End Enum
		'**********************************************************
#End Region

#Region "プロパティ..."
		''' <summary>
		''' Init_DenpyouStyleNo sets this field and Init_Item reads it. Its default of 0 equals
		''' D_Sports1, so layout 601 is chosen if no style was stored.
		''' </summary>
		Private IntCls_StyleNo As Integer
#End Region

#Region "デフォルト..."
		''' <summary>
		''' Per-call request and result record for GetDataValue, passed ByRef. The caller sets the
		''' item index and source data, and reads Bln_Exit and Bln_NotDataSet back after the call.
		''' </summary>
		Private Class NSD_DATA_VALUE_INFO
			''' <summary>
			''' Becomes True only when the item index matches none of the enum cases.
			''' </summary>
			Friend Bln_Exit As Boolean = False
			''' <summary>
			''' Becomes True for every detail column. Those values go row by row into
			''' Cls_PrintInfo.StrCls_Data, and the return value stays Nothing.
			''' </summary>
			Friend Bln_NotDataSet As Boolean = False
			Friend Int_ItemIndex As NSD_UriageDenpyou_Data_PrintState_Index = NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo
			Friend Cls_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info
			Friend Cls_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info
			Friend Cls_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo
			Friend Bln_SampleDataSet As Boolean
			Friend Bln_Preview As Boolean
			Friend Int_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE
			Friend Int_MyIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO
			Friend Cls_CalcInfo As NSDSystemTable.NSDCalcPrintInfo
			''' <summary>
			''' Starts as Nothing but must be set before any call. GetMeisaiGyouMaxIndex receives it
			''' for every item, and the detail and total cases write into it.
			''' </summary>
			Friend Cls_PrintInfo As NSDUriageDenpyou.NSDOneItemPrintInfo = Nothing
			''' <summary>
			''' Needed only by the two date items. If it is Nothing, the exception is swallowed and
			''' the date prints as Nothing.
			''' </summary>
			Friend OneDate As NSDDate = Nothing
		End Class
#End Region

#Region "項目行ののValue値を取得..."
		''' <summary>
		''' Chooses the source for one print item by index. Header, footer and other items return a
		''' single string. Detail items fill every row in the print info and return Nothing. Any
		''' exception is caught and swallowed, so the caller gets whatever value was assigned before
		''' the failure.
		''' </summary>
		Private Function GetDataValue(ByRef ClsRef_ValueInfo As NSD_DATA_VALUE_INFO) As String
			Dim StrVal_DataValue As String = Nothing
			Try
				Dim Int_MeisaiGyouMaxIndex As Integer
				Dim Day_Date As Date
				With ClsRef_ValueInfo
					' Clears both flags first, so a reused info object never keeps the flags from
					' the previous item.
					.Bln_Exit = False
					.Bln_NotDataSet = False
					' Worked out once per call, even for header items that do not use it. A result
					' of -1 makes every detail loop below run zero times.
					Int_MeisaiGyouMaxIndex = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)
					Select Case .Int_ItemIndex
							'========================================================================================================================
						Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo
							'ヘッダー情報表記
							'========================================================================================================================
						Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
							'得意先NO.
							StrVal_DataValue = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
						Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
							'得意先名
							StrVal_DataValue = .Cls_HeaderData.Str_TokuisakiName
							'========================================================================================================================
						Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Field_A_Titol
							'フィールドＡタイトル
							StrVal_DataValue = .Cls_HeaderData.Str_Title_Field_A
						Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Field_A
							'フィールドＡ値
							StrVal_DataValue = .Cls_HeaderData.Str_Contens_Field_A
							'========================================================================================================================
						Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
							'取引先コード
							StrVal_DataValue = .Cls_HeaderData.Str_TorihikisakiCode
						' The name comes from the slip header, from the own-company entry selected
						' by Int_MyIndex, or from one with the other as fallback, depending on the
						' CSV name style. For example, with STYLE_KanriTbl and an empty company
						' name, the header's Str_TorihikisakiName is used.
						Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
							'取引先名
							Select Case .Int_CustomerNameStyle
								' With an unknown CSV style, the header name is the starting value
								' and the company entry's MyPrintStyle decides whether to keep it,
								' blank it, replace it or fill it only when empty.
								Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
									StrVal_DataValue = .Cls_HeaderData.Str_TorihikisakiName
									With Mdl_Common.ClsPub_Table.MyCompanyInfo
										Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
											Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint
												StrVal_DataValue = Nothing
											Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint
												StrVal_DataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
											' Keeps the header name already assigned above.
											Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoPrint
												'処理無し
											Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo
												If String.IsNullOrEmpty(StrVal_DataValue) = True Then
													StrVal_DataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
												End If
										End Select
									End With
								' Prefers the company name and falls back to the header name only
								' when the company name is null or empty.
								Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
									With Mdl_Common.ClsPub_Table.MyCompanyInfo
										StrVal_DataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
										If String.IsNullOrEmpty(StrVal_DataValue) = True Then
											StrVal_DataValue = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
										End If
									End With
								' The reverse order of STYLE_KanriTbl: header name first, company
								' name only when the header name is null or empty.
								Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
									StrVal_DataValue = .Cls_HeaderData.Str_TorihikisakiName
									If String.IsNullOrEmpty(StrVal_DataValue) = True Then
										With Mdl_Common.ClsPub_Table.MyCompanyInfo
											StrVal_DataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
										End With
									End If
							End Select
							' When this flag is False and no preview is shown, the fixed
							' three-line text replaces whatever name was chosen above, including
							' the Nothing set by Style_NoPrint.
							If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False Then
								'サンプルアプリ
								If .Bln_Preview = False Then
									StrVal_DataValue = "サンプル商事㈱" & vbCrLf & "東京都見本区見本町1-2-3" & vbCrLf & "電話 (000)000-0000"
								End If
							End If
							'========================================================================================================================
						Case NSD_UriageDenpyou_Data_PrintState_Index.Header_YMD
							'年月日をまとめて印刷する( yyyy/MM/dd )
							Day_Date = .Cls_HeaderData.Date_Day01
							' With sample data, the current date and time are printed instead of
							' the record's date.
							If .Bln_SampleDataSet = True Then Day_Date = Now
							' A custom format applies only when Bln_DayChange is True and the
							' format text is non-empty. A True flag with an empty format still
							' falls back to yyyy/MM/dd. This line indexes EntryItems by the item
							' index, so it relies on Init_Item having sized the array.
							If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
								StrVal_DataValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, Day_Date, True)
							Else
								StrVal_DataValue = .OneDate.GetDay_DateFormat("yyyy/MM/dd", Day_Date, True)
							End If
						Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
							'伝票番号
							StrVal_DataValue = .Cls_HeaderData.Str_AitesakiDenpyouNo
							'========================================================================================================================
						Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
							'明細行情報表記
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
							'商品Ｎo
							.Bln_NotDataSet = True
							' Writes rows 0 through the max index. For example, a max index of 4
							' writes five rows. Cls_MeisaiData and StrCls_Data must each hold at
							' least that many entries, or the exception ends the fill partway
							' through.
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								' Rows without a goods link number print the number as read.
								' Linked rows resolve their code through the goods common table.
								If String.IsNullOrEmpty(.Cls_MeisaiData(I).Str_Goods_LinkNo) = True Then
									.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Goods_ReadNo
								Else
									.Cls_PrintInfo.StrCls_Data(I) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(I).Str_Goods_LinkNo, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
								End If
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
							'商品名
							.Bln_NotDataSet = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_HinName
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hinban
							'品番
							.Bln_NotDataSet = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_HinBan
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Size1
							'サイズ１
							.Bln_NotDataSet = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Size1
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kikaku
							'規格
							.Bln_NotDataSet = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Kikaku
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu1
							'数量１
							.Bln_NotDataSet = True
							' Quantity, price and amount columns set BlnCls_CutKanma on the shared
							' print info. Nothing in this method sets it back to False, so it
							' stays True for later items unless the caller resets it.
							.Cls_PrintInfo.BlnCls_CutKanma = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Suu1
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Size2
							'サイズ２
							.Bln_NotDataSet = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Size2
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu2
							'数量２
							.Bln_NotDataSet = True
							.Cls_PrintInfo.BlnCls_CutKanma = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Suu2
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Size3
							'サイズ３
							.Bln_NotDataSet = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Size3
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu3
							'数量３
							.Bln_NotDataSet = True
							.Cls_PrintInfo.BlnCls_CutKanma = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Suu3
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Size4
							'サイズ４
							.Bln_NotDataSet = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Size4
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu4
							'数量４
							.Bln_NotDataSet = True
							.Cls_PrintInfo.BlnCls_CutKanma = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Suu4
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TotalSuu
							'総数
							.Bln_NotDataSet = True
							.Cls_PrintInfo.BlnCls_CutKanma = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_TotalSuu
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Unit
							'単位
							.Bln_NotDataSet = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Unit
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Space
							'打ち方
							.Bln_NotDataSet = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Space
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_NonyuTanka
							'納入単価
							.Bln_NotDataSet = True
							.Cls_PrintInfo.BlnCls_CutKanma = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Tanka
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kin
							'金額
							.Bln_NotDataSet = True
							.Cls_PrintInfo.BlnCls_CutKanma = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Kin
							Next
						Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
							'備考
							.Bln_NotDataSet = True
							For I As Integer = 0 To Int_MeisaiGyouMaxIndex
								.Cls_PrintInfo.StrCls_Data(I) = .Cls_MeisaiData(I).Str_Bikou
							Next
							'========================================================================================================================
						Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo
							'フッター情報表記
						Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_OkuriaskiBikou
							'送り先備考
							StrVal_DataValue = .Cls_HeaderData.Str_OkuriBikou
						Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_UnsouHouhou
							'運送方法
							StrVal_DataValue = .Cls_HeaderData.Str_UnsouHouhou
						Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_D
							'フィールドＤ値
							StrVal_DataValue = .Cls_HeaderData.Str_Field_d
							'========================================================================================================================
						Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Syogakari
							'諸掛
							StrVal_DataValue = .Cls_HeaderData.Str_Syogakari
						Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Kosuu
							'個数
							StrVal_DataValue = .Cls_HeaderData.Str_TotalSuu
						Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Untin
							'運賃
							StrVal_DataValue = .Cls_HeaderData.Str_Untin
						Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_UntinKbn
							'運賃区分
							StrVal_DataValue = .Cls_HeaderData.Str_UntinKbn
							'========================================================================================================================
						Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalGoodsKin
							'商品計（消費税金額以外）
							.Cls_PrintInfo.BlnCls_CutKanma = True
							' The three footer money totals also set BlnCls_CutKanma, like the
							' numeric detail columns.
							StrVal_DataValue = .Cls_HeaderData.Str_TotalKin
						Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tax
							'消費税
							.Cls_PrintInfo.BlnCls_CutKanma = True
							StrVal_DataValue = .Cls_HeaderData.Str_TotalTax
						Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalKin
							'合計
							.Cls_PrintInfo.BlnCls_CutKanma = True
							StrVal_DataValue = .Cls_HeaderData.Str_Total
							'========================================================================================================================
						Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo
							'自弊情報
						Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
							'自社伝票No
							StrVal_DataValue = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)
						Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
							'請求日
							Day_Date = .Cls_HeaderData.Date_SeikyuDay
							' Uses the same sample-date and format rules as Header_YMD, but reads
							' the billing date.
							If .Bln_SampleDataSet = True Then Day_Date = Now
							If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True AndAlso String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
								StrVal_DataValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, Day_Date, True)
							Else
								StrVal_DataValue = .OneDate.GetDay_DateFormat("yyyy/MM/dd", Day_Date, True)
							End If
							'========================================================================================================================
						Case Else
							' Reached only by indices outside the enum's members, for example 42
							' or -1.
							.Bln_Exit = True
					End Select
				End With
			Catch ex As Exception
			Finally
			End Try
			' Nothing is returned for marker items, detail items and unknown indices.
			Return StrVal_DataValue
		End Function
#End Region

#Region "初期設定..."
		''' <summary>
		''' 項目情報をセット
		''' </summary>
		''' <param name="ClsRef_PPI">項目情報</param>
		Public Sub Init_Item(ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, ByVal IntVal_DenpyouStyle As Integer)
			' Prepares the layout for this slip style: it creates the layout if needed, picks the
			' layout number, stores the slip style, then fills each entry slot through Set_Item.
			' Errors are swallowed and leave the layout partly set up.
			Try
				' ClsRef_PPI is ByRef, so a layout created here goes back to the caller.
				If ClsRef_PPI Is Nothing Then
					ClsRef_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
				End If
				' Style numbers other than 0 and 1 leave Int_LayoutNo as it was.
				Select Case IntCls_StyleNo
					Case NSD_DenpyouStyleNo.D_Sports1
						ClsRef_PPI.Int_LayoutNo = 601
					Case NSD_DenpyouStyleNo.D_Sports2
						ClsRef_PPI.Int_LayoutNo = 602
				End Select
				' The slip style passed in is stored apart from IntCls_StyleNo, which only chooses
				' the layout number.
				Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle
				'==================================================================================
				ReDim ClsRef_PPI.EntryItems(NSD_UriageDenpyou_Data_PrintState_Index.MaxIndex)
				For I As Integer = 0 To ClsRef_PPI.EntryItems.Length - 1
					' Stops at the first slot Set_Item rejects. Slots after it keep their ReDim
					' defaults.
					If Set_Item(I, ClsRef_PPI.EntryItems(I)) = False Then
						Exit Sub
					End If
				Next
				'==================================================================================
			Catch ex As Exception
			End Try
		End Sub
		''' <summary>
		''' 伝票様式別の初期設定
		''' </summary>
		''' <param name="IntVal_StyleNo">伝票様式ナンバー</param>
		''' <returns>True=出力情報有り, False=情報無し</returns>
		Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
			' The result is True in every path, including when folder creation throws.
			Dim BlnVal_Return As Boolean = True
			Try
				' The style number is stored before the guard, so each call updates it even when
				' the folder was set up earlier.
				IntCls_StyleNo = IntVal_StyleNo
				' The folder suffix is appended only once per item info. A second call with
				' another style number changes IntCls_StyleNo, but the folder keeps the first
				' number.
				If Cls_Item.BlnCls_InitDenpyouStyleNo = False Then
					With Cls_Item.Cls_PrinterInfo
						' For example, with style number 2 the folder becomes the old path plus
						' the separator, StrPub_DenpyouStyleFolderName and "2".
						.InformationFolder &= System.IO.Path.DirectorySeparatorChar & Mdl_Common.StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString
						Using CheckFile As New NSDFile
							' Creates the style folder on disk. The NSDFile helper is disposed as
							' soon as the call returns.
							CheckFile.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
						End Using
						Cls_Item.BlnCls_InitDenpyouStyleNo = True
					End With
				End If
			Catch ex As Exception
			End Try
			Return BlnVal_Return
		End Function
#End Region

#Region "プロパティ..."
		''' <summary>
		''' グループナンバーをセット
		''' </summary>
		''' <param name="StrVal_CustomerLinkNo">取引先コードリンクＮo</param>
		''' <returns>対象グループが出力対象の場合はTrue,それ以外はFalse</returns>
		''' <remarks>この関数を使用する場合は、必ず伝票様式の初期設定を行ってください。</remarks>
		Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
			Dim BlnVal_Result As Boolean = False
			Try
				' Asks the shared item info whether the customer's group prints in the sports
				' style. Any exception gives False.
				BlnVal_Result = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_SportsInfo)
			Catch ex As Exception
			End Try
			Return BlnVal_Result
		End Function
		''' <summary>
		''' 対象のグループ（取引先）情報をセット
		''' </summary>
		''' <param name="ClsVal_GroupInfo">使用するグループ（取引先）情報</param>
		Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)
			Try
				' Keeps the reference passed in; nothing is copied here.
				Cls_Item.GroupItemInfo = ClsVal_GroupInfo
			Catch ex As Exception
			End Try
		End Sub
#End Region

#Region "サンプルデータの取得..."
		''' <summary>
		''' サンプルデータの取得
		''' </summary>
		''' <param name="IntVal_HeaderStyle">見出し区分　0=ヘッダー 1=フッター 2=明細</param>
		''' <param name="IntVal_HeaderStyleCtrlIndex">見出しスタイル区分にヘッダーまたはフッター情報があった場合、その番地コントロール番号</param>
		''' <returns>サンプルデータ文字配列</returns>
		Public Function GetSampleData(ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_HeaderStyleCtrlIndex As Integer) As String
			Dim StrVal_SampleData As String = Nothing
			Try
				Select Case IntVal_HeaderStyle
					Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
					Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
					Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
				End Select
			Catch ex As Exception
			Finally
			End Try
			Return StrVal_SampleData
		End Function
#End Region

	End Class

	Partial Public Class NSDUriage_Turnaround
		Implements System.IDisposable


#Region "Const..."
		''' <summary>
		''' Passed to the item info constructor together with the turnaround style and header kind.
		''' </summary>
		Private Const StrCstCls_MyName As String = "Turnaround"
		'***********************************************************************************************************
#End Region

#Region "プロパティ..."
		Private Cls_Item As NSDUriageDenpyou.NSDUriageItemInfo = Nothing
		Private Cls_UriageDenpyou As NSDUriageDenpyou = Nothing
		Private IntCls_StyleNo As Integer = 0
#End Region

#Region "初期設定..."
		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			Try

				' Creates the item info and a separate slip instance. If either constructor
				' throws, the error is swallowed and the field stays Nothing.
				Cls_Item = New NSDUriageDenpyou.NSDUriageItemInfo(NSDUriageDenpyou.NSDUriage_D_Style.Style_D_Turnaround, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround, StrCstCls_MyName)
				Cls_UriageDenpyou = New NSDUriageDenpyou
			Catch ex As Exception
			End Try
		End Sub
		''' <summary>
		''' オブジェクト破棄
		''' </summary>
		Public Overridable Sub Dispose() Implements IDisposable.Dispose
			' Disposes the item info and clears both references. Calling it again does nothing,
			' because both fields are checked against Nothing first.
			Try
				If Cls_Item Is Nothing = False Then
					Cls_Item.Dispose()
					Cls_Item = Nothing
				End If
				If Cls_UriageDenpyou Is Nothing = False Then
					' The slip instance is only released, not disposed.
					Cls_UriageDenpyou = Nothing
				End If
			Catch ex As Exception
			Finally
			End Try
		End Sub
#End Region

#Region "プロパティ..."
		''' <summary>
		''' グループナンバーをセット
		''' </summary>
		''' <value>グループナンバー</value>
		''' <returns>設定されたグループナンバー</returns>
		Public Property GroupNo() As Integer
			Get
				' The properties have no Try blocks. After Dispose, Cls_Item is Nothing, so any
				' property access raises an exception to the caller.
				Return Cls_Item.IntCls_GroupNo
			End Get
			Set(value As Integer)
				Cls_Item.IntCls_GroupNo = value
				' Setting the number also looks up that group's item in the shared customer group
				' table, so the value must be valid for that lookup.
				Cls_Item.Cls_GroupItem = Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.Cls_Item(value)
			End Set
		End Property
		''' <summary>
		''' 対象のプリンター情報フォルダーを指定（更新）
		''' </summary>
		''' <value>総括情報をセーブするフォルダー名</value>
		''' <returns>指定されたフォルダー名</returns>
		Public Property PrinterInformationFolder() As String
			Get
				' Reads and writes the item info's printer folder directly, without the
				' style-number suffix logic.
				Return Cls_Item.Cls_PrinterInfo.InformationFolder
			End Get
			Set(value As String)
				Cls_Item.Cls_PrinterInfo.InformationFolder = value
			End Set
		End Property
		''' <summary>
		''' 伝票取得用構造情報フォルダーを指定（更新）
		''' </summary>
		''' <value>伝票読み込み構造情報フォルダー名</value>
		Public Property DenpyoReadStructureInformationFolder() As String
			Get
				' Passes straight through to the read-structure info's standard folder.
				Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
			End Get
			Set(value As String)
				Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
			End Set
		End Property
		''' <summary>
		''' 印刷状況（ページ）可変数
		''' </summary>
		''' <returns>項目数実数-1(0から始まるため、可変インデックスとして取得)</returns>
		Public ReadOnly Property PrintStateMaxIndex() As Integer
			Get
				' A fixed maximum index of 59, which means 60 print state entries counted from 0.
				Return 59
			End Get
		End Property
#End Region

	End Class
End Class
