' Builds fixed column tables for goods and delivery-destination data as nested classes: output
' column layouts, write-side text index tables, and search list columns. Each constructor steps an
' Index counter through a Select Case, makes one Object() row per case, grows its public array by
' one with ReDim Preserve, and wraps the row in the matching item type. The first Index with no
' case exits the loop, so the number of Case branches sets the array length. Output tables also
' number columns in order and attach use-kind value info to the use-kind column. An exception
' inside a constructor ends it quietly, leaving only the rows already added.
Partial Public Class NSDSystemTable
	Implements IDisposable

	'出力項目定義情報：商品郵便番号簿出力情報
	Partial Public Class NSDOut_GoodsYubinInfoInfo

		'デフォルトコンストラクタ
		Public Sub New()
			Try
				' Index picks the row and is also its array slot; ColIndex becomes ColNo. Both
				' start at 0 and rise together, so ColNo equals the array index for every row.
				Dim Index As Integer = 0
				Dim ColIndex As Integer = 0
				' Created once before the loop so the use-kind value info can be read from it when
				' Index reaches the use-kind row.
				Dim NameInfo As New NSDOut_ItemNameInfo

				' The loop has no condition and ends only through Exit Do in Case Else. Cases 0 to
				' 16 give 17 rows.
				Do
					' Declared inside the loop so both start as Nothing on each pass. That keeps
					' the use-kind value from carrying over into later columns.
					Dim ItemInfo As Object() = Nothing
					Dim UseKindValue As NSDOut_ItemName_ValueInfo = Nothing
					Select Case Index
						Case 0
							' Every row has ten elements. Only the first two change from row to
							' row (the display name and the field name), except in the two date
							' rows. Text rows use "" and "@" as the format pair and True as the
							' last flag.
							ItemInfo = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 1
							ItemInfo = New Object() {"商品番号", "Str_HinBan", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 2
							ItemInfo = New Object() {"商品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 3
							ItemInfo = New Object() {"色", "Str_Color", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 4
							ItemInfo = New Object() {"サイズ", "Str_Size", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 5
							ItemInfo = New Object() {"クール種類", "Str_Cool", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 6
							ItemInfo = New Object() {"こわれもの", "Str_Waremono", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 7
							ItemInfo = New Object() {"なまもの", "Str_Namamono", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 8
							ItemInfo = New Object() {"ビン類", "Str_Bin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 9
							ItemInfo = New Object() {"逆さま厳禁", "Str_Sakasama", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 10
							ItemInfo = New Object() {"下積み厳禁", "Str_Shitazumi", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 11
							ItemInfo = New Object() {"セキュリティ", "Str_Security", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 12
							ItemInfo = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 13
							ItemInfo = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
							' Only this row sets UseKindValue, so only the use-kind column gets a
							' ValueInfo attached further down.
							UseKindValue = NameInfo.GetItemNameValueInfo_UseInfo
						Case 14
							ItemInfo = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 15
							' This row and the next both read the same last-input field. They
							' differ only in the format pair and in the last flag, which is True
							' here and False on the next row. The False is the only one in this
							' table.
							ItemInfo = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
						Case 16
							ItemInfo = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
						Case Else
							Exit Do
					End Select
					' Grows the array to Index + 1 elements and keeps the rows already built. For
					' example, on the pass with Index 3 the array goes from 3 to 4 slots.
					ReDim Preserve Me.Items(Index)
					Me.Items(Index) = New NSDOut_ItemName(ItemInfo)
					' If the row gives no display name, the output name takes its place, so a
					' display name is never left empty.
					If String.IsNullOrEmpty(Me.Items(Index).DispName) Then
						Me.Items(Index).DispName = Me.Items(Index).OutName
					End If
					Me.Items(Index).ColNo = ColIndex
					' Attaches the value info only on the pass that set it (the use-kind row).
					' Every other row keeps the ValueInfo it was built with.
					If Not UseKindValue Is Nothing Then Me.Items(Index).ValueInfo = UseKindValue
					ColIndex += 1
					Index += 1
				Loop
				' Drops the helper once every row is built. It is used only during construction.
				NameInfo = Nothing

			Catch ex As Exception

			End Try
		End Sub
	End Class

	'商品郵便番号簿テーブルインデックス定義
	Public Class NSDWrite_GoodsYubinInfoInfo

		''' <summary>
		''' Holds one entry per input text field, in Case order, with Items(i) built from Case i.
		''' </summary>
		Public Items() As NSDWrite_ItemName
		Public Sub New()
			Try
				Dim Index As Integer = 0

				Do
					'連達コントロール定義値(入力コントロール)
					Dim ItemInfo As Object() = Nothing
					Select Case Index
						Case 0
							' Every row has the same seven elements: 100, a text index, 0, the
							' NotChange style, False, -1 and -1. Only the text index differs, so a
							' new field needs only a new Case with its index.
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_No,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 1
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_HinBan,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 2
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_HinName,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 3
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Color,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 4
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Size,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 5
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Cool,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 6
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Waremono,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 7
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Namamono,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 8
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Bin,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 9
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Sakasama,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 10
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Shitazumi,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 11
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Security,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 12
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Memo,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 13
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_UseKind,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 14
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_LinkDataParentID,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 15
							' There are 16 rows here (0 to 15), against 17 in the output table.
							' The output table has two date columns for the last-input field, but
							' this table has a single Txt_DataInputLastDay entry.
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_DataInputLastDay,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case Else
							Exit Do
					End Select
					' Same growth pattern as the output table. After the last case the array holds
					' exactly 16 entries.
					ReDim Preserve Me.Items(Index)
					Me.Items(Index) = New NSDWrite_ItemName(ItemInfo)

					Index += 1
				Loop

			Catch ex As Exception

			End Try
		End Sub
	End Class

	'お届け先検索
	Public Class NSDSearch_OtodokeInfo

		'項目情報
		Public Item() As NSDSearch_ItemName = Nothing
		'デフォルトコンストラクタ
		Public Sub New()
			Try
				Dim Index As Integer = 0
				' One style value is shared by every row in this table, so each search column uses
				' Style_All.
				Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All

				Do
					'連達コントロール定義値(入力コントロール)
					Dim Infos As Object() = Nothing
					Select Case Index
						Case 0
							' The first row is the only one with ten elements. Its field entry
							' joins the customer link ID and the number with a comma, and it adds
							' a customer table, a two-field list and the string "0+1". The rows
							' after it stop at six elements.
							Infos = New Object() {"取引先", "Int64_CustomerLinkID," & Mdl_Common.StrPub_Field_Name_No, 100, _
							 "取引先", "お届先№", DispListStyle, "", _
							  TableNo.Tbl_CustomerCommonInfo, _
							  Mdl_Common.StrPub_Field_Name_No & ",Str_RName", "0+1"}
						Case 1
							' Six-element rows: display name, field name, width 100, two empty
							' strings and the shared list style.
							Infos = New Object() {"名前", "Str_Name", 100, _
							  "", "", DispListStyle}
						Case 2
							Infos = New Object() {"フリガナ", "Str_KanaName", 100, _
							  "", "", DispListStyle}
						Case 3
							Infos = New Object() {"郵便番号", "Str_ZipCode", 100, _
							  "", "", DispListStyle}
						Case 4
							Infos = New Object() {"住所", "Str_Address", 100, _
							  "", "", DispListStyle}
						Case 5
							Infos = New Object() {"電話番号①", "Str_Tel_1", 100, _
							 "", "", DispListStyle}
						Case 6
							Infos = New Object() {"電話番号②", "Str_Tel_2", 100, _
							 "", "", DispListStyle}
						Case 7
							Infos = New Object() {"E-Mailアドレス", "Str_EMail", 100, _
							 "", "", DispListStyle}
						Case 8
							Infos = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, _
							 "", "", DispListStyle}
						Case Else
							Exit Do
					End Select
					' Grows the Item array (singular name here) by one per row. Cases 0 to 8 leave
					' nine columns.
					ReDim Preserve Me.Item(Index)
					Me.Item(Index) = New NSDSearch_ItemName(Infos)
					Index += 1
				Loop

			Catch ex As Exception

			End Try
		End Sub
	End Class

	'出力項目定義情報
	Public Class NSDOut_OtodokeInfo

		''' <summary>
		''' Filled in Case order, with cases 0 to 12 giving 13 output columns. ColNo matches each
		''' column's array index.
		''' </summary>
		Public Items() As NSDOut_ItemName

		'デフォルトコンストラクタ
		Public Sub New()
			Try
				Dim Index As Integer = 0
				Dim ColIndex As Integer = 0
				' Used only for the use-kind row (case 10), which takes its value info from this
				' object.
				Dim NameInfo As New NSDOut_ItemNameInfo

				Do
					Dim ItemInfo As Object() = Nothing
					Dim UseKindValue As NSDOut_ItemName_ValueInfo = Nothing
					Select Case Index
						Case 0
							' The customer link ID comes first and the destination number second.
							' These two leading columns match the order in the write table below.
							ItemInfo = New Object() {"取引先№", "Int64_CustomerLinkID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 1
							ItemInfo = New Object() {"お届先№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 2
							ItemInfo = New Object() {"名前", "Str_Name", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 3
							ItemInfo = New Object() {"フリガナ", "Str_KanaName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 4
							ItemInfo = New Object() {"郵便番号", "Str_ZipCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 5
							ItemInfo = New Object() {"住所", "Str_Address", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 6
							ItemInfo = New Object() {"電話番号①", "Str_Tel_1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 7
							ItemInfo = New Object() {"電話番号②", "Str_Tel_2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 8
							ItemInfo = New Object() {"E-Mailアドレス", "Str_EMail", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 9
							ItemInfo = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
						Case 10
							ItemInfo = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
							' As in the goods table, only this row sets a value info object. The
							' object is attached to the use-kind column after the row is built.
							UseKindValue = NameInfo.GetItemNameValueInfo_UseInfo
						Case 11
							ItemInfo = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
						Case 12
							' The second output of the last-input field, with a date-time format
							' pair and the flag set to False. Like the goods table, this table has
							' two date columns, while the write table has one.
							ItemInfo = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
						Case Else
							Exit Do
					End Select
					ReDim Preserve Me.Items(Index)
					Me.Items(Index) = New NSDOut_ItemName(ItemInfo)
					' An empty display name falls back to the output name, the same as in the
					' goods output table.
					If String.IsNullOrEmpty(Me.Items(Index).DispName) Then
						Me.Items(Index).DispName = Me.Items(Index).OutName
					End If
					Me.Items(Index).ColNo = ColIndex
					' Non-Nothing only on the use-kind pass, because UseKindValue is declared
					' again as Nothing on each loop pass.
					If Not UseKindValue Is Nothing Then Me.Items(Index).ValueInfo = UseKindValue
					ColIndex += 1
					Index += 1
				Loop
				NameInfo = Nothing

			Catch ex As Exception

			End Try
		End Sub
	End Class

	'お届け先テーブルインデックス定義
	Public Class NSDWrite_OtodokeInfo

		''' <summary>
		''' One entry per text index. Cases 0 to 11 give 12 entries, in the same order as output
		''' columns 0 to 11.
		''' </summary>
		Public Items() As NSDWrite_ItemName
		Public Sub New()
			Try
				Dim Index As Integer = 0

				Do
					'連達コントロール定義値(入力コントロール)
					Dim ItemInfo As Object() = Nothing
					Select Case Index
						Case 0
							' The row layout is the same as in the goods write table. Only the
							' text index enum member changes between rows.
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_CustomerLinkID,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 1
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_No,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 2
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_Name,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 3
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_KanaName,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 4
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_ZipCode,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 5
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_Address,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 6
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_Tel_1,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 7
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_Tel_2,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 8
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_EMail,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 9
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_Memo,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 10
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_UseKind,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case 11
							ItemInfo = New Object() {100,
								NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_DataInputLastDay,
								0,
								NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
								False,
								-1,
								-1}
						Case Else
							' Reached when Index is 12, so the array ends with 12 entries and no
							' empty slot.
							Exit Do

					End Select
					ReDim Preserve Me.Items(Index)
					Me.Items(Index) = New NSDWrite_ItemName(ItemInfo)

					Index += 1
				Loop

			Catch ex As Exception

			End Try
		End Sub
	End Class

	'事業所テーブル
	Public Class NSDSearch_PBInfo

		'項目情報
		Public Item() As NSDSearch_ItemName = Nothing
		'デフォルトコンストラクタ
		Public Sub New()
			Try
				Dim Index As Integer = 0
				' One Style_All value is shared by all eight search columns.
				Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All

				Do
					'連達コントロール定義値(入力コントロール)
					Dim Infos As Object() = Nothing
					Select Case Index
						Case 0
							' Unlike the destination search, the widths here vary from 60 to 200.
							' Each row is six elements: name, field, width, two empty strings and
							' the list style.
							Infos = New Object() {"事業所№", Mdl_Common.StrPub_Field_Name_No, 60, "", "", DispListStyle}
						Case 1
							Infos = New Object() {"フリガナ", "Str_KanaName", 110, "",
							  "", DispListStyle}
						Case 2
							Infos = New Object() {"名称", "Str_Name", 110, "",
							 "", DispListStyle}
						Case 3
							Infos = New Object() {"名前", "Str_PersonalName", 100, "",
							 "", DispListStyle}
						Case 4
							' The field entry joins two address fields with a plus sign. It is
							' also the widest column at 200.
							Infos = New Object() {"住所", "Str_Address_1+Str_Address_2", 200, "",
							"", DispListStyle}
						Case 5
							Infos = New Object() {"電話番号", "Str_Tel_1", 100, "", "", DispListStyle}
						Case 6
							Infos = New Object() {"分類", "Str_Bunrui1", 60, "", "", DispListStyle}
						Case 7
							Infos = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
						Case Else
							Exit Do
					End Select
					' Cases 0 to 7 leave eight search columns in Item.
					ReDim Preserve Me.Item(Index)
					Me.Item(Index) = New NSDSearch_ItemName(Infos)
					Index += 1
				Loop
			Catch ex As Exception

			End Try
		End Sub
	End Class

	'出力項目定義情報：事業所出力情報
	Partial Public Class NSDOut_PBInfo

		''' <summary>
		''' Holds the output column entries for this class. It stays Nothing until something assigns
		''' it, because this class has no constructor that fills it.
		''' </summary>
		Public Items() As NSDOut_ItemName

	End Class


End Class
