' Builds fixed column tables for three product catalogues. Each table is a nested class of
' NSDSystemTable whose constructor fills a public array with one entry per loop pass. For the
' sports and turnaround catalogues there is a search table, an output table and a write table. The
' output rows are patched after construction with a column number and a display-name fallback.
' Each constructor runs a counter through a Select Case, wraps the current row's Object array in
' an item object, and stops when Case Else is reached. Array positions carry meaning: the search
' enums match the search rows, and the first rows of each output table follow the same field order
' as the write rows.
Imports CYRIBEXController

Partial Public Class NSDSystemTable
    Implements System.IDisposable
#Region "内部テーブル"
    Partial Public Class CYRIBEXSearch_GoodsSportsInfo
        ''' <summary>
        ''' Filled by the constructor with one NSDSearch_ItemName per position. It stays Nothing
        ''' until the first entry is added, and after a full run holds 10 entries, indices 0 to 9.
        ''' </summary>
        Public Item() As CYRIBEXSystemTable.NSDSearch_ItemName = Nothing
        ''' <summary>
        ''' Each member's value equals the array position of its row in Item: Index_No is 0 for 商品№
        ''' and Index_DGetCode is 9 for データ取込コード. Reordering the Case blocks without reordering this
        ''' enum makes lookups by index read the wrong column.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_No
            Index_HinName
            Index_Hinban
            Index_Kikaku
            Index_Size1
            Index_Size2
            Index_Size3
            Index_Size4
            Index_Tani
            Index_DGetCode
        End Enum
        ''' <summary>
        ''' Builds Item by walking i from 0 upward. Each Case supplies the row array for that
        ''' position, and the first i with no Case (10) leaves the loop before any resize happens.
        ''' </summary>
        Public Sub New()
            Try
                Dim i As Integer = 0
                'コントロール
                Do While (True)
                    ' Declared with = Nothing inside the loop, so each pass starts with an empty
                    ' reference instead of the previous row's array.
                    Dim obj() As Object = Nothing
                    ' Each row array is passed to the NSDSearch_ItemName constructor as is, so
                    ' every Case must keep the same element order and types: label, bound field
                    ' name, the integer 100, two empty strings and Style_All.
                    Select Case (i)
                        Case 0
                            ' The field name here comes from StrPub_Field_Name_No rather than a
                            ' literal, so this column follows whatever that shared name holds.
                            obj = {"商品№", StrPub_Field_Name_No, 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 1
                            obj = {"品名", "Str_HinName", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 2
                            obj = {"品番", "Str_Hinban", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 3
                            obj = {"規格", "Str_Kikaku", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 4
                            obj = {"サイズ①", "Str_Size1", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 5
                            obj = {"サイズ②", "Str_Size2", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 6
                            obj = {"サイズ③", "Str_Size3", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 7
                            obj = {"サイズ④", "Str_Size4", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 8
                            obj = {"単位", "Str_Tani", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 9
                            obj = {"データ取込コード", "Str_DGetCode", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        ' With ten Cases, i = 10 lands here and exits, so the array ends with
                        ' exactly 10 elements. Adding a row means adding a Case before this one
                        ' and a matching enum member.
                        Case Else
                            Exit Do
                    End Select
                    ' ReDim Preserve grows the array to i + 1 elements and keeps the earlier rows.
                    ' For example, at i = 3 the array goes from 3 to 4 slots and 品名 stays at index
                    ' 1.
                    ReDim Preserve Item(i)
                    ' If this constructor or any step above throws, the Catch below discards the
                    ' exception and construction ends with the rows added so far. Callers may then
                    ' see a shorter Item array, or Nothing if the first row failed.
                    Item(i) = New CYRIBEXSystemTable.NSDSearch_ItemName(obj)
                    i += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Output column table for the sports catalogue: 18 NSDOut_ItemName rows at positions 0 to 17,
    ''' each with ColNo set to its position.
    ''' </summary>
    Public Class CYRIBEXOut_GoodsSportsInfoInfo
        Public Items() As CYRIBEXSystemTable.NSDOut_ItemName
        ''' <summary>
        ''' Builds Items with the same grow-by-one loop as the search table, then patches each new
        ''' item. It fills an empty DispName, stamps ColNo and, for the 使用種類 row only, replaces
        ''' ValueInfo.
        ''' </summary>
        Public Sub New()
            Try
                Dim i As Integer = 0
                ' Column counter kept apart from i. Both start at 0 and rise by one together, so
                ' ColNo always equals the array index; for example, the 使用種類 row at i = 14 gets
                ' ColNo 14.
                Dim ii As Integer = 0
                ' A single helper created before the loop and used only to supply the value table
                ' for the 使用種類 row. The reference is dropped after the loop.
                Dim tmpCYRIBEXOut_ItemNameInfo As New NSDOut_ItemNameInfo
                'コントロール
                Do While (True)
                    Dim obj() As Object = Nothing
                    ' Reset to Nothing on every pass. Only Case 14 sets it, so the ValueInfo
                    ' assignment after construction is skipped for every other row.
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case (i)
                        Case 0
                            ' The ten-element row goes to NSDOut_ItemName unchanged. Every row
                            ' shares -1, -1, an empty string, Run_Normal and 0, followed by two
                            ' format strings at indices 7 and 8 and a Boolean at index 9.
                            obj = {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            obj = {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            obj = {"品番", "Str_Hinban", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            obj = {"規格", "Str_Kikaku", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            obj = {"サイズ①", "Str_Size1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            obj = {"サイズ②", "Str_Size2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            obj = {"サイズ③", "Str_Size3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            obj = {"サイズ④", "Str_Size4", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            obj = {"単位", "Str_Tani", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            ' Row bound to Str_Kuran. It sits between 単位 and 明細備考, and the write
                            ' table has a matching Txt_Kuran entry at the same position 9.
                            obj = {"空欄", "Str_Kuran", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            obj = {"明細備考", "Str_MeisaiBikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            obj = {"備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            obj = {"データ取込コード", "Str_DGetCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            obj = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            obj = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The value table from GetItemNameValueInfo_UseInfo is applied after
                            ' the item is built, so it overrides whatever ValueInfo the
                            ' constructor set.
                            ValueInfo = tmpCYRIBEXOut_ItemNameInfo.GetItemNameValueInfo_UseInfo
                        Case 15
                            obj = {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            ' This row and the next both read StrPub_Field_Name_DataInputLastDay.
                            ' They differ only in the two format strings (date only here, date and
                            ' time below) and in the final Boolean, which is True here and False
                            ' below.
                            obj = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 17
                            obj = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        ' i = 18 exits here, leaving 18 rows. The write table has 17, with its
                        ' single Txt_DataInputLastDay entry standing opposite both update rows.
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Items(i)
                    Items(i) = New CYRIBEXSystemTable.NSDOut_ItemName(obj)
                    ' Fallback display name: when the constructor leaves DispName null or empty,
                    ' OutName is copied in so every output column ends up with a label.
                    If String.IsNullOrEmpty(Items(i).DispName) Then Items(i).DispName = Items(i).OutName
                    Items(i).ColNo = ii
                    ' Overwrites only when a value table was chosen above. Rows without one keep
                    ' the constructor's ValueInfo rather than being cleared to Nothing.
                    If Not ValueInfo Is Nothing Then
                        Items(i).ValueInfo = ValueInfo
                    End If
                    ii += 1
                    i += 1
                Loop
                ' Drops the local helper reference. The ValueInfo already assigned from it stays
                ' on the 使用種類 item.
                tmpCYRIBEXOut_ItemNameInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Write table for the sports catalogue: 17 NSDWrite_ItemName rows at positions 0 to 16, in the
    ''' same field order as positions 0 to 16 of the output table.
    ''' </summary>
    Public Class CYRIBEXWrite_GoodsSportsInfoInfo
        Public Items() As NSDWrite_ItemName
        Public Sub New()
            Try
                Dim i As Integer = 0
                'コントロール変更情報
                Do While (True)
                    Dim obj() As Object = Nothing
                    ' Each row is a seven-element array: 100, a NSD_GoodsSportsInfo_TextIndex
                    ' member, 0, STYLE_NotChange, False, -1, -1. Only the second element varies
                    ' from row to row, so a new row needs a matching member in that enum.
                    Select Case (i)
                        Case 0
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_HinName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Hinban, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Kikaku, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Size1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Size2, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Size3, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Size4, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Tani, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            ' Txt_Kuran sits at position 9, opposite the 空欄 row of the output
                            ' table.
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Kuran, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_MeisaiBikou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Bikou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_DGetCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_LinkDataParentID, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            obj = {100, CYRIBEXSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' i = 17 exits, so Items ends with 17 rows. As in the other tables, any
                        ' exception in the loop ends construction with the rows built so far.
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Items(i)
                    ' The item is constructed as CYRIBEXSystemTable.NSDWrite_ItemName while the
                    ' field is declared as NSDWrite_ItemName, so the constructed type must be
                    ' assignable to the declared element type.
                    Items(i) = New CYRIBEXSystemTable.NSDWrite_ItemName(obj)
                    i += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Search layout for the turnaround catalogue, with 8 columns indexed by
    ''' NSD_SearchIndexNo.
    ''' </summary>
    Public Class CYRIBEXSearch_GoodsTurnaroundInfo
        ''' <summary>
        ''' Holds 8 rows after construction, indices 0 to 7, matching the enum below.
        ''' </summary>
        Public Item() As CYRIBEXSystemTable.NSDSearch_ItemName = Nothing
        ''' <summary>
        ''' Positions differ from the sports enum: here Index_Kikaku is 2 and Index_DGetCode is 7.
        ''' An index value from one catalogue's enum must not be used on the other catalogue's Item
        ''' array.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_No
            Index_HinName
            Index_Kikaku
            Index_SCode
            Index_Color
            Index_Size
            Index_Tani
            Index_DGetCode
        End Enum
        ''' <summary>
        ''' Same loop as the sports search table. i = 8 reaches Case Else, so Item ends with 8
        ''' entries.
        ''' </summary>
        Public Sub New()
            Try
                Dim i As Integer = 0
                'コントロール
                Do While (True)
                    Dim obj() As Object = Nothing
                    Select Case (i)
                        Case 0
                            obj = {"商品№", StrPub_Field_Name_No, 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 1
                            obj = {"品名", "Str_HinName", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 2
                            obj = {"規格", "Str_Kikaku", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 3
                            ' Columns 3 to 5 (Str_SCode, Str_Color, Str_Size) take the places that
                            ' Str_Hinban and the four size columns hold in the sports table.
                            obj = {"商品コード", "Str_SCode", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 4
                            obj = {"色", "Str_Color", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 5
                            obj = {"サイズ", "Str_Size", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 6
                            obj = {"単位", "Str_Tani", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 7
                            obj = {"データ取込コード", "Str_DGetCode", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Item(i)
                    Item(i) = New CYRIBEXSystemTable.NSDSearch_ItemName(obj)
                    i += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Output table for the turnaround catalogue: 14 rows at positions 0 to 13, built and patched
    ''' in the same way as the sports output table.
    ''' </summary>
    Public Class CYRIBEXOut_GoodsTurnaroundInfoInfo
        Public Items() As CYRIBEXSystemTable.NSDOut_ItemName
        Public Sub New()
            Try
                Dim i As Integer = 0
                ' As above, ii and i advance together, so ColNo equals the index; for example,
                ' 連動親データID at i = 11 gets ColNo 11.
                Dim ii As Integer = 0
                Dim tmpCYRIBEXOut_ItemNameInfo As New NSDOut_ItemNameInfo
                'コントロール
                Do While (True)
                    Dim obj() As Object = Nothing
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case (i)
                        Case 0
                            obj = {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            obj = {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            obj = {"規格", "Str_Kikaku", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            obj = {"商品コード", "Str_SCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            obj = {"色", "Str_Color", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            obj = {"サイズ", "Str_Size", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            obj = {"単位", "Str_Tani", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            obj = {"明細備考", "Str_MeisaiBikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            obj = {"データ取込コード", "Str_DGetCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            obj = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            obj = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Here the 使用種類 row is Case 10, so ValueInfo is set only when i = 10.
                            ValueInfo = tmpCYRIBEXOut_ItemNameInfo.GetItemNameValueInfo_UseInfo
                        Case 11
                            obj = {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            ' Rows 12 and 13 both bind the last-input field, one with date-only
                            ' formats and one with date-time formats. The loop then exits at i =
                            ' 14.
                            obj = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 13
                            obj = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Items(i)
                    Items(i) = New CYRIBEXSystemTable.NSDOut_ItemName(obj)
                    ' Same fallback as the sports table: an empty DispName takes OutName.
                    If String.IsNullOrEmpty(Items(i).DispName) Then Items(i).DispName = Items(i).OutName
                    Items(i).ColNo = ii
                    If Not ValueInfo Is Nothing Then
                        Items(i).ValueInfo = ValueInfo
                    End If
                    ii += 1
                    i += 1
                Loop
                tmpCYRIBEXOut_ItemNameInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Write table for the turnaround catalogue: 13 rows at positions 0 to 12. Its
    ''' CYRIBEX_GoodsTurnaroundInfo_TextIndex members follow the field order of output rows 0 to 12.
    ''' </summary>
    Public Class CYRIBEXWrite_GoodsTurnaroundInfoInfo
        Public Items() As NSDWrite_ItemName
        Public Sub New()
            Try
                Dim i As Integer = 0
                'コントロール変更情報
                Do While (True)
                    Dim obj() As Object = Nothing
                    Select Case (i)
                        Case 0
                            ' This table uses CYRIBEX_GoodsTurnaroundInfo_TextIndex, while the
                            ' sports write table uses NSD_GoodsSportsInfo_TextIndex. The other six
                            ' elements are identical in every row of both tables.
                            obj = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            obj = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_HinName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            obj = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Kikaku, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            obj = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_SCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            obj = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Color, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            obj = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Size, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            obj = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Tani, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            obj = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_MeisaiBikou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            obj = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_DGetCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            obj = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            obj = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            obj = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_LinkDataParentID, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            obj = {100, CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            ' i = 13 exits, leaving 13 rows.
                            Exit Do
                    End Select
                    ' Grows by one slot per pass and keeps the earlier rows. A failure in any step
                    ' leaves only the rows already added.
                    ReDim Preserve Items(i)
                    Items(i) = New CYRIBEXSystemTable.NSDWrite_ItemName(obj)
                    i += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Search layout for the Galdenex catalogue, with three columns. It defines no index enum, so
    ''' positions 0 to 2 have no named constants.
    ''' </summary>
    Public Class CYRIBEXSearch_GoodsGaldenexInfo
        ''' <summary>
        ''' After a full run, holds 商品№, 品名 and クール at indices 0, 1 and 2.
        ''' </summary>
        Public Item() As CYRIBEXSystemTable.NSDSearch_ItemName = Nothing
        ''' <summary>
        ''' Same loop with three Cases; i = 3 exits. No output or write rows are built for this
        ''' catalogue here, and CYRIBEXOut_GoodsGaldenexInfoInfo below has no members in this part
        ''' of the partial class.
        ''' </summary>
        Public Sub New()
            Try
                Dim i As Integer = 0
                'コントロール
                Do While (True)
                    Dim obj() As Object = Nothing
                    Select Case (i)
                        Case 0
                            obj = {"商品№", StrPub_Field_Name_No, 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 1
                            obj = {"品名", "Str_HinName", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case 2
                            ' Str_Cool is the only column in this table that neither of the other
                            ' two search tables has.
                            obj = {"クール", "Str_Cool", 100, "", "", CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case Else
                            Exit Do
                    End Select
                    ' Grows by one slot per pass as in the other constructors. If the item
                    ' constructor throws, the Catch ends the loop and Item keeps the rows added
                    ' before it.
                    ReDim Preserve Item(i)
                    Item(i) = New CYRIBEXSystemTable.NSDSearch_ItemName(obj)
                    i += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
    Partial Public Class CYRIBEXOut_GoodsGaldenexInfoInfo
    End Class
#End Region
End Class
