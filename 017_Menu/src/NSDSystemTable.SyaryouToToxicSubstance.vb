' Builds fixed column and field definition tables for several record lists. The Nisugata,
' HaikibutuName and ToxicSubstance lists each get a search table of NSDSearch_ItemName, an output
' table of NSDOut_ItemName and a write table of NSDWrite_ItemName, and the Syaryou list gets a
' write table. Each constructor shown runs the same pattern: a counter picks a Select Case branch
' that returns one positional Object array, that array becomes an item appended with ReDim
' Preserve, and Case Else ends the loop, so the number of cases fixes the row count. Output tables
' also fill empty display names, number their columns in row order and attach use-kind value info
' to one row. The classes share no state; a caller creates an instance and reads its public array.
' Exceptions are swallowed inside each constructor, so a failure yields a shorter array or Nothing
' rather than an error.
Option Explicit On

Imports Common

Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class CYRIBEXWrite_SyaryouInfo
        ''' <summary>
        ''' Items stays Nothing until the first row is appended; after a normal run it holds eight
        ''' entries, indexes 0 through 7, in the order of the Select Case below.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' Takes no arguments, so the table contents are fixed; callers read Items right after New.
        ''' </summary>
        Public Sub New()
            ' Any exception from building a row is caught and dropped, so the constructor still
            ' returns. Items then holds only the rows appended before the failure, or Nothing if
            ' row 0 failed, so code that indexes Items by position cannot rely on all eight rows
            ' existing in that case.
            Try
                ' iRow is both the case selector and the array index, so the case numbers must
                ' stay contiguous from 0; a gap would hit Case Else and end the loop early,
                ' dropping every later row.
                Dim iRow As Integer = 0

                ' The loop has no condition; its only normal exit is the Exit Do in Case Else,
                ' reached here when iRow is 8.
                Do
                    ' Buf is declared with = Nothing inside the loop body, so it is reset on each
                    ' pass; in VB a local declared in a loop body without an initializer keeps its
                    ' value from the previous pass.
                    Dim Buf() As Object = Nothing
                    Select Case iRow
                        Case 0
                            ' Each row is a positional Object array, so the compiler does not
                            ' check element count, order or types. They must match what the
                            ' NSDWrite_ItemName constructor expects. All rows here differ
                            ' only in the TextIndex member in the second slot.
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_No, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 社有車№
                        Case 1
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_SyaryouBangou, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 車両番号
                        Case 2
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_Syasyu, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 車種/製造者
                        Case 3
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_SyasyuNo, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 車種型式
                        Case 4
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_Bunrui1, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 分類
                        Case 5
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_Memo, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Mod 2017.13.14 メモ
                        Case 6
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_UseKind, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 使用種類
                        ' Row 7 is the last case; to add a row, insert Case 8 ahead of Case Else,
                        ' and the array grows on its own because the ReDim runs once per pass.
                        Case 7
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Syaryou_TextIndex.Txt_DataInputLastDay, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 更新日(数値：空白)


                        ' Acts as the terminator: it leaves the loop before the ReDim, so no empty
                        ' trailing slot is added.
                        Case Else
                            Exit Do
                    End Select

                    ' Grows the array to iRow + 1 elements and keeps the earlier rows; without
                    ' Preserve each pass would wipe the rows already built. Example: at iRow 3,
                    ' Items goes from indexes 0..2 to 0..3, and index 3 stays Nothing until the
                    ' next line fills it.
                    ReDim Preserve Items(iRow)
                    ' The element constructor reads Buf by position; a Buf of the wrong length or
                    ' types only fails here at run time, the Catch hides it, and Items ends at the
                    ' previous row.
                    Items(iRow) = New CYRIBEXSystemTable.NSDWrite_ItemName(Buf)


                    ' The increment comes last so the next pass both selects the next case and
                    ' appends at the next index.
                    iRow += 1
                Loop

            Catch ex As Exception

            End Try
        End Sub

    End Class
    ''' <summary>
    ''' Four search columns for the Nisugata list, built with the same counter, Select Case and
    ''' ReDim Preserve loop; note the array is named Item here, not Items as in the output and write
    ''' tables.
    ''' </summary>
    Public Class CYRIBEXSearch_Nisugata
        ''' <summary>
        ''' Explicitly Nothing until filled, and it stays Nothing if row 0 throws.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        Public Sub New()
            Try
                Dim iRow As Integer = 0
                ' Set once to Style_All and passed by the rows that use it, so changing it here
                ' changes all of those rows together.
                Dim DispStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim Buf() As Object = Nothing
                    Select Case iRow
                        Case 0
                            ' The second slot names the data field; this row uses the shared
                            ' StrPub_Field_Name_No constant, while other rows give field names as
                            ' string literals.
                            Buf = New Object() {"荷姿№", StrPub_Field_Name_No, 100, "", "", DispStyle}
                        Case 1
                            ' The field slot can hold two field names joined with +, so this one
                            ' column covers Str_Contents1 and Str_Contents2 together;
                            ' NSDSearch_ItemName receives the text as written.
                            Buf = New Object() {"内容", "Str_Contents1+Str_Contents2", 100, "", "", DispStyle}
                        Case 2
                            ' This row puts the Boolean True in the slot the other rows fill with
                            ' DispStyle; since Buf is an Object array, both compile and the value
                            ' is passed on unchanged.
                            Buf = New Object() {"分類", "Str_Bunrui1", 100, "", "", True}               'Mod 2017.14.25 分類
                        Case 3
                            Buf = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispStyle}
                        Case Else
                            Exit Do
                    End Select
                    ' Same grow-then-assign step as the write tables: index iRow is added and rows
                    ' 0 to iRow - 1 are kept.
                    ReDim Preserve Item(iRow)
                    Item(iRow) = New NSDSearch_ItemName(Buf)
                    iRow += 1
                Loop

            Catch ex As Exception

            End Try

        End Sub
    End Class
    ''' <summary>
    ''' Nine output columns for the Nisugata list. Besides building each NSDOut_ItemName from Buf,
    ''' the loop fills DispName when it is empty, numbers ColNo and attaches value info to the
    ''' use-kind row.
    ''' </summary>
    Public Class CYRIBEXOut_NisugataInfo
        Public Items() As NSDOut_ItemName
        Public Sub New()
            Try
                Dim iRow As Integer = 0
                ' iCol is kept apart from iRow, but both start at 0 and rise together, so ColNo
                ' always equals the array index; incrementing only one of them on some pass would
                ' make the two diverge.
                Dim iCol As Integer = 0
                ' One helper instance is created before the loop and reused; only case 6 calls it.
                Dim clsItemNameInfo As New NSDOut_ItemNameInfo
                Do
                    Dim Buf() As Object = Nothing
                    ' Declared with = Nothing inside the loop, so it is cleared every pass;
                    ' without the initializer the value info set on row 6 would carry into rows 7
                    ' and 8 and be attached to them too.
                    Dim ItemNameValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case iRow
                        Case 0
                            ' Slot layout per row: label, field, two -1 values, an empty string,
                            ' Run_Normal, 0, a format string, a pattern that is "@" on the text
                            ' rows, and a final Boolean.
                            Buf = New Object() {"荷姿№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ' The combined content column reads both fields through one +
                            ' expression; rows 2 and 3 expose the same two fields as separate
                            ' columns.
                            Buf = New Object() {"内容", "Str_Contents1+Str_Contents2", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            ' The two split content rows end in False, as does the date-time row
                            ' 8; the combined row and the remaining rows end in True.
                            Buf = New Object() {"内容(上段)", "Str_Contents1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}   'Mod 2017.14.25 上段＝内容の変数へ
                        Case 3
                            Buf = New Object() {"内容(下段)", "Str_Contents2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}   'Mod 2017.14.25 下段＝内容の変数へ
                        Case 4
                            Buf = New Object() {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}            'Add 2017.14.25 分類
                        Case 5
                            Buf = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            Buf = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, _
                                                "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}         'Add 2017.14.23 使用種類（0:使わない 1:使う）
                            ' Only this row obtains value info; it is applied to the item after
                            ' construction, below.
                            ItemNameValueInfo = clsItemNameInfo.GetItemNameValueInfo_UseInfo()
                        Case 7
                            ' Rows 7 and 8 read the same DataInputLastDay field and differ only in
                            ' their formats and final flag. The eighth slot uses .NET custom
                            ' format casing, where MM is month, mm minutes and HH a 24-hour hour,
                            ' while the ninth puts lowercase mm in the month position. Keep each
                            ' slot's notation when editing: swapping MM for mm in the eighth slot
                            ' would print minutes where the month belongs.
                            Buf = New Object() {"更新日", _
                                                StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}         'Add 2017.02.13 更新日(yyyymmdd＝yyyy/mm/dd)
                        Case 8
                            ' A second column over the same field that adds the time of day; the
                            ' ninth slot here uses single-letter m, d and h.
                            Buf = New Object() {"更新日時", _
                                                StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}       'Add 2017.02.13 更新日時

                        Case Else
                            ' Reached at iRow = 9, which leaves nine columns, indexes 0 to 8.
                            Exit Do
                    End Select
                    ReDim Preserve Items(iRow)
                    ' The item is built first; the steps below then patch fields that the
                    ' constructor left at their defaults.
                    Items(iRow) = New NSDOut_ItemName(Buf)
                    ' Fallback: when DispName comes back null or empty, OutName is copied in, so a
                    ' column has a display name whenever OutName has text.
                    If String.IsNullOrEmpty(Items(iRow).DispName) Then
                        Items(iRow).DispName = Items(iRow).OutName
                    End If
                    ' Assigned after construction, so it overrides any column number the
                    ' constructor set.
                    Items(iRow).ColNo = iCol
                    ' ValueInfo is assigned only when a case set it. Every other row keeps
                    ' whatever NSDOut_ItemName gave it by default.
                    If Not ItemNameValueInfo Is Nothing Then                        'Add 2017.14.23 使用種類値属性
                        Items(iRow).ValueInfo = ItemNameValueInfo
                    End If

                    iCol += 1
                    iRow += 1
                Loop
                ' Drops the local reference once the loop ends; if an exception jumps to Catch
                ' this is skipped and the local simply goes out of scope.
                clsItemNameInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Seven write items for the Nisugata list, rows 0 to 6. Contents1 and Contents2 are separate
    ''' rows and there is no combined row, unlike the search and output tables.
    ''' </summary>
    Public Class CYRIBEXWrite_NisugataInfo
        Public Items() As NSDWrite_ItemName
        Public Sub New()
            Try
                Dim iRow As Integer = 0

                Do
                    Dim Buf() As Object = Nothing
                    Select Case iRow
                        Case 0
                            ' Rows use the CYRIBEX_Nisugata_TextIndex members. Because the slot
                            ' is Object, a member from another list's TextIndex enum would still
                            ' compile.
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_No, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 荷姿№
                        Case 1
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_Contents1, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.14.25 可変　上段分を内容(内容１)記入として
                        Case 2
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_Contents2, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 内容(内容2)(下段)
                        Case 3
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_Bunrui1, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.14.25 分類
                        Case 4
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_Memo, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Mod 2017.13.14 メモ
                        Case 5
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_UseKind, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 使用種類
                        Case 6
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_DataInputLastDay, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 更新日(数値：空白)


                        ' Reached at iRow = 7, so Items ends with seven elements.
                        Case Else
                            Exit Do
                    End Select

                    ReDim Preserve Items(iRow)
                    ' Same positional build as the Syaryou write table; a failing row here also
                    ' ends Items at the previous index.
                    Items(iRow) = New CYRIBEXSystemTable.NSDWrite_ItemName(Buf)


                    iRow += 1
                Loop

            Catch ex As Exception

            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Same four search columns as the Nisugata search apart from the row 0 label; here every row,
    ''' row 2 included, passes DispStyle.
    ''' </summary>
    Public Class CYRIBEXSearch_HaikibutuName
        Public Item() As NSDSearch_ItemName = Nothing
        Public Sub New()
            Try
                Dim iRow As Integer = 0
                Dim DispStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim Buf() As Object = Nothing
                    Select Case iRow
                        Case 0
                            ' Only the label differs from the Nisugata row 0; the field constant
                            ' is shared.
                            Buf = New Object() {"廃棄物№", StrPub_Field_Name_No, 100, "", "", DispStyle}
                        Case 1
                            Buf = New Object() {"内容", "Str_Contents1+Str_Contents2", 100, "", "", DispStyle}
                        Case 2
                            Buf = New Object() {"分類", "Str_Bunrui1", 100, "", "", DispStyle}
                        Case 3
                            Buf = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispStyle}
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Item(iRow)
                    Item(iRow) = New NSDSearch_ItemName(Buf)
                    iRow += 1
                Loop

            Catch ex As Exception

            End Try

        End Sub
    End Class
    ''' <summary>
    ''' Output columns for the HaikibutuName list. Row content, flags and formats match the Nisugata
    ''' output table apart from the row 0 label, so the two tables stay in step only if they are
    ''' edited together.
    ''' </summary>
    Public Class CYRIBEXOut_HaikibutuNameInfo
        Public Items() As NSDOut_ItemName
        Public Sub New()
            Try
                Dim iRow As Integer = 0
                Dim iCol As Integer = 0
                ' A fresh helper per constructor call, so each new instance of this class builds
                ' its own column set and calls the getter again.
                Dim clsItemNameInfo As New NSDOut_ItemNameInfo
                Do
                    Dim Buf() As Object = Nothing
                    ' Cleared on every pass for the same reason as in the Nisugata output loop, so
                    ' only row 6 carries value info.
                    Dim ItemNameValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case iRow
                        Case 0
                            Buf = New Object() {"廃棄物№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Buf = New Object() {"内容", "Str_Contents1+Str_Contents2", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Buf = New Object() {"内容(上段)", "Str_Contents1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}   'Mod 2017.14.25 上段＝内容の変数へ
                        Case 3
                            Buf = New Object() {"内容(下段)", "Str_Contents2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}   'Mod 2017.14.25 下段＝内容の変数へ
                        Case 4
                            Buf = New Object() {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}            'Add 2017.14.25 分類
                        Case 5
                            Buf = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            Buf = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, _
                                                "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}         'Add 2017.14.23 使用種類（0:使わない 1:使う）
                            ' Uses the same getter as the Nisugata table, so both lists present
                            ' the use-kind column with the same value info.
                            ItemNameValueInfo = clsItemNameInfo.GetItemNameValueInfo_UseInfo()
                        Case 7
                            Buf = New Object() {"更新日", _
                                                StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}         'Add 2017.02.13 更新日(yyyymmdd＝yyyy/mm/dd)
                        ' The date-time column shares its field with row 7; its final False
                        ' differs from row 7's True.
                        Case 8
                            Buf = New Object() {"更新日時", _
                                                StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}       'Add 2017.02.13 更新日時

                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Items(iRow)
                    ' Built, then given a DispName fallback and a ColNo equal to its index, the
                    ' same sequence as the Nisugata output loop.
                    Items(iRow) = New NSDOut_ItemName(Buf)
                    If String.IsNullOrEmpty(Items(iRow).DispName) Then
                        Items(iRow).DispName = Items(iRow).OutName
                    End If
                    Items(iRow).ColNo = iCol
                    If Not ItemNameValueInfo Is Nothing Then                        'Add 2017.14.23 使用種類値属性
                        Items(iRow).ValueInfo = ItemNameValueInfo
                    End If

                    iCol += 1
                    iRow += 1
                Loop
                clsItemNameInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Seven write items using the CYRIBEX_HaikibutuName_TextIndex enum, with the same row order
    ''' and the same fixed slot values as the Nisugata write table.
    ''' </summary>
    Public Class CYRIBEXWrite_HaikibutuNameInfo
        Public Items() As NSDWrite_ItemName
        Public Sub New()
            Try
                Dim iRow As Integer = 0

                Do
                    Dim Buf() As Object = Nothing
                    Select Case iRow
                        Case 0
                            ' Rows use the CYRIBEX_HaikibutuName_TextIndex members. Because the
                            ' slot is Object, a member from another list's enum would still
                            ' compile.
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_No, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 廃棄物№
                        Case 1
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_Contents1, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.14.25 可変　上段分を内容(内容１)記入として
                        Case 2
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_Contents2, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 内容(内容2)(下段)
                        Case 3
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_Bunrui1, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.14.25 分類
                        Case 4
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_Memo, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Mod 2017.13.14 メモ
                        Case 5
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_UseKind, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 使用種類
                        Case 6
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_DataInputLastDay, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 更新日(数値：空白)


                        Case Else
                            Exit Do
                    End Select

                    ' Index 6 is the last one written on success.
                    ReDim Preserve Items(iRow)
                    Items(iRow) = New CYRIBEXSystemTable.NSDWrite_ItemName(Buf)


                    iRow += 1
                Loop

            Catch ex As Exception

            End Try
        End Sub
    End Class


    ''' <summary>
    ''' Four search columns matching the HaikibutuName search, all rows sharing DispStyle; only the
    ''' row 0 label changes.
    ''' </summary>
    Public Class CYRIBEXSearch_ToxicSubstance
        Public Item() As NSDSearch_ItemName = Nothing
        Public Sub New()
            Try
                Dim iRow As Integer = 0
                Dim DispStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim Buf() As Object = Nothing
                    Select Case iRow
                        Case 0
                            Buf = New Object() {"有害物質№", StrPub_Field_Name_No, 100, "", "", DispStyle}
                        Case 1
                            Buf = New Object() {"内容", "Str_Contents1+Str_Contents2", 100, "", "", DispStyle}
                        Case 2
                            Buf = New Object() {"分類", "Str_Bunrui1", 100, "", "", DispStyle}
                        Case 3
                            Buf = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispStyle}
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Item(iRow)
                    Item(iRow) = New NSDSearch_ItemName(Buf)
                    iRow += 1
                Loop

            Catch ex As Exception

            End Try

        End Sub
    End Class
    ''' <summary>
    ''' Nine output columns for the ToxicSubstance list, built like the other two output tables;
    ''' apart from the row 0 label, the labels, fields, formats and flags are identical.
    ''' </summary>
    Public Class CYRIBEXOut_ToxicSubstanceInfo
        Public Items() As NSDOut_ItemName
        Public Sub New()
            Try
                Dim iRow As Integer = 0
                Dim iCol As Integer = 0
                Dim clsItemNameInfo As New NSDOut_ItemNameInfo
                Do
                    Dim Buf() As Object = Nothing
                    Dim ItemNameValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case iRow
                        Case 0
                            Buf = New Object() {"有害物質№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Buf = New Object() {"内容", "Str_Contents1+Str_Contents2", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Buf = New Object() {"内容(上段)", "Str_Contents1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}   'Mod 2017.14.25 上段＝内容の変数へ
                        Case 3
                            Buf = New Object() {"内容(下段)", "Str_Contents2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}   'Mod 2017.14.25 下段＝内容の変数へ
                        Case 4
                            Buf = New Object() {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}            'Add 2017.14.25 分類
                        Case 5
                            Buf = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            Buf = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, _
                                                "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}         'Add 2017.14.23 使用種類（0:使わない 1:使う）
                            ' Value info for the use-kind row, obtained from this constructor's
                            ' own helper instance.
                            ItemNameValueInfo = clsItemNameInfo.GetItemNameValueInfo_UseInfo()
                        Case 7
                            Buf = New Object() {"更新日", _
                                                StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}         'Add 2017.02.13 更新日(yyyymmdd＝yyyy/mm/dd)
                        Case 8
                            Buf = New Object() {"更新日時", _
                                                StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}       'Add 2017.02.13 更新日時

                        Case Else
                            Exit Do
                    End Select
                    ' Grows to index iRow, keeping earlier columns, and the new item is then
                    ' patched for DispName, ColNo and value info.
                    ReDim Preserve Items(iRow)
                    Items(iRow) = New NSDOut_ItemName(Buf)
                    If String.IsNullOrEmpty(Items(iRow).DispName) Then
                        Items(iRow).DispName = Items(iRow).OutName
                    End If
                    ' Equals iRow here too, because the two counters are incremented together at
                    ' the bottom of the loop.
                    Items(iRow).ColNo = iCol
                    If Not ItemNameValueInfo Is Nothing Then                        'Add 2017.14.23 使用種類値属性
                        Items(iRow).ValueInfo = ItemNameValueInfo
                    End If

                    iCol += 1
                    iRow += 1
                Loop
                clsItemNameInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Seven write items using the CYRIBEX_ToxicSubstance_TextIndex enum, in the same order as the
    ''' other two list write tables.
    ''' </summary>
    Public Class CYRIBEXWrite_ToxicSubstanceInfo
        Public Items() As NSDWrite_ItemName
        Public Sub New()
            Try
                Dim iRow As Integer = 0

                Do
                    Dim Buf() As Object = Nothing
                    Select Case iRow
                        Case 0
                            ' Rows use the CYRIBEX_ToxicSubstance_TextIndex members. Because the
                            ' slot is Object, a member from another list's enum would still
                            ' compile.
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_No, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 有害物質№
                        Case 1
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_Contents1, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.14.25 可変　上段分を内容(内容１)記入として
                        Case 2
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_Contents2, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 内容(内容2)(下段)
                        Case 3
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_Bunrui1, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.14.25 分類
                        Case 4
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_Memo, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Mod 2017.13.14 メモ
                        Case 5
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_UseKind, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 使用種類
                        Case 6
                            Buf = New Object() {100, _
                                                CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_DataInputLastDay, _
                                                0, _
                                                CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}                    'Add 2017.13.14 更新日(数値：空白)


                        Case Else
                            Exit Do
                    End Select

                    ' Index 6 is the last one written, so Items has seven elements on success, or
                    ' fewer if a row threw.
                    ReDim Preserve Items(iRow)
                    Items(iRow) = New CYRIBEXSystemTable.NSDWrite_ItemName(Buf)


                    iRow += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class

    'Add 2023/04/25 start
    Partial Public Class CYRIBEXSearch_DisposalMethod
    End Class
    'Add 2023/04/25 end


End Class
