' Builds fixed column tables for three kinds of records, Nisugata, HaikibutuName and
' ToxicSubstance, as output columns, edit fields and search items. Every constructor runs the same
' loop: a Select Case on a counter picks one positional Object array per pass, the matching item
' constructor turns it into an item, and ReDim Preserve appends the item until Case Else ends the
' loop. Output tables also number their columns and attach a value table from
' CYRIBEXOut_ItemNameInfo to the use-kind column. The three output tables list the same nine
' fields and the two search tables the same four, differing only in their first label. Each table
' is rebuilt from literals every time its class is constructed.
Partial Public Class CYRIBEXSystemTable
    Implements IDisposable

    Partial Public Class CYRIBEXOut_NisugataInfo
        ''' <summary>
        ''' Fills Items with nine output columns, one per pass of the loop, in the order the cases
        ''' list them, so reordering the cases reorders both the array and the column numbers.
        ''' </summary>
        Public Sub New()
            ' An exception thrown while any item is built ends construction quietly, and Items
            ' keeps only the entries appended before it.
            Try
                ' Created before the loop so that case 6 can ask it for the use-kind value table.
                Dim SysInfo As New CYRIBEXOut_ItemNameInfo
                ' CurIndex selects the case and is also the array slot, while NowColNo is the
                ' output column number. Both start at 0 and rise together, so ColNo always equals
                ' the item's index: the date-time column from case 8 gets ColNo 8.
                Dim CurIndex As Integer = 0
                Dim NowColNo As Integer = 0
                ' Runs until a counter value with no Case branch reaches Case Else, so the number
                ' of Case branches alone decides how many columns exist.
                While (1)
                    Dim NewItem() As Object = Nothing
                    ' Reset to Nothing on every pass so that a value table picked for one column
                    ' cannot carry over into the next.
                    Dim ItemValueInfo As CYRIBEXOut_ItemName_ValueInfo = Nothing
                    Select Case CurIndex
                        Case 0
                            ' The CYRIBEXOut_ItemName constructor reads each array by position: a
                            ' label, a field name, two -1 values, an empty string, the run style,
                            ' 0, two format strings and a trailing flag. Between cases only the
                            ' label, field name, formats and flag change.
                            NewItem = {"荷姿№", StrPub_Field_Name_No, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ' The field name joins two fields with a plus sign. Cases 2 and 3
                            ' expose each half on its own, and their trailing flag is False where
                            ' this combined column's flag is True.
                            NewItem = {"内容", "Str_Contents1+Str_Contents2", _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            NewItem = {"内容(上段)", "Str_Contents1", _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 3
                            NewItem = {"内容(下段)", "Str_Contents2", _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 4
                            NewItem = {"分類", "Str_Bunrui1", _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            NewItem = {"メモ", StrPub_Field_Name_Memo, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            NewItem = {"使用種類", StrPub_Field_Name_UseKind, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only the use-kind column gets a value table from
                            ' CYRIBEXOut_ItemNameInfo. Every other column keeps whatever
                            ' ValueInfo its constructor gave it.
                            ItemValueInfo = SysInfo.GetItemNameValueInfo_UseInfo
                        Case 7
                            NewItem = {"更新日", StrPub_Field_Name_DataInputLastDay, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 8
                            NewItem = {"更新日時", StrPub_Field_Name_DataInputLastDay, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' Leaves the loop before the append below, so no empty item is added.
                            ' CurIndex is 9 at this point and Items holds indexes 0 to 8.
                            Exit While
                    End Select
                    ' Grows the array to CurIndex+1 slots and keeps the earlier items. On the
                    ' first pass this creates a one-element array even when Items is still
                    ' Nothing.
                    ReDim Preserve Items(CurIndex)
                    Items(CurIndex) = New CYRIBEXOut_ItemName(NewItem)
                    ' When the constructor left DispName empty or Nothing, the display name is
                    ' taken from OutName.
                    If String.IsNullOrEmpty(Items(CurIndex).DispName) Then
                        Items(CurIndex).DispName = Items(CurIndex).OutName
                    End If
                    Items(CurIndex).ColNo = NowColNo
                    ' Runs after DispName and ColNo are set and replaces whatever the item
                    ' constructor stored. A Nothing result from GetItemNameValueInfo_UseInfo is
                    ' skipped by this check.
                    If ItemValueInfo IsNot Nothing Then
                        Items(CurIndex).ValueInfo = ItemValueInfo
                    End If
                    NowColNo += 1
                    CurIndex += 1
                End While
                SysInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Holds seven edit-field entries, built in case order by the CYRIBEXWrite_ItemName constructor
    ''' from positional Object arrays. Compared with the output tables it has no combined-contents
    ''' entry, only one date entry and no column numbering.
    ''' </summary>
    Public Class CYRIBEXWrite_NisugataInfo
        Public Items() As CYRIBEXWrite_ItemName
        Public Sub New()
            Try
                Dim SysInfo As New CYRIBEXOut_ItemNameInfo
                Dim CurIndex As Integer = 0
                Dim NowColNo As Integer = 0
                ' Uses the same append-until-Case-Else loop as the output tables and stops after
                ' index 6, so Items has seven entries. Each entry's array position is its case
                ' number, not its TextIndex value.
                While (1)
                    Dim NewItem() As Object = Nothing
                    Select Case CurIndex
                        Case 0
                            ' Only the second element, a CYRIBEX_Nisugata_TextIndex value, differs
                            ' between cases. The other positions hold 100, 0, STYLE_NotChange,
                            ' False, -1 and -1 for every field.
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_No, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_Contents1, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_Contents2, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_Bunrui1, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_Memo, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_UseKind, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_Nisugata_TextIndex.Txt_DataInputLastDay, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit While
                    End Select
                    ReDim Preserve Items(CurIndex)
                    Items(CurIndex) = New CYRIBEXWrite_ItemName(NewItem)
                    CurIndex += 1
                End While
                SysInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Lists four search items: the number, the combined contents, Str_Bunrui1 and the last-input
    ''' date. The CYRIBEXSearch_ItemName constructor builds each one from an array of a label, a
    ''' field name, 100, two empty strings and the list style.
    ''' </summary>
    Public Class CYRIBEXSearch_HaikibutuName
        ''' <summary>
        ''' Starts as Nothing and stays Nothing if the first item constructor throws, because the
        ''' empty Catch below ends construction without appending anything.
        ''' </summary>
        Public Item() As CYRIBEXSearch_ItemName = Nothing
        Public Sub New()
            Try
                Dim Index As Integer = 0
                ' Every entry shares this one value, Style_All. To give a single entry a different
                ' style, replace AddList in that case's array.
                Dim AddList As CYRIBEXSearch_ItemName.CYRIBEXDispListStyle = CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All
                While (1)
                    Dim AddItem() As Object = Nothing
                    Select Case Index
                        Case 0
                            AddItem = {"廃棄物№", StrPub_Field_Name_No, _
                                       100, _
                                       "", "", AddList}
                        Case 1
                            ' This is the same joined field string that the output tables use for
                            ' their combined content column.
                            AddItem = {"内容", "Str_Contents1+Str_Contents2", _
                                       100, _
                                       "", "", AddList}
                        Case 2
                            AddItem = {"分類", "Str_Bunrui1", _
                                       100, _
                                       "", "", AddList}
                        Case 3
                            AddItem = {"更新日", StrPub_Field_Name_DataInputLastDay, _
                                       100, _
                                        "", "", AddList}
                        Case Else
                            ' Exit Sub works here instead of Exit While because nothing follows
                            ' the loop. Construction ends with Index at 4 and Item holding indexes
                            ' 0 to 3.
                            Exit Sub
                    End Select
                    ReDim Preserve Item(Index)
                    Item(Index) = New CYRIBEXSearch_ItemName(AddItem)
                    Index += 1
                End While
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Has the same nine columns, formats and flags as CYRIBEXOut_NisugataInfo, and only the first
    ''' label differs. Each output table is its own copy of these literals, so changing a column in
    ''' one leaves the others unchanged.
    ''' </summary>
    Public Class CYRIBEXOut_HaikibutuNameInfo
        Public Items() As CYRIBEXOut_ItemName
        Public Sub New()
            Try
                Dim SysInfo As New CYRIBEXOut_ItemNameInfo
                Dim CurIndex As Integer = 0
                Dim NowColNo As Integer = 0
                ' Ends after case 8, so Items has nine entries with ColNo 0 to 8.
                While (1)
                    Dim NewItem() As Object = Nothing
                    Dim ItemValueInfo As CYRIBEXOut_ItemName_ValueInfo = Nothing
                    Select Case CurIndex
                        Case 0
                            NewItem = {"廃棄物№", StrPub_Field_Name_No, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            NewItem = {"内容", "Str_Contents1+Str_Contents2", _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            NewItem = {"内容(上段)", "Str_Contents1", _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 3
                            NewItem = {"内容(下段)", "Str_Contents2", _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 4
                            NewItem = {"分類", "Str_Bunrui1", _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            NewItem = {"メモ", StrPub_Field_Name_Memo, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            NewItem = {"使用種類", StrPub_Field_Name_UseKind, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Called on the helper created at the top of this constructor. It runs
                            ' once per construction, and only when the counter reaches 6.
                            ItemValueInfo = SysInfo.GetItemNameValueInfo_UseInfo
                        Case 7
                            NewItem = {"更新日", StrPub_Field_Name_DataInputLastDay, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 8
                            NewItem = {"更新日時", StrPub_Field_Name_DataInputLastDay, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit While
                    End Select
                    ' Each pass adds one slot and keeps the earlier items, so entry N always comes
                    ' from case N.
                    ReDim Preserve Items(CurIndex)
                    Items(CurIndex) = New CYRIBEXOut_ItemName(NewItem)
                    If String.IsNullOrEmpty(Items(CurIndex).DispName) Then
                        Items(CurIndex).DispName = Items(CurIndex).OutName
                    End If
                    ' ColNo matches the array index here as well, so the use-kind column is column
                    ' 6 and the date-time column is column 8.
                    Items(CurIndex).ColNo = NowColNo
                    If ItemValueInfo IsNot Nothing Then
                        Items(CurIndex).ValueInfo = ItemValueInfo
                    End If
                    NowColNo += 1
                    CurIndex += 1
                End While
                SysInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Edit-field layout for waste items. It has the same seven fields as packaging types, indexed
    ''' by CYRIBEX_HaikibutuName_TextIndex.
    ''' </summary>
    Public Class CYRIBEXWrite_HaikibutuNameInfo
        ''' <summary>
        ''' After construction this holds indexes 0 to 6 in the order No, Contents1, Contents2,
        ''' Bunrui1, Memo, UseKind, DataInputLastDay.
        ''' </summary>
        Public Items() As CYRIBEXWrite_ItemName
        Public Sub New()
            Try
                Dim SysInfo As New CYRIBEXOut_ItemNameInfo
                Dim CurIndex As Integer = 0
                Dim NowColNo As Integer = 0
                While (1)
                    Dim NewItem() As Object = Nothing
                    Select Case CurIndex
                        Case 0
                            ' Uses CYRIBEX_HaikibutuName_TextIndex rather than the Nisugata enum.
                            ' The other six positions hold the same literals as in
                            ' CYRIBEXWrite_NisugataInfo.
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_No, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_Contents1, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_Contents2, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_Bunrui1, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_Memo, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_UseKind, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            NewItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_HaikibutuName_TextIndex.Txt_DataInputLastDay, 0, _
                                       CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            ' Leaves the loop with CurIndex at 7 and without appending, so no
                            ' empty entry follows Txt_DataInputLastDay.
                            Exit While
                    End Select
                    ReDim Preserve Items(CurIndex)
                    Items(CurIndex) = New CYRIBEXWrite_ItemName(NewItem)
                    CurIndex += 1
                End While
                SysInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Identical to CYRIBEXSearch_HaikibutuName except for the first label. It has the same four
    ''' fields, the same value 100 and the same Style_All list style.
    ''' </summary>
    Public Class CYRIBEXSearch_ToxicSubstance
        Public Item() As CYRIBEXSearch_ItemName = Nothing
        Public Sub New()
            Try
                Dim Index As Integer = 0
                ' Shared by all four entries. A per-entry style would need a different value in
                ' that entry's array.
                Dim AddList As CYRIBEXSearch_ItemName.CYRIBEXDispListStyle = CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All
                While (1)
                    Dim AddItem() As Object = Nothing
                    Select Case Index
                        Case 0
                            AddItem = {"有害物質№", StrPub_Field_Name_No, _
                                       100, _
                                       "", "", AddList}
                        Case 1
                            AddItem = {"内容", "Str_Contents1+Str_Contents2", _
                                       100, _
                                       "", "", AddList}
                        Case 2
                            AddItem = {"分類", "Str_Bunrui1", _
                                       100, _
                                       "", "", AddList}
                        Case 3
                            AddItem = {"更新日", StrPub_Field_Name_DataInputLastDay, _
                                       100, _
                                        "", "", AddList}
                        Case Else
                            ' Returns straight from the constructor once Index reaches 4, leaving
                            ' Item with indexes 0 to 3.
                            Exit Sub
                    End Select
                    ReDim Preserve Item(Index)
                    Item(Index) = New CYRIBEXSearch_ItemName(AddItem)
                    Index += 1
                End While
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' A third copy of the nine-column output layout. Its first label is 有害物質№, and every other
    ''' field, format and flag matches the other two output tables.
    ''' </summary>
    Public Class CYRIBEXOut_ToxicSubstanceInfo
        Public Items() As CYRIBEXOut_ItemName
        Public Sub New()
            Try
                Dim SysInfo As New CYRIBEXOut_ItemNameInfo
                Dim CurIndex As Integer = 0
                ' As in the other output tables, this rises in step with CurIndex, so each column
                ' number equals its array index.
                Dim NowColNo As Integer = 0
                While (1)
                    Dim NewItem() As Object = Nothing
                    Dim ItemValueInfo As CYRIBEXOut_ItemName_ValueInfo = Nothing
                    Select Case CurIndex
                        Case 0
                            NewItem = {"有害物質№", StrPub_Field_Name_No, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            NewItem = {"内容", "Str_Contents1+Str_Contents2", _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            NewItem = {"内容(上段)", "Str_Contents1", _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 3
                            NewItem = {"内容(下段)", "Str_Contents2", _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 4
                            NewItem = {"分類", "Str_Bunrui1", _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            NewItem = {"メモ", StrPub_Field_Name_Memo, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            NewItem = {"使用種類", StrPub_Field_Name_UseKind, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only this case fills ItemValueInfo, and the check after the append
                            ' then stores it in the use-kind item.
                            ItemValueInfo = SysInfo.GetItemNameValueInfo_UseInfo
                        Case 7
                            NewItem = {"更新日", StrPub_Field_Name_DataInputLastDay, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 8
                            NewItem = {"更新日時", StrPub_Field_Name_DataInputLastDay, _
                                        -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit While
                    End Select
                    ReDim Preserve Items(CurIndex)
                    Items(CurIndex) = New CYRIBEXOut_ItemName(NewItem)
                    ' An empty display name is replaced with OutName before the column number is
                    ' assigned.
                    If String.IsNullOrEmpty(Items(CurIndex).DispName) Then
                        Items(CurIndex).DispName = Items(CurIndex).OutName
                    End If
                    Items(CurIndex).ColNo = NowColNo
                    If ItemValueInfo IsNot Nothing Then
                        Items(CurIndex).ValueInfo = ItemValueInfo
                    End If
                    NowColNo += 1
                    CurIndex += 1
                End While
                ' Releases the helper once all nine columns are built. The use-kind item keeps the
                ' value table it was given.
                SysInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class CYRIBEXWrite_ToxicSubstanceInfo
        ''' <summary>
        ''' Declared with no initializer, so it stays Nothing until something assigns it. Unlike the
        ''' other write tables, no constructor here fills it.
        ''' </summary>
        Public Items() As CYRIBEXWrite_ItemName
    End Class
End Class
