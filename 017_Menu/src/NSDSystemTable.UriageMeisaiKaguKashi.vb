' Builds fixed column-definition tables for several detail-record layouts: one write table for the
' Kagu layout, and search, output and write tables for the Kashi layout. Each nested class's
' constructor walks an index up from zero through a Select Case, wraps each case's Object array in
' an item object and appends it to a public array, stopping at the first index with no case. The
' arrays are built once per instance at construction; the classes share no state and need no call
' order. The output table also numbers columns in sequence and attaches a goods lookup to one
' column. Any exception during building is caught and dropped, leaving a shorter array.
Imports Menu.NSDSystemTableWrite

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "Item 宣言 Write用 1/1"
    Partial Public Class CYRIBEXWrite_Uriage_Meisai_Kagu_InfoInfo
        '表項目情報
        Public Items() As CYRIBEXSystemTable.NSDWrite_ItemName
        ''' <summary>
        ''' Fills Items with 23 NSDWrite_ItemName entries, cases 0 through 22, so Items(i) comes
        ''' from case i. Every Arg has seven values in the same order, and only the second, a
        ''' CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex member, differs between entries. Because the
        ''' array is built by position, reordering cases reorders Items.
        ''' </summary>
        Public Sub New()
            ' An exception from any item constructor lands in the empty Catch. Items then keeps
            ' only the entries built before the failure, or stays Nothing if case 0 fails, and the
            ' caller gets no error.
            Try
                Dim Item_Index As Integer = 0

                ' The loop has no counter bound and ends only through Case Else. Case numbers must
                ' therefore run without gaps: if case 23 were missing, index 23 would exit the
                ' loop and any later cases would never be reached.
                While True
                    Dim Arg() As Object = Nothing
                    Select Case Item_Index
                        Case 0 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GyouNo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Goods_LinkNo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_HinName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Kikaku, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiSuu, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Suu, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Hikiai, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GenkaTanka, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiGenkaKin, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GenkaKin, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_BaikaTanka, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiBaikaKin, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_BaikaKin, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Bikou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin2, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin3, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin2, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 20 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin3, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 21 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 22 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else : Exit While
                    End Select
                    ' ReDim Preserve grows Items to Item_Index + 1 elements and keeps the existing
                    ' ones. For example, at index 5 the array goes from 5 to 6 elements, and the
                    ' next line fills the new last slot. Arg cannot be Nothing at this point,
                    ' because Case Else leaves the loop before reaching here.
                    ReDim Preserve Items(Item_Index)
                    Items(Item_Index) = New CYRIBEXSystemTable.NSDWrite_ItemName(Arg)
                    ' Advancing the index after storing keeps Items(Item_Index) aligned with the
                    ' case that built it.
                    Item_Index += 1
                End While
            Catch ex As Exception

            End Try
            'New()
        End Sub
    End Class
#End Region

