' Builds the fixed, ordered column definitions for one table's detail rows: one nested class fills
' an output list of 29 NSDOut_ItemName entries, another fills a write list of 28 NSDWrite_ItemName
' entries, and a third only declares an array of search items. Both constructors follow the same
' pattern: a counter steps through a Select Case, each case supplies an Object array, the item
' class's constructor turns that array into an entry, and the entry is appended to Items. The
' first counter value that has no case ends the loop. Positions 0 to 27 name the same fields in
' the same order in both lists, so index n refers to the same field in each list for n up to 27.
Imports SyneLin
Imports System.Math
Imports System.Text.Encoding


Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDOut_Uriage_Meisai_Sports_InfoInfo
        ''' <summary>
        ''' Fills Items with 29 output column definitions, index 0 through 28, when the class is
        ''' instantiated. Any exception is caught and discarded, so a failure leaves Items holding
        ''' only the entries added before it, and the constructor still returns normally.
        ''' </summary>
        Public Sub New()

            Try

                ' Num is both the Select Case selector and the index of the entry being added; it
                ' counts up from 0 until it reaches 29, where Case Else ends the loop.
                Dim Num As Integer = 0
                ' ColNo is incremented in step with Num, so each entry's ColNo equals its index in
                ' Items; for example, the Str_TotalSuu entry at case 14 gets ColNo 14.
                Dim ColNo As Integer = 0
                Dim pData As New NSDOut_ItemNameInfo

                ' The loop has no condition; the only exit is Case Else, so a gap in the case
                ' numbers would end the list early at the first missing value.
                Do
                    ' Data and ValueInfo are declared inside the loop, so they are reset to
                    ' Nothing on every pass, and a ValueInfo built for one entry cannot carry over
                    ' to the next.
                    Dim Data As Object() = Nothing
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case Num

                        Case 0
                            ' Every Object array follows one positional layout that is passed
                            ' unchanged to NSDOut_ItemName: a display label, a field name, two -1
                            ' values, an empty string, a run style, 0, a format pattern, "@" and a
                            ' Boolean. Only the label, the field name and the last three slots
                            ' differ between cases.
                            Data = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 1
                            Data = New Object() {"行番号", "Str_GyouNo", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}
                        Case 2
                            Data = New Object() {"商品№", "Str_Goods_LinkNo", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}
                            ' Only this entry gets a ValueInfo; every other entry keeps whatever
                            ' the NSDOut_ItemName constructor gives it, because the assignment
                            ' after the Select is skipped when ValueInfo is Nothing.
                            ValueInfo = New NSDOut_ItemName_ValueInfo
                            With ValueInfo
                                ' Value_GetLinkData sets the value style for this column; the
                                ' entry added below supplies the table and field it refers to.
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' ValueEntry is sized from ValueCount, so a count of 1 gives the
                                ' single index 0 that is filled next; raising the count needs a
                                ' matching entry for each new index.
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' The one entry names TableNo.Tbl_GoodsCommonInfo and its Str_No
                                ' field, with two empty strings as the leading arguments.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry("", "", TableNo.Tbl_GoodsCommonInfo, "Str_No")
                                ' Int_GroupNo is set to 1 here; no other entry in this list sets a
                                ' group number.
                                .Int_GroupNo = 1
                            End With

                        Case 3
                            Data = New Object() {"品名", "Str_HinName", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 4
                            Data = New Object() {"品番", "Str_HinBan", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 5
                            Data = New Object() {"サイズ①", "Str_Size1", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 6
                            Data = New Object() {"規格", "Str_Kikaku", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 7
                            Data = New Object() {"数量①", "Str_Suu1", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 8
                            Data = New Object() {"サイズ②", "Str_Size2", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 9
                            Data = New Object() {"数量②", "Str_Suu2", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 10
                            Data = New Object() {"サイズ③", "Str_Size3", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 11
                            Data = New Object() {"数量③", "Str_Suu3", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 12
                            Data = New Object() {"サイズ④", "Str_Size4", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 13
                            Data = New Object() {"数量④", "Str_Suu4", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}
                        ' Str_TotalSuu is mapped as its own field; nothing in this list computes
                        ' it from the four numbered quantity columns before it.
                        Case 14
                            Data = New Object() {"数量計", "Str_TotalSuu", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}
                        Case 15
                            Data = New Object() {"単位", "Str_Unit", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 16
                            Data = New Object() {"空欄", "Str_Space", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}
                        Case 17
                            Data = New Object() {"納入単価", "Str_Tanka", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 18
                            Data = New Object() {"金額", "Str_Kin", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 19
                            Data = New Object() {"明細備考", "Str_Bikou", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}
                        ' Cases 20 to 25 form two groups of three tax-amount columns, suffixed 1
                        ' to 3, and each one is mapped to its own field.
                        Case 20
                            Data = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 21
                            Data = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 22
                            Data = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 23
                            Data = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 24
                            Data = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 25
                            Data = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 26
                            ' From case 26 on, the field names come from StrPub_ constants rather
                            ' than literals, so these columns follow whatever names those shared
                            ' values hold.
                            Data = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1,
                                                     "", NSD_OutItemRunStyle.Run_Normal, 0, "",
                                                     "@", True}

                        Case 27
                            ' Cases 27 and 28 both map StrPub_Field_Name_DataInputLastDay, so the
                            ' same stored value appears as two columns: this one with a date-only
                            ' pattern and case 28 with date and time. They are the only entries
                            ' that set the format slots to anything other than "" and "@".
                            Data = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 28
                            ' This date-time copy is the only entry whose final Boolean is False,
                            ' and it has no counterpart in the write list, which stops after 28
                            ' entries.
                            Data = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        ' Reached first when Num is 29; exiting here skips the append below, so no
                        ' entry is ever built from a Nothing Data array.
                        Case Else
                            Exit Do

                    End Select

                    ' ReDim Preserve grows Items by one element on each pass and keeps the earlier
                    ' entries, so after the loop the upper bound is 28 and Items.Length is 29.
                    ReDim Preserve Items(Num)
                    ' Items has already been enlarged at this point, so an exception thrown by the
                    ' item constructor leaves Items(Num) as Nothing at the end of the array.
                    Items(Num) = New NSDOut_ItemName(Data)
                    ' If the item class leaves DispName empty, the output name is reused, so a
                    ' column shows its OutName whenever no separate display name was set.
                    If String.IsNullOrEmpty(Items(Num).DispName) Then Items(Num).DispName = Items(Num).OutName

                    Items(Num).ColNo = ColNo
                    ' Entries without a ValueInfo keep the value set by the NSDOut_ItemName
                    ' constructor instead of having it overwritten with Nothing.
                    If ValueInfo IsNot Nothing Then
                        Items(Num).ValueInfo = ValueInfo
                    End If

                    ColNo += 1

                    Num += 1
                Loop
                pData = Nothing

            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Holds 28 write definitions, one for each text index from Txt_DAtamagaki_LinkNo to
    ''' Txt_DataInputLastDay, in the same order as the first 28 output columns.
    ''' </summary>
    Public Class NSDWrite_Uriage_Meisai_Sports_InfoInfo
        ''' <summary>
        ''' Items is Nothing until the constructor's first ReDim. Because each ReDim runs before its
        ''' NSDWrite_ItemName is built, a throw during construction leaves a trailing Nothing
        ''' element.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' Fills Items with 28 entries, index 0 to 27, and swallows any exception just as the
        ''' output list does. Unlike the output list, it sets no ColNo, DispName or ValueInfo after
        ''' building each entry.
        ''' </summary>
        Public Sub New()

            Try

                ' Num selects the case and is also the index of the new entry; Case Else first
                ' fires when Num reaches 28.
                Dim Num As Integer = 0
                Dim ColNo As Integer = 0
                Dim pData As New NSDOut_ItemNameInfo

                Do
                    Dim Data As Object() = Nothing

                    Select Case Num

                        Case 0
                            ' Every write entry uses the same layout: 100, the text index for its
                            ' field, 0, STYLE_NotChange, False and two -1 values, so only the
                            ' second element differs from case to case.
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_DAtamagaki_LinkNo,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_GyouNo,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Goods_LinkNo,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 3
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_HinName,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 4
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_HinBan,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size1,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 6
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Kikaku,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu1,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 8
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size2,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu2,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size3,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu3,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size4,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu4,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 14
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TotalSuu,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 15
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Unit,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Space,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Tanka,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 18
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Kin,
                                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Bikou,
                                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 20
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxGenkaKin1,
                                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 21
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxGenkaKin2,
                                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 22
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxGenkaKin3,
                                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 23
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxBaikaKin1,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 24
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxBaikaKin2,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 25
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxBaikaKin3,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 26
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Memo,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 27
                            ' The last write entry covers the update-date field once, matching
                            ' case 27 of the output list; the output list's date-time copy at case
                            ' 28 has no write entry.
                            Data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_DataInputLastDay,
                                                 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' Because the loop exits at 28, the write list has one fewer entry than
                        ' the output list.
                        Case Else
                            Exit Do
                    End Select

                    ' Same grow-by-one pattern as the output list; the final upper bound is 27 and
                    ' Items.Length is 28.
                    ReDim Preserve Items(Num)
                    Items(Num) = New NSDWrite_ItemName(Data)
                    Num += 1
                Loop
                pData = Nothing

            Catch ex As Exception
            End Try
        End Sub
    End Class

    Partial Public Class NSDSearch_Uriage_Meisai_Turnaround_Info
        ''' <summary>
        ''' The array field has no initializer, so it is Nothing until something assigns it, and
        ''' code that indexes it must check for Nothing first.
        ''' </summary>
        Public Item() As NSDSearch_ItemName
    End Class


End Class
