' Maps each table number to the definitions used to write, create and search that table's records.
' Init_WriteTableInfo fills the shared array ClsPub_WriteTableItemListInfo, which holds entries
' only after it has run. For each table it wraps the write item list and registers every item's
' field name with ClsPub_SystemTableWrite. GetNewTableData and GetSearchInfoNameItem are separate
' lookups keyed by table number, and for the sales slip tables also by a data-style number from 0
' to 9. All three methods catch every exception, so callers see a failure only as a True result or
' a Nothing return.
Option Strict Off
Option Explicit On


Partial Public Class NSDSystemTable
		Implements IDisposable



    ''' <summary>
    ''' 書込域初期処理
    ''' </summary>
    ''' <returns>True:初期処理中にエラーがあった</returns>
    ''' <remarks></remarks>
    Public Function Init_WriteTableInfo() As Boolean
		' A True result means failure. One Try block wraps the whole loop, so an exception in one
		' table stops every later table from being set up, while the slots already filled keep
		' their entries.
		Dim ErrReco As Boolean = False
		Try
			' ReDim without Preserve discards any earlier entries and leaves 39 empty slots,
			' numbered 0 to 38. The loop below visits each one, so calling this method again
			' rebuilds the whole array from scratch.
			ReDim ClsPub_WriteTableItemListInfo(38)
			'取得対象テーブルの書込情報が対象の場合はテーブルクラスへ取得対象項目を設定
			For w_i As Integer = 0 To ClsPub_WriteTableItemListInfo.Length - 1
				' The loop index is compared directly with TableNo values, so slot i belongs to
				' the table whose enum value is i. Resetting to Nothing on each pass means an
				' index that matches no case leaves its slot empty. Tbl_UriageMeisai has no case
				' here, unlike in the two lookup methods below.
				Dim w_TblItem As NSDWrite_ItemNames = Nothing
				Select Case w_i
					Case TableNo.Tbl_CustomerCommonInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteCustomerCommonInfoName.Items
					Case TableNo.Tbl_CustomerHyakaten1Info
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteCustomerHyakaten1InfoName.Items
					Case TableNo.Tbl_CustomerHyakaten02Info
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteCustomerHyakaten02InfoName.Items
					Case TableNo.Tbl_CustomerKaguInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteCustomerKaguInfoName.Items
					Case TableNo.Tbl_CustomerKashiInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteCustomerKashiInfoName.Items
					Case TableNo.Tbl_CustomerGyousaiInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteCustomerGyousaiInfoName.Items
					Case TableNo.Tbl_CustomerTypeCInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteCustomerTypeCInfoName.Items
					Case TableNo.Tbl_CustomerTypeEInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteCustomerTypeEInfoName.Items
					Case TableNo.Tbl_CustomerSportsInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteCustomerSportInfoName.Items
					Case TableNo.Tbl_CustomerTurnaroundInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteCustomerTurnaroundInfoName.Items
					Case TableNo.Tbl_CustomerOtodokeListInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteCustomerOtodokeListInfoInfoName.Items
					Case TableNo.Tbl_GoodsCommonInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsCommonInfoInfoName.Items
					Case TableNo.Tbl_GoodsHyakaten1Info
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsHyakaten1InfoInfoName.Items
					Case TableNo.Tbl_GoodsHyakaten02Info
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsHyakaten02InfoInfoName.Items
					Case TableNo.Tbl_GoodsKaguInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsKaguInfoInfoName.Items
					Case TableNo.Tbl_GoodsKashiInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsKashiInfoInfoName.Items
					Case TableNo.Tbl_GoodsGyousaiInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsGyousaiInfoInfoName.Items
					Case TableNo.Tbl_GoodsTypeCInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsTypeCInfoInfoName.Items
					Case TableNo.Tbl_GoodsTypeEInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsTypeEInfoInfoName.Items
					Case TableNo.Tbl_GoodsSportsInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsSportsInfoInfoName.Items
					Case TableNo.Tbl_GoodsTurnaroundInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsTurnaroundInfoInfoName.Items
					Case TableNo.Tbl_GoodsGaldenexInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsGaldenexInfoInfoName.Items
					Case TableNo.Tbl_GoodsSagawaInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsSagawaInfoInfoName.Items
					Case TableNo.Tbl_GoodsSeinouInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsSeinouInfoInfoName.Items
					Case TableNo.Tbl_GoodsYubinInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteGoodsYubinInfoInfoName.Items
					Case TableNo.Tbl_OtodokeInfo
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteOtodokeInfoName.Items
					Case TableNo.Tbl_Tantousya
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteTantousyaInfoName.Items
					Case TableNo.Tbl_Bikou
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteBikouInfoName.Items
					Case TableNo.Tbl_NyuukinStyle
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteNyuukinStyleInfoName.Items
					Case TableNo.Tbl_NyukinDenpyou
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteNyuukinDenpyouInfoName.Items
					Case TableNo.Tbl_NyukinMeisai
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteNyuukinMeisaiInfoName.Items
					Case TableNo.Tbl_Saiken
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteSaikenInfoName.Items
					Case TableNo.Tbl_Tanka
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteTankaInfoName.Items
					Case TableNo.Tbl_Bunrui
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteBunruiInfoName.Items
					Case TableNo.Tbl_ZipCode
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteZipCodeInfoName.Items
						'20080219 納品書のヘッダー部は共通ヘッダーを利用するため、桁数取得は共通で行う windows7対応-s
					Case TableNo.Tbl_UriageDenpyou
						w_TblItem = New NSDWrite_ItemNames
						w_TblItem.Items = WriteUriageCommonHeaderInfoName.Items
						'20080219 納品書のヘッダー部は共通ヘッダーを利用するため、桁数取得は共通で行う windows7対応-e
				End Select
				' Only tables that matched a case reach the field-name registration and get
				' stored.
				If w_TblItem IsNot Nothing Then
					'納品書項目設定
					ClsPub_SystemTableWrite.UsedHeaderCount = IntPub_UsedHeaderCount
					ClsPub_SystemTableWrite.OneHeaderKind = IntPub_OneHeaderKind
					For w_j As Integer = 0 To w_TblItem.Items.Length - 1
						' Each item is registered with the table's slot index w_i plus the item's
						' own IndexNo, FieldInfo and DataStyle. An empty Items array skips this
						' loop but the entry is still stored. A Nothing Items array throws on
						' Length, which ends initialization with a True result.
						ClsPub_SystemTableWrite.GetTableFieldName(w_i, w_TblItem.Items(w_j).IndexNo, w_TblItem.Items(w_j).FieldInfo, w_TblItem.Items(w_j).DataStyle)
					Next
					' The entry is stored only after every item of the table has been registered,
					' so a filled slot means all of its field names were passed to
					' GetTableFieldName.
					ClsPub_WriteTableItemListInfo(w_i) = w_TblItem
				End If
			Next
		Catch ex As System.Exception
			' The exception itself is dropped, so the caller learns that initialization failed but
			' not which table caused it.
			ErrReco = True
		End Try
		' ErrReco starts as False and becomes True when an exception is caught.
		Return ErrReco
	End Function
	''' <summary>
	''' Factory that returns a new, empty record object for the given table. It is typed as Object,
	''' so the caller must cast it or use late binding, which Option Strict Off permits. Most tables
	''' ignore IntVal_DataStyle; only the two sales tables use it to pick a variant. A table number
	''' without a case, or a style outside the handled range, returns Nothing.
	''' </summary>
	Public Function GetNewTableData(
	   ByVal IntVal_TableNo As TableNo,
	   ByVal IntVal_DataStyle As Integer
   ) As Object

		Dim wReturn As Object = Nothing
		Try
			Select Case IntVal_TableNo
				Case TableNo.Tbl_CustomerCommonInfo
					wReturn = New NSDTbl_CustomerCommonInfo()
				Case TableNo.Tbl_CustomerHyakaten1Info
					wReturn = New NSDTbl_CustomerHyakaten1Info()
				Case TableNo.Tbl_CustomerHyakaten02Info
					wReturn = New NSDTbl_CustomerHyakaten02Info()
				Case TableNo.Tbl_CustomerKaguInfo
					wReturn = New NSDTbl_CustomerKaguInfo()
				Case TableNo.Tbl_CustomerKashiInfo
					wReturn = New NSDTbl_CustomerKashiInfo()
				Case TableNo.Tbl_CustomerGyousaiInfo
					wReturn = New NSDTbl_CustomerGyousaiInfo()
				Case TableNo.Tbl_CustomerTypeCInfo
					wReturn = New NSDTbl_CustomerTypeCInfo()
				Case TableNo.Tbl_CustomerTypeEInfo
					wReturn = New NSDTbl_CustomerTypeEInfo()
				Case TableNo.Tbl_CustomerSportsInfo
					wReturn = New NSDTbl_CustomerSportsInfo()
				Case TableNo.Tbl_CustomerTurnaroundInfo
					wReturn = New NSDTbl_CustomerTurnaroundInfo()
				Case TableNo.Tbl_CustomerOtodokeListInfo
					wReturn = New NSDTbl_CustomerOtodokeListInfo()
				Case TableNo.Tbl_GoodsCommonInfo
					wReturn = New NSDTbl_GoodsCommonInfo()
				Case TableNo.Tbl_GoodsHyakaten1Info
					wReturn = New NSDTbl_GoodsHyakaten1Info()
				Case TableNo.Tbl_GoodsHyakaten02Info
					wReturn = New NSDTbl_GoodsHyakaten02Info()
				Case TableNo.Tbl_GoodsKaguInfo
					wReturn = New NSDTbl_GoodsKaguInfo()
				Case TableNo.Tbl_GoodsKashiInfo
					wReturn = New NSDTbl_GoodsKashiInfo()
				Case TableNo.Tbl_GoodsGyousaiInfo
					wReturn = New NSDTbl_GoodsGyousaiInfo()
				Case TableNo.Tbl_GoodsTypeCInfo
					wReturn = New NSDTbl_GoodsTypeCInfo()
				Case TableNo.Tbl_GoodsTypeEInfo
					wReturn = New NSDTbl_GoodsTypeEInfo()
				Case TableNo.Tbl_GoodsSportsInfo
					wReturn = New NSDTbl_GoodsSportsInfo()
				Case TableNo.Tbl_GoodsTurnaroundInfo
					wReturn = New NSDTbl_GoodsTurnaroundInfo()
				' Visual Basic identifiers ignore case, so this is the same enum member written
				' Tbl_GoodsGaldenexInfo in Init_WriteTableInfo.
				Case TableNo.Tbl_GoodsGALDENEXInfo
					wReturn = New NSDTbl_GoodsGaldenexInfo()
				Case TableNo.Tbl_GoodsSagawaInfo
					wReturn = New NSDTbl_GoodsSagawaInfo()
				Case TableNo.Tbl_GoodsSeinouInfo
					wReturn = New NSDTbl_GoodsSeinouInfo()
				Case TableNo.Tbl_GoodsYubinInfo
					wReturn = New NSDTbl_GoodsYubinInfo()
				Case TableNo.Tbl_OtodokeInfo
					wReturn = New NSDTbl_OtodokeInfo()
				Case TableNo.Tbl_Tantousya
					wReturn = New NSDTbl_Tantousya()
				Case TableNo.Tbl_Bikou
					wReturn = New NSDTbl_Bikou()
				Case TableNo.Tbl_NyuukinStyle
					wReturn = New CYRIBEXTbl_NyuukinStyle()
				Case TableNo.Tbl_NyukinDenpyou
					wReturn = New NSDTbl_NyuukinDenpyou()
				Case TableNo.Tbl_NyukinMeisai
					wReturn = New NSDTbl_NyuukinMeisai()
				Case TableNo.Tbl_Saiken
					wReturn = New CYRIBEXTbl_Saiken()
				Case TableNo.Tbl_Tanka
					wReturn = New NSDTbl_Tanka()
				Case TableNo.Tbl_Bunrui
					wReturn = New NSDTbl_Bunrui()
				Case TableNo.Tbl_ZipCode
					wReturn = New NSDTbl_ZipCode()
				Case TableNo.Tbl_UriageDenpyou
					' Header classes exist only for styles 1 to 9, and style 0 yields Nothing just
					' like an unknown style. For example, (Tbl_UriageDenpyou, 0) gives Nothing
					' while (Tbl_UriageMeisai, 0) gives the common detail class.
					Select Case IntVal_DataStyle
						Case 0
							wReturn = Nothing
						Case 1
							wReturn = New NSDTbl_Uriage_Header_Hyakaten01_Info()
						Case 2
							wReturn = New NSDTbl_Uriage_Header_Hyakaten02_Info()
						Case 3
							wReturn = New NSDTbl_Uriage_Header_Kagu_Info()
						Case 4
							wReturn = New NSDTbl_Uriage_Header_Kashi_Info()
						Case 5
							wReturn = New NSDTbl_Uriage_Header_Gyousai_Info()
						Case 6
							wReturn = New NSDTbl_Uriage_Header_TypeC_Info()
						Case 7
							wReturn = New NSDTbl_Uriage_Header_TypeE_Info()
						Case 8
							wReturn = New NSDTbl_Uriage_Header_Sports_Info()
						Case 9
							wReturn = New NSDTbl_Uriage_Header_Turnaround_Info()
					End Select
				Case TableNo.Tbl_UriageMeisai
					' Style 0 maps to the common detail class and styles 1 to 9 to the
					' type-specific ones. For example, style 3 gives
					' NSDTbl_Uriage_Meisai_Kagu_Info and style 10 gives Nothing.
					Select Case IntVal_DataStyle
						Case 0
							wReturn = New NSDTbl_Uriage_Meisai_Common_Info()
						Case 1
							wReturn = New NSDTbl_Uriage_Meisai_Hyakaten01_Info()
						Case 2
							wReturn = New NSDTbl_Uriage_Meisai_Hyakaten02_Info()
						Case 3
							wReturn = New NSDTbl_Uriage_Meisai_Kagu_Info()
						Case 4
							wReturn = New NSDTbl_Uriage_Meisai_Kashi_Info()
						Case 5
							wReturn = New NSDTbl_Uriage_Meisai_Gyousai_Info()
						Case 6
							wReturn = New NSDTbl_Uriage_Meisai_TypeC_Info()
						Case 7
							wReturn = New NSDTbl_Uriage_Meisai_TypeE_Info()
						Case 8
							wReturn = New NSDTbl_Uriage_Meisai_Sports_Info()
						Case 9
							wReturn = New NSDTbl_Uriage_Meisai_Turnaround_Info()
					End Select
			End Select
		Catch ex As System.Exception
		End Try
		' If a constructor throws, its assignment never completes and wReturn is still Nothing
		' here.
		Return wReturn
	End Function
	''' <summary>
	''' Returns the search-item definition array for a table, taken straight from the Item member of
	''' the matching Search*Name holder; no new array is built here. IntVal_DataStyle matters only
	''' for Tbl_UriageMeisai, and unmatched tables or styles give Nothing.
	''' </summary>
	Public Function GetSearchInfoNameItem(
	   ByVal IntVal_TableNo As TableNo,
	   ByVal IntVal_DataStyle As Integer
   ) As NSDSearch_ItemName()

		Dim wReturn() As NSDSearch_ItemName = Nothing
		Try
			Select Case IntVal_TableNo
				Case TableNo.Tbl_CustomerCommonInfo
					wReturn = SearchCustomerCommonInfoName.Item
				Case TableNo.Tbl_CustomerHyakaten1Info
					wReturn = SearchCustomerHyakaten1InfoName.Item
				Case TableNo.Tbl_CustomerHyakaten02Info
					wReturn = SearchCustomerHyakaten02InfoName.Item
				Case TableNo.Tbl_CustomerKaguInfo
					wReturn = SearchCustomerKaguInfoName.Item
				Case TableNo.Tbl_CustomerKashiInfo
					wReturn = SearchCustomerKashiInfoName.Item
				Case TableNo.Tbl_CustomerGyousaiInfo
					wReturn = SearchCustomerGyousaiInfoName.Item
				Case TableNo.Tbl_CustomerTypeCInfo
					wReturn = SearchCustomerTypeCInfoName.Item
				Case TableNo.Tbl_CustomerTypeEInfo
					wReturn = SearchCustomerTypeEInfoName.Item
				Case TableNo.Tbl_CustomerSportsInfo
					wReturn = SearchCustomerSportInfoName.Item
				Case TableNo.Tbl_CustomerTurnaroundInfo
					wReturn = SearchCustomerTurnaroundInfoName.Item
				Case TableNo.Tbl_CustomerOtodokeListInfo
					wReturn = SearchCustomerOtodokeListInfoName.Item
				Case TableNo.Tbl_GoodsCommonInfo
					wReturn = SearchGoodsCommonInfoName.Item
				Case TableNo.Tbl_GoodsHyakaten1Info
					wReturn = SearchGoodsHyakaten1InfoName.Item
				Case TableNo.Tbl_GoodsHyakaten02Info
					wReturn = SearchGoodsHyakaten02InfoName.Item
				Case TableNo.Tbl_GoodsKaguInfo
					wReturn = SearchGoodsKaguInfoName.Item
				Case TableNo.Tbl_GoodsKashiInfo
					wReturn = SearchGoodsKashiInfoName.Item
				Case TableNo.Tbl_GoodsGyousaiInfo
					wReturn = SearchGoodsGyousaiInfoName.Item
				Case TableNo.Tbl_GoodsTypeCInfo
					wReturn = SearchGoodsTypeCInfoName.Item
				Case TableNo.Tbl_GoodsTypeEInfo
					wReturn = SearchGoodsTypeEInfoName.Item
				Case TableNo.Tbl_GoodsSportsInfo
					wReturn = SearchGoodsSportsInfoName.Item
				Case TableNo.Tbl_GoodsTurnaroundInfo
					wReturn = SearchGoodsTurnaroundInfoName.Item
				Case TableNo.Tbl_GoodsGALDENEXInfo
					wReturn = SearchGoodsGaldenexInfoName.Item
				Case TableNo.Tbl_GoodsSagawaInfo
					wReturn = SearchGoodsSagawaInfoName.Item
				Case TableNo.Tbl_GoodsSeinouInfo
					wReturn = SearchGoodsSeinouInfoName.Item
				Case TableNo.Tbl_GoodsYubinInfo
					wReturn = SearchGoodsYubinInfoName.Item
				Case TableNo.Tbl_OtodokeInfo
					wReturn = SearchOtodokeInfoName.Item
				Case TableNo.Tbl_Tantousya
					wReturn = SearchTantousyaName.Item
				Case TableNo.Tbl_Bikou
					wReturn = SearchBikouName.Item
				Case TableNo.Tbl_NyuukinStyle
					wReturn = SearchNyuukinStyleInfoName.Item
				Case TableNo.Tbl_NyukinDenpyou
					wReturn = SearchNyuukinDenpyouInfoName.Item
				Case TableNo.Tbl_NyukinMeisai
					wReturn = SearchNyuukinMeisaiInfoName.Item
				Case TableNo.Tbl_Saiken
					wReturn = SearchSaikenInfoName.Item
				Case TableNo.Tbl_Tanka
					wReturn = SearchTankaNameInfo.Item
				Case TableNo.Tbl_Bunrui
					wReturn = SearchBunruiName.Item
				Case TableNo.Tbl_ZipCode
					wReturn = SearchZipCodeInfoName.Item
				Case TableNo.Tbl_UriageDenpyou
					' The sales header table returns the one common-header list for every data
					' style, including 0, unlike GetNewTableData. This matches the common write
					' list used for it in Init_WriteTableInfo.
					wReturn = SearchUriageCommonHeaderName.Item
				Case TableNo.Tbl_UriageMeisai
					' Uses the same 0 to 9 style numbering as GetNewTableData: 0 is the common
					' detail list, and a style outside that range leaves wReturn as Nothing.
					Select Case IntVal_DataStyle
						Case 0
							wReturn = SearchUriage_Meisai_Common_InfoName.Item
						Case 1
							wReturn = SearchUriage_Meisai_Hyakaten01_InfoName.Item
						Case 2
							wReturn = SearchUriage_Meisai_Hyakaten02_InfoName.Item
						Case 3
							wReturn = SearchUriage_Meisai_Kagu_InfoName.Item
						Case 4
							wReturn = SearchUriage_Meisai_Kashi_InfoName.Item
						Case 5
							wReturn = SearchUriage_Meisai_Gyousai_InfoName.Item
						Case 6
							wReturn = SearchUriage_Meisai_TypeC_InfoName.Item
						Case 7
							wReturn = SearchUriage_Meisai_TypeE_InfoName.Item
						Case 8
							wReturn = SearchUriage_Meisai_Sports_InfoName.Item
						Case 9
							wReturn = SearchUriage_Meisai_Turnaround_InfoName.Item
					End Select
			End Select
		Catch ex As System.Exception
		End Try
		' A Nothing result means either that no table or style matched or that reading a holder's
		' Item member threw; the caller cannot tell which.
		Return wReturn
	End Function
End Class
