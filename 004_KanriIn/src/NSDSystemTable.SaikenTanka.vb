' Defines fixed column tables nested in NSDSystemTable. The NSDWrite_SaikenInfo constructor fills
' Items with one NSDWrite_ItemName per NSD_Saiken_TextIndex text field. The NSDSearch_Tanka
' constructor fills Item with one NSDSearch_ItemName per selectable search key. Both constructors
' use the same pattern: a counter drives a Select Case that picks a positional Object() row, ReDim
' Preserve grows the array to fit that index, the row is wrapped in an item object, and a GoTo
' jumps back until Case Else stops the pass. The two tables share no state, and each array is
' filled by the time New returns unless an exception was caught part way.
Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDWrite_SaikenInfo

        ''' <summary>
        ''' Builds the Items table in index order, 0 through 23, so Items(n) holds the row chosen by
        ''' Case n. The caught exception is discarded, so a failure while building row n leaves
        ''' Items holding rows 0 to n-1 only.
        ''' </summary>
        Sub New()
            Dim KEEP_ITEM As NSDOut_ItemNameInfo = Nothing
            Try
                ' Cnt is declared but not read again in this constructor; the counter that drives
                ' the table is i.
                Dim Cnt As Integer = 0
                ' The counter starts at 0, so the first pass takes Case 0 and the first entry
                ' lands at Items(0).
                Dim i As Integer = 0
                KEEP_ITEM = New NSDOut_ItemNameInfo
' The label marks the top of a hand-written loop; each pass builds exactly one row and then comes
' back here through the GoTo further down.
Loop_Continue:
                ' Because of the initializer, ItemKomoku is reset to Nothing on every pass through
                ' the label, so a row from the previous pass cannot carry into the next one.
                Dim ItemKomoku As Object() = Nothing
                ' Each case returns a seven-slot row, and only the second slot changes between
                ' cases: the NSD_Saiken_TextIndex member the entry refers to. The other slots are
                ' the same in all 24 rows: 100, 0, STYLE_NotChange, False, -1, -1.
                Select Case i
                    Case 0
                        ' Row 0 binds the first text index. Adding a field means adding a new Case
                        ' with the next consecutive number. A gap in the numbering would reach
                        ' Case Else early and silently drop every row after the gap.
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_Seikyu_LinkNo, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 1
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_Seikyu_StartDay, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 2
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_Seikyu_EndDay, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 3
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_Seikyu_ProcessDay, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 4
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriageCount, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 5
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_NyukinCount, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 6
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_KurikosiMoney, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 7
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_NyuukinMoney1, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 8
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_NyuukinMoney2, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 9
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_NyuukinMoney3, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    ' Cases 7 to 9 and 10 to 13 list numbered money fields in ascending order.
                    ' Keeping that order keeps Items positions aligned with the case numbers.
                    Case 10
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriagekinMoney1, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 11
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriagekinMoney2, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 12
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriagekinMoney3, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 13
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriagekinMoney4, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    ' Case 14 takes the unnumbered tax field, and Cases 15 to 17 take its numbered
                    ' variants.
                    Case 14
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriageTax, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 15
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriageTax1, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 16
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriageTax2, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 17
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriageTax3, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 18
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_TotalNyuukinMoney, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 19
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_TotalUriagekinMoney, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 20
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_SeikyuMoney, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 21
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_Memo, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    Case 22
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UseKind, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    ' Case 23 is the last row, so a finished pass leaves Items with 24 elements,
                    ' indices 0 to 23.
                    Case 23
                        ItemKomoku = {
                                                    100, _
                                                    NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_DataInputLastDay, _
                                                    0, _
                                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                                    False, _
                                                    -1, _
                                                    -1}
                    ' When i reaches 24, no row matches, and this branch leaves the loop without
                    ' touching Items.
                    Case Else
                        GoTo Loop_End
                End Select
                ' ReDim Preserve Items(i) sizes the array to i+1 elements and keeps the earlier
                ' ones. For example, at i = 5 the array grows from 5 to 6 elements and the new
                ' slot is index 5. Growing by one on each pass is what lets the assignment below
                ' never go out of range.
                ReDim Preserve Items(i)
                ' The raw Object() row is handed to the NSDWrite_ItemName constructor, which turns
                ' it into the stored entry. Its slot order therefore has to stay the same across
                ' all rows.
                Items(i) = New NSDWrite_ItemName(ItemKomoku)

                ' Advancing i before the jump is what ends the loop. Without it, Case 0 would
                ' repeat forever.
                i += 1

                ' Jumps back to the label so the next row is chosen from the new value of i.
                GoTo Loop_Continue
' Reached only from Case Else, after the last row has been stored.
Loop_End:
                KEEP_ITEM = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Table of search keys. Each entry pairs a display label with the field or '+'-joined field
    ''' combination to search on.
    ''' </summary>
    Public Class NSDSearch_Tanka

        ''' <summary>
        ''' Stays Nothing until the constructor stores its first row. After a full pass it holds 7
        ''' entries, indices 0 to 6.
        ''' </summary>
        Public Item As NSDSearch_ItemName() = Nothing
        ''' <summary>
        ''' Uses the same counter-and-GoTo pattern as the constructor above, but ends with Exit Sub
        ''' instead of a jump to an end label. As above, any exception is swallowed and leaves only
        ''' the rows built so far.
        ''' </summary>
        Sub New()
            Try
                Dim i As Integer = 0
                Dim DispStyle As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                ' EditStyle is Style_Unknown and is placed in the sixth slot of every search row,
                ' so all seven keys get the same value there.
                Dim EditStyle As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_Unknown
