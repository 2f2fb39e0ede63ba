Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "NSDWrite_CustomerHyakaten02Info 書き込み用得意先百花店02期間情報テーブル"
    Partial Public Class NSDWrite_CustomerHyakaten02Info

        ''' <summary>
        ''' Fills the class's Items array with one write-item descriptor per text box, in order from
        ''' Case 0 to Case 27. After a normal run Items holds 28 entries, and Items(k) describes the
        ''' text index chosen by Case k. Every descriptor is built from the same seven values except
        ''' the second, which is the NSD_CustomerHyakaten02Info_TextIndex member. Changing a shared
        ''' setting therefore means editing every case, not just one.
        ''' </summary>
        Public Sub New()

            ' Any exception raised while building a descriptor ends construction silently through
            ' the empty Catch. Items then keeps the slots created so far. The slot being filled at
            ' the moment of failure stays Nothing, because the array is grown before the New
            ' NSDWrite_ItemName call runs.
            Try
                ' i is both the Select Case selector and the target array index, so the case
                ' numbers must stay consecutive from 0. A gap, for example going from Case 5
                ' straight to Case 7, would reach Case Else at 6 and drop every later entry.
                Dim i As Integer = 0

                ' The loop has no exit test of its own. It ends only when i reaches a value no
                ' Case handles, or when an exception leaves the Try block.
                Do

                    ' The explicit Nothing initializer clears the row on every pass. Each handled
                    ' case assigns it before it is read, and Case Else leaves the loop before it
                    ' could be used.
                    Dim RowItems As Object() = Nothing


                    ' Each case yields a seven-element row that is passed unchanged to the
                    ' NSDWrite_ItemName constructor. The values are positional, so the element
                    ' order inside every array must match the order that constructor reads them
                    ' in.
                    Select Case i
                        ' First descriptor: 100, the Txt_No text index, 0, STYLE_NotChange, False,
                        ' -1, -1. Every later case repeats this layout and differs only in the
                        ' text index.
                        Case 0
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_No, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}
                        Case 1
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_Name, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}
                        Case 2
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_IDCode, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}
                        Case 3
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_HCode, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}
                        Case 4
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_MiseCode, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}
                        Case 5
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_SiireKeitai, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 6
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_HinbetuNo, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 7
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_A, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 8
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_Nefuda, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 9
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TaxKind, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 10
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TCode, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 11
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_BR, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 12
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TName, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 13
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_NouhinArea, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 14
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_MisedashiArea, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 15
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_UribaName, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 16
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_NaisenNo, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 17
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_Tantousya, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 18
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_NefudaHouHou, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 19
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_ColumnB, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 20
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_ColumnC, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 21
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_ColumnD, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 22
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TaxCalc1, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 23
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TaxCalc2, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 24
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_Memo, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 25
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_UseKind, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        ' This row is indented differently from its neighbours but holds the same
                        ' seven values, with the Txt_LinkDataParentID text index in second place.
                        Case 26
                            RowItems = {100, _
                            NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_LinkDataParentID, _
                            0, _
                            NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                            False, _
                            -1, _
                            -1}
                        ' This is the last handled value. The next pass, with i = 28, falls
                        ' through to Case Else, which leaves exactly 28 descriptors.
                        Case 27
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_DataInputLastDay, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        ' In a normal run this is reached with i = 28. Leaving here skips the
                        ' ReDim below, so Items never gains an empty trailing slot.
                        Case Else
                            Exit Do
                    End Select

                    ' ReDim Preserve resizes Items to upper bound i, which is i + 1 elements, and
                    ' keeps the descriptors already stored. With i = 0 it creates the array, so
                    ' Items needs no prior allocation. Because the array is resized on every pass,
                    ' building 28 entries performs 28 resizes.
                    ReDim Preserve Items(i)
                    ' The descriptor lands at the same position as its case number. For example,
                    ' Case 8 builds the Txt_Nefuda descriptor into Items(8).
                    Items(i) = New NSDWrite_ItemName(RowItems)

                    ' The counter advances only after the store, so the next pass targets both the
                    ' next case and the next empty slot.
                    i += 1
                Loop



            Catch ex As Exception
            End Try

        End Sub

    End Class
#End Region

#Region "NSDSearch_CustomerKaguInfo 得意先検索用"
    ''' <summary>
    ''' Describes the columns offered when searching this table. Each of the three enum members
    ''' yields one NSDSearch_ItemName, stored in Item at the position equal to the member's value.
    ''' </summary>
    Public Class NSDSearch_CustomerKaguInfo

        ''' <summary>
        ''' These values are 0, 1 and 2. They serve as Select Case labels and as array positions.
        ''' Inserting a member renumbers every member after it. A new member without a matching Case
        ''' ends the loop at that value, which also drops all members after it.
        ''' </summary>
        Enum NSD_SearchIndexNo
            Index_No
            Index_Name
            Index_DataInputLastDay
        End Enum

        ''' <summary>
        ''' Starts as Nothing and stays Nothing if the first descriptor fails to build. Otherwise it
        ''' holds one entry per enum member reached before the loop ended.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        ''' <summary>
        ''' Builds Item in enum order and swallows any exception, leaving whatever entries were
        ''' stored before the failure.
        ''' </summary>
        Public Sub New()

            Try
                ' Compared against the enum members in the Select Case, so it must start at 0, the
                ' value of Index_No.
                Dim ItemIndex As Integer = 0
                ' One display style, Style_All, is shared by all three rows. Changing it here
                ' changes every search column at once.
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                ' Ends when ItemIndex passes the last enum value, or when an exception leaves the
                ' Try block.
                Do
                    ' Reset to Nothing on each pass; every handled case assigns it before use.
                    Dim RowItems As Object() = Nothing

                    Select Case ItemIndex
                        Case NSD_SearchIndexNo.Index_No
                            ' Row layout is caption, field name, 100, two empty strings, then the
                            ' display style. The field name comes from the shared
                            ' StrPub_Field_Name_No constant.
                            RowItems = {"取引先№", StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        Case NSD_SearchIndexNo.Index_Name
                            ' Unlike the other two rows, the field name here is the literal
                            ' "Str_Name" rather than a shared constant. Renaming that field means
                            ' editing this string, and the same literal in the other classes
                            ' below.
                            RowItems = {"得意先名", "Str_Name", 100, "", "", DispListStyle}
                        Case NSD_SearchIndexNo.Index_DataInputLastDay
                            ' Uses the same shared field constant as the last-input-day columns in
                            ' the output tables, so this search column and those columns read one
                            ' field.
                            RowItems = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else
                            ' ItemIndex = 3 lands here after the three enum values, ending the
                            ' loop with Item(0) to Item(2) filled.
                            Exit Do
                    End Select

                    ' Grows Item to ItemIndex + 1 slots and keeps the earlier ones. On the first
                    ' pass this replaces the initial Nothing with a one-element array.
                    ReDim Preserve Item(ItemIndex)
                    Item(ItemIndex) = New NSDSearch_ItemName(RowItems)

                    ' Advances to the next enum value. The enum has no explicit numbers, so its
                    ' members are consecutive and no value is skipped.
                    ItemIndex += 1

                Loop

            Catch ex As Exception
            End Try

        End Sub

    End Class
#End Region

#Region "NSDOut_CustomerKaguInfo 出力用得意先加具テーブル"
    ''' <summary>
    ''' Defines the columns produced when this table is output. Each case builds an NSDOut_ItemName
    ''' from a ten-element row. The loop then gives it a display-name fallback and a column number.
    ''' The use-kind column also receives a value-info object from a shared NSDOut_ItemNameInfo
    ''' helper. A normal run yields 14 columns.
    ''' </summary>
    Public Class NSDOut_CustomerKaguInfo

        ''' <summary>
        ''' Filled by the constructor. An entry's position in this array always equals its ColNo.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' Builds Items case by case. Any exception is swallowed, leaving the columns built up to
        ''' that point and possibly a Nothing slot at the failing position.
        ''' </summary>
        Public Sub New()

            Try
                ' Selects the case and the array slot.
                Dim Index As Integer = 0
                ' Increments in lockstep with Index and is never adjusted separately, so ColNo
                ' always equals the entry's array position. For example, the 使用種類 column at Case
                ' 10 gets ColNo 10.
                Dim ColIndex As Integer = 0

                ' Created once before the loop and reused. Only its GetItemNameValueInfo_UseInfo
                ' result is taken, and only for the use-kind column.
                Dim items_Obj As New NSDOut_ItemNameInfo
                ' Runs until Index reaches a value with no Case, or until an exception leaves the
                ' Try block.
                Do
                    Dim RowItems As Object() = Nothing
                    ' The explicit "= Nothing" matters here. A Visual Basic local declared inside
                    ' a loop without an initializer keeps its value from the previous pass.
                    ' Without it, the value info set in Case 10 would also be attached to Cases
                    ' 11, 12 and 13.
                    Dim ItemVallue_ADD As NSDOut_ItemName_ValueInfo = Nothing
                    ' Rows hold ten positional values: caption, field name, -1, -1, an empty
                    ' string, the Run_Normal run style, 0, and a format string that is empty
                    ' except on the two date columns. Next comes a second format, "@" on plain
                    ' columns and a date pattern on the date columns. Last is a flag that is True
                    ' on every row except the final date-time one.
                    Select Case Index
                        Case 0
                            ' The field name comes from the shared StrPub_Field_Name_No constant,
                            ' while most other rows spell their field names as literals.
                            RowItems = {"取引先№", _
                                        StrPub_Field_Name_No, _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 1
                            RowItems = {"得意先名", _
                                        "Str_Name", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 2
                            RowItems = {"営業所コード", _
                                        "Str_EigyousyoCode", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 3
                            RowItems = {"営業所名", _
                                        "Str_EigyousyoName", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 4
                            RowItems = {"取引区分", _
                                        "Str_TorihikiKbn", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 5
                            RowItems = {"ご注文者", _
                                        "Str_OrderName", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 6
                            RowItems = {"取引先コード", _
                                        "Str_TCode", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 7
                            RowItems = {"取引先名", _
                                        "Str_TName", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 8
                            RowItems = {"明細備考名", _
                                        "Str_MeisaiBikou", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 9
                            RowItems = {"メモ", _
                                        StrPub_Field_Name_Memo, _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 10
                            RowItems = {"使用種類", _
                                        StrPub_Field_Name_UseKind, _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                            ' Only this column receives a value-info object. It is stored after
                            ' the NSDOut_ItemName is built, replacing the ValueInfo the new item
                            ' had.
                            ItemVallue_ADD = items_Obj.GetItemNameValueInfo_UseInfo()
                        ' The field name here is "Int64_LinkDataParentID", yet the ninth value is
                        ' still "@", the same as the text columns.
                        Case 11
                            RowItems = {"連動親データID", _
                            "Int64_LinkDataParentID", _
                            -1, _
                            -1, _
                            "", _
                            NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                0, _
                            "", _
                            "@", _
                            True}
                        ' This case and the next both read the StrPub_Field_Name_DataInputLastDay
                        ' field, so one source field feeds two output columns. They differ only in
                        ' their two format strings and the final flag.
                        Case 12
                            ' The eighth value keeps only year, month and day. The ninth is a
                            ' separate pattern with different letter case, so the two should not
                            ' be treated as interchangeable.
                            RowItems = {"更新日", _
                                        StrPub_Field_Name_DataInputLastDay, _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "yyyy/MM/dd", _
                                        "yyyy/m/d", _
                                        True}
                        ' This column repeats the last-input-day field with a time part, written
                        ' in .NET custom format specifiers where HH is the 24-hour hour.
                        Case 13
                            ' This is the only row whose tenth value is False; every other row
                            ' passes True.
                            RowItems = {"更新日時", _
                                        StrPub_Field_Name_DataInputLastDay, _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                        0, _
                                        "yyyy/MM/dd HH:mm:ss", _
                                        "yyyy/m/d h:mm:ss", _
                                        False}
                        ' Index 14 lands here, so Items ends with 14 entries numbered ColNo 0
                        ' through 13.
                        Case Else
                            Exit Do
                    End Select

                    ' Grows Items to Index + 1 slots and keeps the earlier entries. On the first
                    ' pass this creates the array.
                    ReDim Preserve Items(Index)
                    ' The constructor receives the whole row. The checks below read the DispName
                    ' and OutName it produces.
                    Items(Index) = New NSDOut_ItemName(RowItems)

                    ' When the row yields no display name, the output name is copied in. DispName
                    ' stays empty only if OutName is empty as well.
                    If String.IsNullOrEmpty(Items(Index).DispName) = True Then
                        Items(Index).DispName = Items(Index).OutName
                    End If
                    ' Column numbers are zero-based and follow case order. Reordering the cases
                    ' reorders the output columns.
                    Items(Index).ColNo = ColIndex

                    ' Nothing on every pass except the use-kind one, because the variable is reset
                    ' at the top of each pass.
                    If ItemVallue_ADD IsNot Nothing Then
                        Items(Index).ValueInfo = ItemVallue_ADD
                    End If

                    ' Both counters advance together at the end of the pass, keeping ColNo equal
                    ' to the array position.
                    ColIndex += 1
                    Index += 1
                Loop

                ' Drops the helper reference only on a normal exit. After an exception the Catch
                ' skips this line, and the local simply goes out of scope.
                items_Obj = Nothing

            Catch ex As Exception
            End Try

        End Sub
    End Class
#End Region

#Region "NSDWrite_CustomerKaguInfo 書き込み用得意先加具情報テーブル"
    ''' <summary>
    ''' Input descriptors for the Kagu table, in the same seven-element layout as the Hyakaten02
    ''' write table. Its 13 text indexes run in the same order as the first 13 columns of
    ''' NSDOut_CustomerKaguInfo, which adds one extra date-time column at the end.
    ''' </summary>
    Public Class NSDWrite_CustomerKaguInfo
        ''' <summary>
        ''' Starts as Nothing. The constructor grows it to 13 entries in case-number order.
        ''' </summary>
        Public Items() As NSDWrite_ItemName


        ''' <summary>
        ''' Builds Items with one NSDWrite_ItemName per case, from Case 0 to Case 12. Any exception
        ''' ends construction silently and leaves the entries stored so far.
        ''' </summary>
        Public Sub New()

            Try
                ' Serves as both selector and array index. Cases must stay numbered 0, 1, 2 and so
                ' on without gaps, or the loop stops at the first missing number.
                Dim i As Integer = 0
                Do
                    Dim RowItems As Object() = Nothing

                    ' Each row differs from the others only in its NSD_CustomerKaguInfo_TextIndex
                    ' member. The 100, 0, STYLE_NotChange, False, -1 and -1 values are repeated in
                    ' every case.
                    Select Case i
                        Case 0
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_No, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}
                        Case 1
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_Name, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}
                        Case 2
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_EigyousyoCode, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 3
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_EigyousyoName, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}


                        Case 4
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_TorihikiKbn, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}
                        Case 5
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_OrderName, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}


                        Case 6
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_TCode, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 7
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_TName, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 8
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_MeisaiBikou, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}


                        Case 9
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_Memo, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        Case 10
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_UseKind, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        ' Same values as its neighbours despite the different indentation, with
                        ' Txt_LinkDataParentID as the text index.
                        Case 11
                            RowItems = {100, _
                            NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_LinkDataParentID, _
                            0, _
                            NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                            False, _
                            -1, _
                            -1}
                        ' Last handled value. The following pass, with i = 13, exits the loop.
                        Case 12
                            RowItems = {100, _
                                        NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_DataInputLastDay, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, _
                                        -1, _
                                        -1}

                        ' Reached with i = 13, leaving Items(0) to Items(12) filled.
                        Case Else
                            Exit Do
                    End Select

                    ' Resizes Items to upper bound i while keeping the earlier descriptors. On the
                    ' first pass, with i = 0, it creates the array.
                    ReDim Preserve Items(i)
                    Items(i) = New NSDWrite_ItemName(RowItems)

                    ' Moves to the next case number only after the current descriptor is stored.
                    i += 1
                Loop

            Catch ex As Exception
            End Try

        End Sub

    End Class
#End Region

#Region "NSDSearch_CustomerKashiInfo 得意先検索用"
    ''' <summary>
    ''' Offers the same three search columns as NSDSearch_CustomerKaguInfo, with identical captions,
    ''' field names, width values and style. The two classes are independent, so an edit to one is
    ''' not reflected in the other.
    ''' </summary>
    Public Class NSDSearch_CustomerKashiInfo

        ''' <summary>
        ''' These values double as Select Case labels and array positions. Adding a member needs a
        ''' matching Case, or the loop ends at that value.
        ''' </summary>
        Enum NSD_SearchIndexNo
            Index_No
            Index_Name
            Index_DataInputLastDay
        End Enum

        ''' <summary>
        ''' Nothing until the first descriptor is stored, and still Nothing if that first
        ''' construction throws.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        Public Sub New()

            Try
                Dim ItemIndex As Integer = 0
                ' All three rows share Style_All.
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim RowItems As Object() = Nothing

                    ' Matches ItemIndex against the enum values 0, 1 and 2. Any other value ends
                    ' the loop.
                    Select Case ItemIndex
                        Case NSD_SearchIndexNo.Index_No
                            RowItems = {"取引先№", StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        Case NSD_SearchIndexNo.Index_Name
                            ' Uses the literal "Str_Name", like the Kagu search class, rather than
                            ' a shared field-name constant.
                            RowItems = {"得意先名", "Str_Name", 100, "", "", DispListStyle}
                        Case NSD_SearchIndexNo.Index_DataInputLastDay
                            RowItems = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else
                            ' ItemIndex = 3 ends the loop with three entries.
                            Exit Do
                    End Select

                    ' Grows Item one slot per pass while keeping the earlier entries.
                    ReDim Preserve Item(ItemIndex)
                    Item(ItemIndex) = New NSDSearch_ItemName(RowItems)

                    ItemIndex += 1

                Loop

            Catch ex As Exception
            End Try

        End Sub

    End Class
#End Region

#Region "NSDOut_CustomerKashiInfo 出力用得意先テーブル"
    ''' <summary>
    ''' Output columns for the Kashi table, built the same way as NSDOut_CustomerKaguInfo: a
    ''' ten-element row per case, then a display-name fallback, a sequential ColNo and an optional
    ''' value-info object. It yields 16 columns. Its middle columns differ from the Kagu table, and
    ''' the use-kind value info is attached at Case 12 instead of Case 10.
    ''' </summary>
    Public Class NSDOut_CustomerKashiInfo

        ''' <summary>
        ''' Filled in case order. An entry's position in this array equals its ColNo.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        Public Sub New()

            Try
                Dim Index As Integer = 0
                ' Increments together with Index, so ColNo 0 to 15 match the array positions.
                Dim ColIndex As Integer = 0

                ' Helper used only to fetch the use-kind value info in Case 12.
                Dim items_Obj As New NSDOut_ItemNameInfo
                Do
                    Dim RowItems As Object() = Nothing
                    ' Must be reset on every pass. Without the "= Nothing" initializer, the
                    ' use-kind value info would carry over into the link-ID and date columns after
                    ' it.
                    Dim ItemVallue_ADD As NSDOut_ItemName_ValueInfo = Nothing
                    ' Each row uses the same ten-position layout as the Kagu output table. Only
                    ' the caption, field name, the two format strings on the date rows and the
                    ' final flag vary.
                    Select Case Index
                        Case 0
                            RowItems = {"取引先№", _
                                        StrPub_Field_Name_No, _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 1
                            RowItems = {"得意先名", _
                                        "Str_Name", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 2
                            RowItems = {"得意先eネットコード", _
                                        "Str_ECode", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 3
                            RowItems = {"請求先", _
                                        "Str_1Code", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 4
                            RowItems = {"三次店", _
                                        "Str_3Code", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 5
                            RowItems = {"お届先", _
                                        "Str_OtodokeCode", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 6
                            RowItems = {"チェーン店", _
                                        "Str_ChainCode", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 7
                            RowItems = {"取引先コード", _
                                        "Str_TCode", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 8
                            RowItems = {"取引先名", _
                                        "Str_TName", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 9
                            RowItems = {"メーカーコード", _
                                        "Str_MakerCode", _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        ' "Int_CalcStyle" is another integer-named field that still passes "@" as
                        ' its ninth value, as text columns do.
                        Case 10
                            RowItems = {"計算スタイル", _
                            "Int_CalcStyle", _
                            -1, _
                            -1, _
                            "", _
                            NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                0, _
                            "", _
                            "@", _
                            True}
                        Case 11
                            RowItems = {"メモ", _
                                        StrPub_Field_Name_Memo, _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                        Case 12
                            RowItems = {"使用種類", _
                                        StrPub_Field_Name_UseKind, _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "", _
                                        "@", _
                                        True}
                            ' Attached only to this use-kind column; the variable is reset before
                            ' the next case runs.
                            ItemVallue_ADD = items_Obj.GetItemNameValueInfo_UseInfo()
                        Case 13
                            RowItems = {"連動親データID", _
                            "Int64_LinkDataParentID", _
                            -1, _
                            -1, _
                            "", _
                            NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                0, _
                            "", _
                            "@", _
                            True}
                        ' The date-only and date-time columns that follow read the same
                        ' StrPub_Field_Name_DataInputLastDay field, with different format strings.
                        Case 14

                            RowItems = {"更新日", _
                                        StrPub_Field_Name_DataInputLastDay, _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                         0, _
                                        "yyyy/MM/dd", _
                                        "yyyy/m/d", _
                                        True}
                        Case 15
                            ' Only this last row passes False as its tenth value.
                            RowItems = {"更新日時", _
                                        StrPub_Field_Name_DataInputLastDay, _
                                        -1, _
                                        -1, _
                                        "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                        0, _
                                        "yyyy/MM/dd HH:mm:ss", _
                                        "yyyy/m/d h:mm:ss", _
                                        False}
                        ' Index 16 reaches here, leaving 16 columns.
                        Case Else
                            Exit Do
                    End Select


                    ' Grows Items to Index + 1 slots and keeps the columns already built.
                    ReDim Preserve Items(Index)
                    Items(Index) = New NSDOut_ItemName(RowItems)

                    ' Falls back to OutName when the row produced no display name.
                    If String.IsNullOrEmpty(Items(Index).DispName) = True Then
                        Items(Index).DispName = Items(Index).OutName
                    End If
                    ' Assigned after construction, so the ColNo comes from ColIndex rather than
                    ' from the row values.
                    Items(Index).ColNo = ColIndex

                    ' True only for the use-kind column.
                    If ItemVallue_ADD IsNot Nothing Then
                        Items(Index).ValueInfo = ItemVallue_ADD
                    End If

                    ColIndex += 1
                    Index += 1
                Loop


                ' Reached only when the loop exits normally. An exception skips it through the
                ' empty Catch.
                items_Obj = Nothing

            Catch ex As Exception
            End Try

        End Sub
    End Class
#End Region

#Region "NSDWrite_CustomerKashiInfo 書き込み用得意先情報テーブル"
    Partial Public Class NSDWrite_CustomerKashiInfo

    End Class
#End Region

End Class
