' Builds fixed column tables for sales detail records in two layouts: an Out table and a Write
' table for the Hyakaten02 layout, and a Search table and an Out table for the Kagu layout. Each
' constructor walks an index through a Select Case, turns each case's Object array into one item
' object, and appends that item by growing the array with ReDim Preserve. The first index with no
' matching Case ends the loop, so case numbers must run from zero without gaps. The two Out tables
' also number their columns and attach a link lookup to the goods number column. Any exception is
' caught and discarded, leaving whatever items were appended before it.
Option Strict Off
Option Explicit On

Imports SyneLin


Partial Public Class NSDSystemTable
	Implements IDisposable
#Region "NSDSystemTable"
	Partial Public Class NSDOut_Uriage_Meisai_Hyakaten02_InfoInfo
		''' <summary>
		''' Fills Items with 25 output columns, indexes 0 to 24. Each Object array goes to the
		''' NSDOut_ItemName constructor by position, so every array keeps the same element order: a
		''' header string, a field name, two -1 values, an empty string, a run style, 0, two format
		''' strings and a Boolean.
		''' </summary>
		Public Sub New()
			Try
				Dim index As Integer = 0
				Dim colNo As Integer = 0
				' The loop has no bound of its own and runs until index reaches a value with no
				' Case. Inserting a column therefore means renumbering every later case, and a gap
				' in the numbering silently drops every column after it.
				Do While (True)
					Dim ItemDef() As Object = Nothing
					' The explicit Nothing initializer resets this on every pass, so only a case
					' that builds a ValueInfo attaches one; without it, the goods number lookup
					' would carry over to the following columns.
					Dim valueInfo As NSDOut_ItemName_ValueInfo = Nothing
					Select Case index
						Case 0
							ItemDef = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 1
							ItemDef = New Object() {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 2
							ItemDef = New Object() {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
							' Only the goods number column gets a ValueInfo. Its value is resolved
							' as link data, through one entry that points at the Str_No field of
							' the goods common table, in group 1.
							valueInfo = New NSDOut_ItemName_ValueInfo()
							With valueInfo
								.ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
								.ValueCount = 1
								' ValueCount - 1 is the upper bound, so ValueCount = 1 gives a
								' one-element array with bound 0 for the entry assigned next.
								' Changing ValueCount needs the same number of entries assigned.
								.ValueEntry = New NSDOut_ItemName_ValueEntry(.ValueCount - 1) {}
								.ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_GoodsCommonInfo, "Str_No"})
								.Int_GroupNo = 1
							End With
						Case 3
							ItemDef = New Object() {"商品コード", "Str_GoodsCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 4
							ItemDef = New Object() {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 5
							ItemDef = New Object() {"発注数量", "Str_OderSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 6
							ItemDef = New Object() {"単位", "Str_Unit", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 7
							ItemDef = New Object() {"訂正数量", "Str_TeiseiSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 8
							ItemDef = New Object() {"照合", "Str_Syougou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 9
							ItemDef = New Object() {"原単価", "Str_GenkaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 10
							ItemDef = New Object() {"訂正原価金額", "Str_TeiseiGenkaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 11
							ItemDef = New Object() {"原価金額", "Str_GenkaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 12
							ItemDef = New Object() {"売単価", "Str_BaikaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 13
							ItemDef = New Object() {"訂正売価金額", "Str_TeiseiBaikaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 14
							ItemDef = New Object() {"売価金額", "Str_BaikaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 15
							ItemDef = New Object() {"明細備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 16
							ItemDef = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 17
							ItemDef = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 18
							ItemDef = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 19
							ItemDef = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 20
							ItemDef = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 21
							ItemDef = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 22
							' Memo and the two update columns take their field names from shared
							' StrPub_ constants rather than literal strings, so they follow
							' whatever those constants hold.
							ItemDef = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 23
							' The update date and update date-time columns read the same field.
							' They differ only in their two format strings and the final Boolean,
							' which is True here and False for the date-time column.
							ItemDef = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
						Case 24
							ItemDef = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
						Case Else
							Exit Do
					End Select
					' ReDim Preserve keeps the earlier items and raises the upper bound to index,
					' so after item k the array holds k + 1 entries. This line is reached only
					' after a case matched, because Case Else leaves the loop first.
					ReDim Preserve Items(index)
					Items(index) = New NSDOut_ItemName(ItemDef)
					' If the item constructor left no display name, the output name is copied in,
					' so every column ends up with a caption.
					If (String.IsNullOrEmpty(Items(index).DispName)) Then
						Items(index).DispName = Items(index).OutName
					End If
					' colNo and index both start at 0 and step together, so ColNo always equals
					' the item's position in Items; for example, the goods number column gets
					' ColNo 2.
					Items(index).ColNo = colNo
					' ValueInfo is overwritten only when the case built one, so every other column
					' keeps ValueInfo as NSDOut_ItemName set it.
					If (valueInfo IsNot Nothing) Then
						Items(index).ValueInfo = valueInfo
					End If

					colNo += 1
					index += 1
				Loop
			Catch ex As System.Exception
			End Try
		End Sub
	End Class
	''' <summary>
	''' Write table for the Hyakaten02 layout with 24 entries, indexes 0 to 23. Each entry is an
	''' Object array of 100, a Hyakaten02 text index, 0, the STYLE_NotChange text style, False and
	''' two -1 values. The text indexes follow the field order of the Out table above, with a single
	''' entry for the last-input-day field.
	''' </summary>
	Public Class NSDWrite_Uriage_Meisai_Hyakaten02_InfoInfo
		Public Items() As NSDWrite_ItemName
		Public Sub New()
			Try
				Dim index As Integer = 0
				' This uses the same open loop as the Out tables: the first index with no Case
				' ends it, so entries must be numbered without gaps.
				Do While (True)
					Dim ItemDef() As Object = Nothing
					Select Case index
						Case 0
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 1
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 2
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 3
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GoodsCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 4
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 5
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_OderSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 6
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Unit, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 7
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TeiseiSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 8
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Syougou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 9
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GenkaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 10
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TeiseiGenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 11
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 12
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_BaikaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 13
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TeiseiBaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 14
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_BaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 15
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 16
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxGenkaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 17
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxGenkaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 18
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxGenkaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 19
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxBaikaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 20
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxBaikaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 21
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxBaikaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 22
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case 23
							ItemDef = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
						Case Else
							Exit Do
					End Select
					' Unlike the Out tables, no display name, column number or lookup is set
					' afterwards; each item is only what NSDWrite_ItemName builds from its array.
					ReDim Preserve Items(index)
					Items(index) = New NSDWrite_ItemName(ItemDef)
					index += 1
				Loop
			Catch ex As System.Exception
			End Try
		End Sub
	End Class
	''' <summary>
	''' Search field list for the Kagu layout with 17 entries, indexes 0 to 16, stored in Item
	''' rather than Items. Every entry has 100 as its third element, two empty strings, and the same
	''' list display style.
	''' </summary>
	Public Class NSDSearch_Uriage_Meisai_Kagu_Info
		Public Item() As NSDSearch_ItemName = Nothing
		Public Sub New()
			Try
				Dim index As Integer = 0
				' Set once to Style_All before the loop and shared by every entry. A column that
				' needs a different style must put its own value in its array rather than change
				' this variable, which would affect every entry built after it.
				Dim ListDispStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
				Do While (True)
					Dim itemDef() As Object = Nothing
					Select Case index
						Case 0
							itemDef = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", ListDispStyle}
						Case 1
							itemDef = New Object() {"行番号", "Str_GyouNo", 100, "", "", ListDispStyle}
						Case 2
							itemDef = New Object() {"商品№のID", "Str_Goods_LinkNo", 100, "", "", ListDispStyle}
						Case 3
							itemDef = New Object() {"品名", "Str_HinName", 100, "", "", ListDispStyle}
						Case 4
							itemDef = New Object() {"規格", "Str_Kikaku", 100, "", "", ListDispStyle}
						Case 5
							itemDef = New Object() {"訂正数量", "Str_TeiseiSuu", 100, "", "", ListDispStyle}
						Case 6
							itemDef = New Object() {"数量", "Str_Suu", 100, "", "", ListDispStyle}
						Case 7
							itemDef = New Object() {"引合", "Str_Hikiai", 100, "", "", ListDispStyle}
						Case 8
							itemDef = New Object() {"単価", "Str_GenkaTanka", 100, "", "", ListDispStyle}
						Case 9
							itemDef = New Object() {"訂正金額", "Str_TeiseiGenkaKin", 100, "", "", ListDispStyle}
						Case 10
							itemDef = New Object() {"金額", "Str_GenkaKin", 100, "", "", ListDispStyle}
						Case 11
							itemDef = New Object() {"売単価", "Str_BaikaTanka", 100, "", "", ListDispStyle}
						Case 12
							itemDef = New Object() {"訂正売価金額", "Str_TeiseiBaikaKin", 100, "", "", ListDispStyle}
						Case 13
							itemDef = New Object() {"売価金額", "Str_BaikaKin", 100, "", "", ListDispStyle}
						Case 14
							itemDef = New Object() {"明細備考", "Str_Bikou", 100, "", "", ListDispStyle}
						Case 15
							itemDef = New Object() {"メモ", StrPub_Field_Name_Memo, 100, "", "", ListDispStyle}
						Case 16
							itemDef = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", ListDispStyle}
						Case Else
							Exit Do
					End Select
					' Grows Item by one slot per matched case. Item starts as Nothing, and ReDim
					' Preserve on the first pass creates the array with bound 0.
					ReDim Preserve Item(index)
					Item(index) = New NSDSearch_ItemName(itemDef)
					index += 1
				Loop
			Catch ex As Exception
			End Try
		End Sub
	End Class
	''' <summary>
	''' Output columns for the Kagu layout, 24 entries with indexes 0 to 23, built the same way as
	''' the Hyakaten02 Out table. Str_Kikaku, Str_Suu and Str_Hikiai take the place of
	''' Str_GoodsCode, Str_OderSuu, Str_Unit and Str_Syougou, so from the unit-price column onward
	''' every column sits one position earlier than in the Hyakaten02 table.
	''' </summary>
	Public Class NSDOut_Uriage_Meisai_Kagu_InfoInfo
		Public Items() As NSDOut_ItemName
		Public Sub New()
			Try
				Dim index As Integer = 0
				Dim colNo As Integer = 0
				Do While (True)
					Dim ItemDef() As Object = Nothing
					' As in the Hyakaten02 table, this resets to Nothing on each pass, so only the
					' goods number case attaches a lookup.
					Dim valueInfo As NSDOut_ItemName_ValueInfo = Nothing
					Select Case index
						Case 0
							ItemDef = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 1
							ItemDef = New Object() {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 2
							ItemDef = New Object() {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
							' The goods number column again gets a one-entry link lookup to Str_No
							' in the goods common table, group 1. A new ValueInfo object is
							' created here for this table.
							valueInfo = New NSDOut_ItemName_ValueInfo()
							With valueInfo
								.ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
								.ValueCount = 1
								.ValueEntry = New NSDOut_ItemName_ValueEntry(.ValueCount - 1) {}
								.ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_GoodsCommonInfo, "Str_No"})
								.Int_GroupNo = 1
							End With
						Case 3
							ItemDef = New Object() {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 4
							ItemDef = New Object() {"規格", "Str_Kikaku", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 5
							ItemDef = New Object() {"訂正数量", "Str_TeiseiSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 6
							ItemDef = New Object() {"数量", "Str_Suu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 7
							ItemDef = New Object() {"引合", "Str_Hikiai", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 8
							ItemDef = New Object() {"単価", "Str_GenkaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 9
							ItemDef = New Object() {"訂正金額", "Str_TeiseiGenkaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 10
							ItemDef = New Object() {"金額", "Str_GenkaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 11
							ItemDef = New Object() {"売単価", "Str_BaikaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 12
							ItemDef = New Object() {"訂正売価金額", "Str_TeiseiBaikaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 13
							ItemDef = New Object() {"売価金額", "Str_BaikaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 14
							ItemDef = New Object() {"明細備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 15
							ItemDef = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 16
							ItemDef = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 17
							ItemDef = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 18
							ItemDef = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 19
							ItemDef = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 20
							ItemDef = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 21
							ItemDef = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 22
							' Both update columns read StrPub_Field_Name_DataInputLastDay. Only
							' the date-time column at index 23 carries False as its last element.
							ItemDef = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
						Case 23
							ItemDef = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
						Case Else
							Exit Do
					End Select
					' The same grow-then-fill step as above: the bound becomes index, so after the
					' last case, index 23, Items holds 24 columns.
					ReDim Preserve Items(index)
					Items(index) = New NSDOut_ItemName(ItemDef)
					If (String.IsNullOrEmpty(Items(index).DispName)) Then
						Items(index).DispName = Items(index).OutName
					End If
					' ColNo again equals the index, so the update date lands in column 22 and the
					' update date-time in column 23.
					Items(index).ColNo = colNo
					If (valueInfo IsNot Nothing) Then
						Items(index).ValueInfo = valueInfo
					End If

					colNo += 1
					index += 1
				Loop
			Catch ex As System.Exception
			End Try
		End Sub
	End Class
	Partial Public Class CYRIBEXWrite_Uriage_Meisai_Kagu_InfoInfo
	End Class

#End Region
End Class