' The label is the loop head; ItemKomoku is declared again just below, so it starts each pass as
' Nothing.
Loop_Continue:
                Dim ItemKomoku As Object() = Nothing
                ' Cases 0 to 4 return twelve-slot rows that end with a '+'-joined number string.
                ' Cases 5 and 6 return shorter six-slot rows that stop after EditStyle.
                Select Case i
                    Case 0
                        ' The second slot joins field names with '+', and the last slot lists one
                        ' number per joined field in the same order. Here Str_DataKbn pairs with
                        ' 3, Str_CustomerID with 20 and Str_GoodsID with 20. A row that changes
                        ' its fields must change this string to match.
                        ItemKomoku = {"取引先商品", _
                                                  "Str_DataKbn+Str_CustomerID+Str_GoodsID", _
                                                  100, _
                                                  "", _
                                                  "", _
                                                  EditStyle, _
                                                  Nothing, _
                                                  NSDSystemTable.TableNo.Tbl_Unknown, _
                                                  Nothing, _
                                                  Nothing, _
                                                  NSDSystemTable.NSDOutDispStyle.Style_Normal, "3+20+20"}
                    ' Uses the same three fields as Case 0, but puts Str_GoodsID before
                    ' Str_CustomerID. The two rows therefore differ only in key order, and the
                    ' number string stays 3+20+20.
                    Case 1
                        ItemKomoku = {"商品取引先", _
                                                  "Str_DataKbn+Str_GoodsID+Str_CustomerID", _
                                                  100, _
                                                  "", _
                                                  "", _
                                                  EditStyle, _
                                                  Nothing, _
                                                  NSDSystemTable.TableNo.Tbl_Unknown, _
                                                  Nothing, _
                                                  Nothing, _
                                                  NSDSystemTable.NSDOutDispStyle.Style_Normal, "3+20+20"}
                    ' Keeps the Str_DataKbn prefix but drops the goods field. Two fields give two
                    ' numbers: 3+20.
                    Case 2
                        ItemKomoku = {"取引先", _
                                                  "Str_DataKbn+Str_CustomerID", _
                                                  100, _
                                                  "", _
                                                  "", _
                                                  EditStyle, _
                                                  Nothing, _
                                                  NSDSystemTable.TableNo.Tbl_Unknown, _
                                                  Nothing, _
                                                  Nothing, _
                                                  NSDSystemTable.NSDOutDispStyle.Style_Normal, "3+20"}
                    Case 3
                        ItemKomoku = {"商品", _
                                                  "Str_DataKbn+Str_GoodsID", _
                                                  100, _
                                                  "", _
                                                  "", _
                                                  EditStyle, _
                                                  Nothing, _
                                                  NSDSystemTable.TableNo.Tbl_Unknown, _
                                                  Nothing, _
                                                  Nothing, _
                                                  NSDSystemTable.NSDOutDispStyle.Style_Normal, _
                                                  "3+20"}
                    ' The only composite-style row without Str_DataKbn. It names the single field
                    ' Str_GoodsID, so its number string has a single entry, 20.
                    Case 4
                        ItemKomoku = {"商品1", _
                                                  "Str_GoodsID", _
                                                  100, _
                                                  "", _
                                                  "", _
                                                  EditStyle, _
                                                  Nothing, _
                                                  NSDSystemTable.TableNo.Tbl_Unknown, _
                                                  Nothing, _
                                                  Nothing, _
                                                  NSDSystemTable.NSDOutDispStyle.Style_Normal, "20"}
                    ' The field name comes from Mdl_Common rather than a literal. The row ends
                    ' after EditStyle, so it has six slots instead of twelve.
                    Case 5
                        ItemKomoku = {"使用種類", _
                                      Mdl_Common.StrPub_Field_Name_UseKind, _
                                                  100, _
                                                  "", _
                                                  "", _
                                              EditStyle}
                    ' Built the same way as Case 5, with the name taken from Mdl_Common and a
                    ' six-slot row. It is the last row, so a full pass ends with Item at 7
                    ' elements.
                    Case 6
                        ItemKomoku = {"更新日", _
                                      Mdl_Common.StrPub_Field_Name_DataInputLastDay, _
                                            100, _
                                                  "", _
                                                  "", _
                                            EditStyle}
                    ' At i = 7 no case matches, and Exit Sub returns from the constructor directly
                    ' with Item already complete.
                    Case Else
                        Exit Sub
                End Select
                ' Grows Item to i+1 elements while keeping the earlier ones. For example, at i = 0
                ' it becomes a one-element array, so Item(0) is valid for the next line.
                ReDim Preserve Item(i)
                ' Each row is wrapped in an NSDSearch_ItemName, whose constructor receives the
                ' positional array of either twelve or six slots.
                Item(i) = New NSDSearch_ItemName(ItemKomoku)

                ' Incrementing i before the jump is what eventually selects Case Else and ends the
                ' loop.
                i += 1

                ' Returns to the label to build the next row. The only way out of this loop is the
                ' Exit Sub in Case Else, or an exception.
                GoTo Loop_Continue

            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class NSDOut_TankaInfo

        ''' <summary>
        ''' Declared here without an initializer, so it is Nothing until something assigns it. No
        ''' constructor in this part of the class fills it.
        ''' </summary>
        Public Items As NSDOut_ItemName()

    End Class

End Class
