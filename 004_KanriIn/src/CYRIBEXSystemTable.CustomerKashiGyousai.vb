' Builds fixed column tables for the customer tables: search-list columns, export columns and
' write-field layouts for the Kashi, Gyousai and TypeC variants. Each constructor steps a counter
' through a Select Case and turns each case into a positional Object array. It then grows its
' array by one with ReDim Preserve and wraps the Object array in the matching item type, so an
' entry's index equals its case number. A constructor stops when the counter reaches Case Else or
' the For bound runs out, and it catches and discards any exception, keeping the entries already
' built. The search enums name positions in their Item arrays, the export table numbers its
' columns and attaches a value lookup to one column, and the Gyousai write and export tables list
' their first fifteen fields in the same order.
Partial Public Class CYRIBEXSystemTable
    Implements IDisposable

    Partial Public Class CYRIBEXWrite_CustomerKashiInfo
        ''' <summary>
        ''' Filled by the constructor with one entry per defined case, in case order. Cases 0
        ''' through 14 are defined, so there are 15 entries at indexes 0 to 14, and index n holds
        ''' the field whose text index was chosen in Case n.
        ''' </summary>
        Public Items() As CYRIBEXWrite_ItemName

        ''' <summary>
        ''' Builds Items one entry at a time: pick the text index for the current Count, pack it
        ''' into a seven-element array, append, then advance Count until Case Else ends the loop.
        ''' </summary>
        Public Sub New()
            ' Any exception from building an entry is caught and ignored below. Items then holds
            ' only the entries appended before the failure, or stays Nothing if the first one
            ' fails.
            Try
                Dim WKTable As New CYRIBEXOut_ItemNameInfo
                ' Set to a different member of the CustomerKashiInfo text-index enum in each case,
                ' then boxed into element 1 of the value array. That element is the only value
                ' that differs between the cases of this class.
                Dim TextIndexNo As CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex
                ' Count, not i, selects the case. Both start at 0 and rise together, because every
                ' pass either appends exactly one entry or leaves the loop.
                Dim Count As Integer = 0
                Dim CYRIBEXWrite_ItemName_Value As Object()
                ' The bound of 100 only caps the loop. The real end is Case Else at Count 15, so
                ' adding a field means adding a Case, not changing this bound.
                For i As Integer = 0 To 100
                    CYRIBEXWrite_ItemName_Value = Nothing
                    ' Case numbers must run without gaps from 0. The first missing number hits
                    ' Case Else, and every case after it is never reached.
                    Select Case Count
                        '-------------------------------------------------------------
                        Case 0  'No
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_No
                            ' Positional layout read by the CYRIBEXWrite_ItemName constructor:
                            ' 100, the text index, 0, the STYLE_NotChange text style, False, -1,
                            ' -1. The order of the elements matters, not their names.
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 1   '名称
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_Name
                            ' Same values as Case 0 except the text index, which is used the same
                            ' way in the cases below.
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 2   'ECode
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_ECode
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 3   'Code1
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_1Code
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 4 ' 3Code
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_3Code
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 5 'OtodokeCode
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_OtodokeCode
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 6 'ChainCode
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_ChainCode
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 7  'TCode
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_TCode
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 8  'TName
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_TName
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 9  'MakerCode
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_MakerCode
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 10  'CalcStyle
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_CalcStyle
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 11  'Memo
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_Memo
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 12  'UseKind
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_UseKind
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 13  'LinkDataParentID
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_LinkDataParentID
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 14  'DataInputLastDay
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerKashiInfo_TextIndex.Txt_DataInputLastDay
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        ' Reached when Count is 15, after the last defined field.
                        Case Else
                            ' Leaving before the ReDim means no empty trailing slot is added, so
                            ' Items ends with exactly 15 entries.
                            Exit For

                    End Select
                    ' Grows Items to Count + 1 elements and keeps the earlier ones. For example,
                    ' Count 0 gives length 1 and Count 14 gives length 15. Each pass copies the
                    ' array.
                    ReDim Preserve Items(Count)
                    ' Stored at index Count, so the entry position matches the case number and the
                    ' text-index order.
                    Items(Count) = New CYRIBEXWrite_ItemName(CYRIBEXWrite_ItemName_Value)
                    Count += 1
                Next
                WKTable = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    '<Summary>
    '行細明細用リスト
    '</Summary>
    Public Class CYRIBEXSearch_CustomerGyousaiInfo
        ''' <summary>
        ''' The values 0, 1 and 2 match the positions of the Item entries built in Cases 0, 1 and 2.
        ''' For example, Item(Index_DataInputLastDay) is the update-date column. Reordering the
        ''' cases without reordering this enum makes the names point at the wrong columns.
        ''' </summary>
        Public Enum CYRIBEX_SearchIndexNo
            Index_No
            Index_Name
            Index_DataInputLastDay
        End Enum
        ''' <summary>
        ''' Starts as Nothing and receives three entries from the constructor. It stays Nothing if
        ''' the first entry fails to build.
        ''' </summary>
        Public Item() As CYRIBEXSearch_ItemName = Nothing
        '<Summary>
        '行細明細用リスト
        '</Summary>
        Public Sub New()
            ' An exception while building an entry is discarded, leaving Item with whatever was
            ' appended before it.
            Try
                ' All three search columns share the Style_All display style.
                Dim WKDispListStyle As CYRIBEXSystemTable.CYRIBEXSearch_ItemName.CYRIBEXDispListStyle = CYRIBEXSystemTable.CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All
                ' Declared without an initializer. A VB Integer starts at 0, so the first pass
                ' runs Case 0.
                Dim Count As Integer
                For i As Integer = 0 To 100
                    Dim SetField As Object() = Nothing
                    Select Case Count
                        Case 0 '取引先№
                            ' Six positional elements for CYRIBEXSearch_ItemName: header label,
                            ' field name, 100, two empty strings and the display style. The field
                            ' name comes from a shared constant or from a literal such as
                            ' "Str_Name".
                            SetField = {"取引先№", StrPub_Field_Name_No,
                                100, "", "", WKDispListStyle}
                        Case 1 '得意先
                            SetField = {"得意先名", "Str_Name",
                                100, "", "", WKDispListStyle}
                        Case 2 '更新日
                            SetField = {"更新日", StrPub_Field_Name_DataInputLastDay,
                                100, "", "", WKDispListStyle}
                        Case Else

                            ' At Count 3 this leaves the whole constructor, not just the loop.
                            ' That matches Exit For here only because nothing follows the loop.
                            Exit Sub
                    End Select
                    ' Grows Item to Count + 1 elements while keeping earlier entries, so the third
                    ' pass ends with three entries.
                    ReDim Preserve Me.Item(Count)
                    Me.Item(Count) = New CYRIBEXSearch_ItemName(SetField)
                    Count += 1
                Next
            Catch ex As Exception

            End Try

        End Sub
    End Class
    Public Class CYRIBEXOut_CustomerGyousaiInfo
        ''' <summary>
        ''' Sixteen columns, indexes 0 to 15, built by the constructor. Each carries its own ColNo
        ''' equal to its index.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName

        '<Summary>
        '行細明細用リスト
        '</Summary>
        Public Sub New()
            Try
                ' Source of the ValueInfo attached to the UseKind column in Case 12.
                Dim WKTable As New CYRIBEXOut_ItemNameInfo
                Dim WKItemInfo As CYRIBEXOut_ItemName_ValueInfo
                Dim Count As Integer = 0
                ' A separate column counter. It starts at 0 and increments with Count on every
                ' appended column, so ColNo always equals the array index.
                Dim ColNo As Integer = 0
                ' The bound of 15 ends the loop right after the sixteenth column, so Case Else is
                ' not reached with this bound. A new column needs both a new Case and a higher
                ' bound.
                For i As Integer = 0 To 15
                    ' Cleared on every pass, so the ValueInfo set for UseKind is applied to that
                    ' column only and not carried into the columns after it.
                    WKItemInfo = Nothing
                    Dim SetField As Object() = Nothing
                    Select Case Count
                        Case 0 '取引先№
                            ' Ten positional elements for CYRIBEXOut_ItemName: header label, field
                            ' name, -1, -1, an empty string, run style Run_Normal, 0, a format
                            ' string, "@", and a flag. Columns 0 to 13 all use an empty format
                            ' string, "@" and True.
                            SetField = {"取引先№", StrPub_Field_Name_No,
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 1 '得意先
                            SetField = {"得意先名", "Str_Name",
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 2 'お届先№
                            SetField = {"お届先コード", "Str_OtodokeCode",
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 3 'お届先名
                            SetField = {"お届先名", "Str_OtodokeName",
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 4 '住所
                            SetField = {"お届先住所", "Str_OtodokeAddress",
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 5 '取引先名
                            SetField = {"取引先名", "Str_TName",
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 6 '取引区分
                            SetField = {"取引区分", "Str_TKbn",
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 7 '分類コード
                            SetField = {"分類コード", "Str_BunruiCode",
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 8
                            SetField = {"伝票区分", "Str_DenpyouKbn",
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 9
                            SetField = {"取引コード", "Str_TCode",
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 10
                            SetField = {"明細備考名", "Str_MeisaiBikou",
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 11 ' メモ
                            SetField = {"メモ", StrPub_Field_Name_Memo,
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 12 ' 使用種類
                            SetField = {"使用種類", StrPub_Field_Name_UseKind,
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                            ' This is the only case that sets WKItemInfo. The value comes from
                            ' GetItemNameValueInfo_UseInfo and is attached after the column is
                            ' built.
                            WKItemInfo = WKTable.GetItemNameValueInfo_UseInfo
                        Case 13
                            SetField = {"連動親データID", "Int64_LinkDataParentID",
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 14
                            ' First of two columns on the same update-date field. Element 7 uses
                            ' .NET custom date letters (MM for month), and element 8 holds a
                            ' different lowercase pattern.
                            SetField = {"更新日", StrPub_Field_Name_DataInputLastDay,
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 15
                            ' Second column on the same update-date field, this time with the time
                            ' of day. HH is the 24-hour hour in element 7. It is the only column
                            ' whose last element is False.
                            SetField = {"更新日時", StrPub_Field_Name_DataInputLastDay,
                                -1, -1, "",
                                CYRIBEXSystemTable.CYRIBEX_OutItemRunStyle.Run_Normal,
                                0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        Case Else
                            Exit For

                    End Select
                    ' Grows Items by one and keeps earlier columns, so after Count 15 the array
                    ' holds 16 entries.
                    ReDim Preserve Items(Count)
                    Items(Count) = New CYRIBEXOut_ItemName(SetField)
                    ' If the constructor leaves DispName empty, the output name is copied in, so a
                    ' column never ends up with a blank display name.
                    If String.IsNullOrEmpty(Items(Count).DispName) = True Then
                        Items(Count).DispName = Items(Count).OutName
                    End If
                    ' Numbers columns in build order. For example, the Case 14 date column gets
                    ' ColNo 14 and the Case 15 date-time column gets ColNo 15.
                    Items(Count).ColNo = ColNo
                    ' Only a column whose Case assigned WKItemInfo gets a ValueInfo here. Every
                    ' other column keeps whatever the CYRIBEXOut_ItemName constructor gave it.
                    If WKItemInfo Is Nothing = False Then
                        Items(Count).ValueInfo = WKItemInfo
                    End If
                    ' Both counters must advance together, or ColNo and the array index drift
                    ' apart.
                    ColNo += 1
                    Count += 1
                Next
                WKTable = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class
    Public Class CYRIBEXWrite_CustomerGyousaiInfo
        ''' <summary>
        ''' Fifteen entries, indexes 0 to 14, each built from a seven-element value array in case
        ''' order.
        ''' </summary>
        Public Items() As CYRIBEXWrite_ItemName

        Public Sub New()
            ' A failure while building an entry is caught and ignored, leaving Items with the
            ' entries appended before it.
            Try
                Dim WKTable As New CYRIBEXOut_ItemNameInfo
                ' Typed to the CustomerGyousaiInfo text-index enum, not the Kashi one. The two
                ' classes use separate enums even where the member names match.
                Dim TextIndexNo As CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex
                ' Selects the case and is the next index in Items. It rises by one per appended
                ' entry.
                Dim Count As Integer = 0
                Dim CYRIBEXWrite_ItemName_Value As Object()
                ' The bound of 100 only caps the loop. Case Else at Count 15 ends it.
                For i As Integer = 0 To 100
                    CYRIBEXWrite_ItemName_Value = Nothing
                    ' Cases 0 through 14 follow the same field order as
                    ' CYRIBEXOut_CustomerGyousaiInfo. Only the export layout adds a second date
                    ' column at 15.
                    Select Case Count
                        '-------------------------------------------------------------
                        Case 0  'No
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_No
                            ' Same seven-element layout and fixed values as the Kashi write table.
                            ' Only the text index changes from case to case.
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 1   '名称
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_Name
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 2  'お届先コード
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_OtodokeCode
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 3  'お届先名
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_OtodokeName
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 4 ' お届先住所
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_OtodokeAddress
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 5 'TName
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_TName
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 6  'TKbn
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_TKbn
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 7  'BunruiCode
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_BunruiCode
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 8  'DenpyouKbn
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_DenpyouKbn
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 9  'TCode
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_TCode
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 10  'MeisaiBikou
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_MeisaiBikou
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 11  'Memo
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_Memo
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 12  'UseKind
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_UseKind
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 13  'LinkDataParentID
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_LinkDataParentID
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        Case 14  'DataInputLastDay
                            TextIndexNo = CYRIBEXSystemTableWrite.CYRIBEX_CustomerGyousaiInfo_TextIndex.Txt_DataInputLastDay
                            CYRIBEXWrite_ItemName_Value = New Object() {100, TextIndexNo,
                                                        0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                        False,
                                                        -1,
                                                         -1}
                        ' Reached at Count 15, one past the last defined field.
                        Case Else
                            ' Exiting before the ReDim means no empty slot is appended after the
                            ' fifteenth entry.
                            Exit For

                    End Select
                    ' Grows Items to Count + 1 entries while keeping the earlier ones.
                    ReDim Preserve Items(Count)
                    ' The entry index equals the case number, which keeps this table aligned with
                    ' the export columns for Cases 0 to 14.
                    Items(Count) = New CYRIBEXWrite_ItemName(CYRIBEXWrite_ItemName_Value)
                    Count += 1
                Next
                WKTable = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    '<Summary>
    '請求先マスタータイプCの設定
    '</Summary>
    Public Class CYRIBEXSearch_CustomerTypeCInfo
        ''' <summary>
        ''' The values 0, 1 and 2 equal the positions of the entries built in Cases 0, 1 and 2
        ''' below. The cases and this enum must change together.
        ''' </summary>
        Public Enum CYRIBEX_SearchIndexNo
            Index_No
            Index_Name
            Index_DataInputLastDay
        End Enum
        ''' <summary>
        ''' Nothing until the constructor appends its three entries.
        ''' </summary>
        Public Item() As CYRIBEXSearch_ItemName = Nothing
        '<Summary>
        '行細明細用リスト
        '</Summary>
        Public Sub New()
            ' An exception is discarded, and Item keeps the entries built before it.
            Try
                ' One display style, Style_All, shared by every column of this search table.
                Dim WKDispListStyle As CYRIBEXSystemTable.CYRIBEXSearch_ItemName.CYRIBEXDispListStyle = CYRIBEXSystemTable.CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All
                ' No initializer, so Count starts at the Integer default of 0.
                Dim Count As Integer
                For i As Integer = 0 To 100
                    Dim SetField As Object() = Nothing
                    Select Case Count
                        Case 0 '取引先№
                            ' Six positional elements: header label, field name, 100, two empty
                            ' strings and the display style.
                            SetField = {"取引先№", StrPub_Field_Name_No,
                                100, "", "", WKDispListStyle}
                        Case 1 '得意先
                            ' Same field name "Str_Name" as the Gyousai search table, but with a
                            ' different header label.
                            SetField = {"お得意先", "Str_Name",
                                100, "", "", WKDispListStyle}
                        Case 2 '更新日
                            SetField = {"更新日", StrPub_Field_Name_DataInputLastDay,
                                100, "", "", WKDispListStyle}
                        Case Else

                            ' Leaves the constructor at Count 3, so Item ends with three entries.
                            Exit Sub
                    End Select
                    ' Grows Item to Count + 1 elements and keeps the earlier entries.
                    ReDim Preserve Me.Item(Count)
                    Me.Item(Count) = New CYRIBEXSearch_ItemName(SetField)
                    Count += 1
                Next
            Catch ex As Exception

            End Try

        End Sub
    End Class
    Partial Public Class CYRIBEXOut_CustomerTypeCInfo
        ''' <summary>
        ''' Declared with no initializer, so it is Nothing until some code assigns it.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName
    End Class
End Class