#Region "Item 宣言 Search用 9/14"
    ''' <summary>
    ''' Search table for the Kashi layout, with 19 NSDSearch_ItemName entries from cases 0 through
    ''' 18. Its field list differs from the Kashi write and output tables below. It has correction
    ''' fields such as Str_TeiseiCaseSuu and a single Str_Contents, and it lacks Str_OrosiNewDay,
    ''' Str_SyoumiDay and the tax fields. Search entries therefore do not line up index by index
    ''' with the other two tables.
    ''' </summary>
    Public Class CYRIBEXSearch_Uriage_Meisai_Kashi_Info
        'アイテム情報
        Public Item() As CYRIBEXSystemTable.NSDSearch_ItemName = Nothing
        Public Sub New()
            Try
                Dim Item_Index As Integer = 0
                ' Every search entry receives the same Style_All value as its sixth Arg element.
                ' Changing this one variable changes all 19 entries together.
                Dim DispListStyle As CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle = CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All

                ' The loop ends the same way as the write table above, so new cases must continue
                ' the numbering from 19 without gaps.
                While True
                    Dim Arg() As Object = Nothing
                    Select Case Item_Index
                        ' Each Arg holds six values in this order: a label, a field-name string,
                        ' the number 100, two empty strings and DispListStyle. Only the label and
                        ' the field name vary between cases.
                        Case 0 : Arg = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", DispListStyle}
                        Case 1 : Arg = New Object() {"行番号", "Str_GyouNo", 100, "", "", DispListStyle}
                        Case 2 : Arg = New Object() {"商品№のID", "Str_Goods_LinkNo", 100, "", "", DispListStyle}
                        Case 3 : Arg = New Object() {"品名", "Str_HinName", 100, "", "", DispListStyle}
                        Case 4 : Arg = New Object() {"共通コード", "Str_CommonCode", 100, "", "", DispListStyle}
                        Case 5 : Arg = New Object() {"内容", "Str_Contents", 100, "", "", DispListStyle}
                        Case 6 : Arg = New Object() {"訂正ケース数", "Str_TeiseiCaseSuu", 100, "", "", DispListStyle}
                        Case 7 : Arg = New Object() {"ケース数", "Str_CaseSuu", 100, "", "", DispListStyle}
                        Case 8 : Arg = New Object() {"訂正ボール数", "Str_TeiseiBallSuu", 100, "", "", DispListStyle}
                        Case 9 : Arg = New Object() {"ボール数", "Str_BallSuu", 100, "", "", DispListStyle}
                        Case 10 : Arg = New Object() {"訂正バラ総数", "Str_TeiseiBaraSuu", 100, "", "", DispListStyle}
                        Case 11 : Arg = New Object() {"バラ総数", "Str_BaraSuu", 100, "", "", DispListStyle}
                        Case 12 : Arg = New Object() {"引合", "Str_Hikiai", 100, "", "", DispListStyle}
                        Case 13 : Arg = New Object() {"税別単価", "Str_NoTaxTanka", 100, "", "", DispListStyle}
                        Case 14 : Arg = New Object() {"訂正税別金額", "Str_TeiseiNoTaxKin", 100, "", "", DispListStyle}
                        Case 15 : Arg = New Object() {"税別金額", "Str_NoTaxKin", 100, "", "", DispListStyle}
                        Case 16 : Arg = New Object() {"明細備考", "Str_Bikou", 100, "", "", DispListStyle}
                        ' The memo and last-update entries take their field names from Mdl_Common
                        ' rather than literals. The output table's cases 26 to 28 read the same
                        ' Mdl_Common values, so both tables follow any change made there.
                        Case 17 : Arg = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, 100, "", "", DispListStyle}
                        Case 18 : Arg = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else : Exit While
                    End Select
                    ' This grows the array the same way as the write table, one element per pass,
                    ' keeping earlier entries.
                    ReDim Preserve Item(Item_Index)
                    Item(Item_Index) = New NSDSearch_ItemName(Arg)
                    Item_Index += 1
                End While
            Catch ex As Exception

            End Try
        End Sub
    End Class
#End Region

#Region "OutputItemNameInfo の環境設定 1/1"
    ''' <summary>
    ''' Output table for the Kashi layout, with 29 NSDOut_ItemName entries from cases 0 through 28.
    ''' Besides building each item, the loop fills DispName from OutName when it is empty, sets
    ''' ColNo, and attaches a ValueInfo to the goods-number column. Cases 0 through 27 name the same
    ''' fields, in the same order, as the Kashi write table's cases 0 through 27.
    ''' </summary>
    Public Class CYRIBEXOut_Uriage_Meisai_Kashi_InfoInfo
        '表項目情報
        Public Items() As CYRIBEXSystemTable.NSDOut_ItemName
        Public Sub New()
            Try
                Dim Item_Index As Integer = 0
                ' ColNo starts at zero and rises in step with Item_Index, so each item's ColNo
                ' equals its array position. For example, Items(3), the OrosiNewDay column, gets
                ' ColNo 3. Skipping or inserting a case shifts the ColNo of every column after it.
                Dim ColNo As Integer = 0
                While True
                    Dim Arg() As Object = Nothing
                    ' ValueInfo is declared inside the loop with an explicit Nothing, so a lookup
                    ' built in one pass cannot carry over to the next item.
                    Dim ValueInfo As CYRIBEXSystemTable.NSDOut_ItemName_ValueInfo = Nothing
                    Select Case Item_Index
                        ' Each Arg has ten values. Only the first two, the eighth and ninth (a
                        ' pair of format strings), and the last Boolean vary between cases. Text
                        ' columns use an empty string and "@" as the pair. Date columns (cases 3,
                        ' 18, 27 and 28) use a .NET-style date pattern and a second pattern in
                        ' lower-case-m form.
                        Case 0 : Arg = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1 : Arg = New Object() {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Case 2 continues after its Arg line, and the following statements up to
                        ' Case 3 belong to it. They build a lookup with ValueStyle
                        ' Value_GetLinkData and one entry pointing at Tbl_GoodsCommonInfo and its
                        ' Str_No field, in group 1.
                        Case 2 : Arg = New Object() {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ValueInfo = New CYRIBEXSystemTable.NSDOut_ItemName_ValueInfo
                            With ValueInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' The upper bound ValueCount - 1 gives exactly ValueCount slots,
                                ' so with ValueCount 1 the array has one element, index 0. Raising
                                ' ValueCount adds slots that remain Nothing unless each one is
                                ' also assigned below.
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' The entry's four values are two empty strings, the table number
                                ' and the field name, in that order.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() _
                                                {"",
                                                 "",
                                                 CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo,
                                                 "Str_No"})
                                .Int_GroupNo = 1
                            End With
                        ' This is the first date column. Its Arg carries the yyyy/MM/dd pattern in
                        ' place of the empty string used by text columns.
                        Case 3 : Arg = New Object() {"卸最新在庫日付", "Date_OrosiNewDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 4 : Arg = New Object() {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5 : Arg = New Object() {"共通コード", "Str_CommonCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6 : Arg = New Object() {"荷合入数内容", "Str_Contents1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7 : Arg = New Object() {"商品入数内容", "Str_Contents2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8 : Arg = New Object() {"荷合梱包", "Str_NiawaseCaseSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9 : Arg = New Object() {"ケース数", "Str_CaseSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10 : Arg = New Object() {"荷合端数", "Str_NiawaseBallSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11 : Arg = New Object() {"ボール数", "Str_BallSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12 : Arg = New Object() {"バラ総数", "Str_BaraSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13 : Arg = New Object() {"引合", "Str_Hikiai", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14 : Arg = New Object() {"税別単価", "Str_NoTaxTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15 : Arg = New Object() {"税別金額", "Str_NoTaxKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16 : Arg = New Object() {"売価単価", "Str_BaikaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17 : Arg = New Object() {"正味金額", "Str_BaikaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18 : Arg = New Object() {"賞味期限", "Date_SyoumiDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 19 : Arg = New Object() {"明細備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20 : Arg = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21 : Arg = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22 : Arg = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23 : Arg = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24 : Arg = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 25 : Arg = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 26 : Arg = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Cases 27 and 28 both output the DataInputLastDay field. Case 27 uses a
                        ' date-only pattern. Case 28 uses a date-and-time pattern and is the only
                        ' entry whose last value is False.
                        Case 27 : Arg = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 28 : Arg = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else : Exit While
                    End Select
                    ' The array grows by one element per pass, as in the other tables, so
                    ' Items(Item_Index) is the new last slot.
                    ReDim Preserve Items(Item_Index)
                    Items(Item_Index) = New CYRIBEXSystemTable.NSDOut_ItemName(Arg)
                    ' If the NSDOut_ItemName constructor leaves DispName null or empty, the item
                    ' falls back to its OutName, so no column ends up with a blank DispName.
                    If String.IsNullOrEmpty(Items(Item_Index).DispName) Then
                        Items(Item_Index).DispName = Items(Item_Index).OutName
                    End If
                    ' The assignment comes after construction, so it overrides any ColNo the
                    ' constructor set. The value is the running counter described above.
                    Items(Item_Index).ColNo = ColNo
                    ' ValueInfo is reset to Nothing at the top of every pass and only case 2
                    ' assigns it, so only the goods number column gets a lookup attached. Every
                    ' other column keeps whatever ValueInfo the NSDOut_ItemName constructor
                    ' gave it.
                    If (ValueInfo IsNot Nothing) Then
                        Items(Item_Index).ValueInfo = ValueInfo
                    End If
                    ' ColNo and Item_Index always advance together here, which keeps the two equal
                    ' for every item.
                    ColNo += 1
                    Item_Index += 1
                End While
            Catch ex As Exception

            End Try
            'New()
        End Sub
    End Class
#End Region

#Region "Item 宣言 Write用 1/1"
    ''' <summary>
    ''' Write table for the Kashi layout, with 28 NSDWrite_ItemName entries from cases 0 through 27
    ''' built from CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex members. Its field order matches the
    ''' Kashi output table's first 28 columns one for one. That table has one more entry, the
    ''' last-update date-time column, which has no write entry here. Adding a column to one table
    ''' without the other breaks this positional match.
    ''' </summary>
    Public Class CYRIBEXWrite_Uriage_Meisai_Kashi_InfoInfo
        '表項目情報
        Public Items() As CYRIBEXSystemTable.NSDWrite_ItemName
        ''' <summary>
        ''' The constructor works like the Kagu write table's: seven-value Args that differ only in
        ''' the text index, growth by ReDim Preserve, and an empty Catch that leaves a partial or
        ''' Nothing array on failure.
        ''' </summary>
        Public Sub New()
            Try
                Dim Item_Index As Integer = 0

                ' The loop exits at index 28 through Case Else, so any new case must be numbered
                ' 28 to be reached.
                While True
                    Dim Arg() As Object = Nothing
                    Select Case Item_Index
                        Case 0 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_GyouNo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_LinkNo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_OrosiNewDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_HinName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_CommonCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Contents1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Contents2, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_NiawaseCaseSuu, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_CaseSuu, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_NiawaseBallSuu, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_BallSuu, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_BaraSuu, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Hikiai, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_NoTaxTanka, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_NoTaxKin, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_BaikaTanka, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_BaikaKin, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_SyoumiDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Bikou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 20 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxGenkaKin1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 21 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxGenkaKin2, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 22 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxGenkaKin3, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 23 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxBaikaKin1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 24 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxBaikaKin2, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 25 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxBaikaKin3, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 26 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 27 : Arg = New Object() {100, CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else : Exit While
                    End Select
                    ' The array grows by one element before storing, keeping earlier items,
                    ' exactly as in the tables above.
                    ReDim Preserve Items(Item_Index)
                    Items(Item_Index) = New CYRIBEXSystemTable.NSDWrite_ItemName(Arg)
                    ' Incrementing only after the store keeps each Items(i) matched to case i,
                    ' which the positional link with the output table depends on.
                    Item_Index += 1
                End While
            Catch ex As Exception

            End Try
            'New()
        End Sub
    End Class
#End Region

#Region "Item 宣言 Search用 9/14"
    '値項目情報
    Partial Public Class NSDSearch_Uriage_Meisai_Gyousai_Info
        'アイテム情報
    End Class
#End Region
End Class
