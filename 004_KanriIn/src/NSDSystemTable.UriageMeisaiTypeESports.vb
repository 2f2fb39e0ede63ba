' Builds fixed, ordered tables of column descriptors for sales detail records inside the
' NSDSystemTable container. Each constructor walks a counter through a Select Case, turns each
' matching case into an Object array and wraps it in one descriptor (NSDWrite_ItemName or
' NSDSearch_ItemName), growing the target array by one per pass. The loop stops at the first
' counter value with no case, so the case numbers must stay contiguous from 0. The write table
' gets 20 entries and the search table 22, in case order. NSDOut_Uriage_Meisai_Sports_InfoInfo
' only declares an Items array, which is not filled in this file.
Partial Public Class NSDSystemTable
    Implements System.IDisposable

    Partial Public Class NSDWrite_Uriage_Meisai_TypeE_InfoInfo

        ''' <summary>
        ''' Fills Items with one NSDWrite_ItemName per text index, in case order, so Items(k)
        ''' describes the entry from Case k. Every entry shares the same values apart from its text
        ''' index: 100, 0, STYLE_NotChange, False, -1 and -1.
        ''' </summary>
        Public Sub New()
            Dim i As Integer
            Dim ii As Integer
            Dim obj2() As Object
            Dim CL_NsdOut_ItemName As NSDSystemTable.NSDOut_ItemNameInfo

            Try

                ' ii is both the case selector and the next free slot in Items, so starting it at
                ' 0 makes the first entry land at index 0.
                i = 0 : ii = 0
                CL_NsdOut_ItemName = New NSDOut_ItemNameInfo
                Do While (True)
                    ' obj2 must be reset on each pass; otherwise, once ii passes the last case,
                    ' the previous array would still be set, the exit test would never fire and
                    ' the loop would keep adding copies.
                    obj2 = Nothing
                    Select Case ii
                        Case 0
                            ' Each descriptor is a seven-element array handed unchanged to the
                            ' NSDWrite_ItemName constructor, so element order must match what that
                            ' constructor reads.
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_OderNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_GoodsCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_GoodsName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_KataBan, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Suu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Tanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Kin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_MeisaiCheck, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Tekiyo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxGenkaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxGenkaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxGenkaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxBaikaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxBaikaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxBaikaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19
                            obj2 = New Object() _
                                {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    End Select

                    ' Ends the loop at the first uncovered value: after Case 19, ii becomes 20, no
                    ' case matches, obj2 stays Nothing and the loop exits with 20 entries (indices
                    ' 0 to 19).
                    If (obj2 Is Nothing) Then Exit Do
                    ' ReDim Preserve grows Items to upper bound ii while keeping the existing
                    ' entries, so the new slot is always the last one. For example, ii = 3 turns a
                    ' four-slot array into one with five slots (0 to 4 after the next pass).
                    ReDim Preserve Items(ii)
                    ' If an exception is raised here or earlier, the empty Catch leaves Items
                    ' holding the entries added before the failure.
                    Items(ii) = New NSDWrite_ItemName(obj2)
                    ii = ii + 1
                Loop
                CL_NsdOut_ItemName = Nothing
            Catch ex As Exception
                '空のエラーキャッチ　コンパイラの警告をなくすため
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Holds the ordered list of 22 searchable columns for the sports sales detail, each pairing a
    ''' Japanese label with a field name.
    ''' </summary>
    Public Class NSDSearch_Uriage_Meisai_Sports_Info
        ''' <summary>
        ''' Stays Nothing until the constructor adds its first entry.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        ''' <summary>
        ''' Works like the write table: i selects the case and is also the next index in Item. Each
        ''' entry is a six-element array of a label, a field name, 100, two empty strings and the
        ''' display style.
        ''' </summary>
        Public Sub New()
            Dim InStyle As NSDSearch_ItemName.NSDDispListStyle
            Dim i As Integer
            Dim obj2() As Object

            Try

                i = 0
                ' Taken once before the loop, so every search column gets the Style_All display
                ' style.
                InStyle = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do While (True)
                    ' Cleared each pass so that a counter value with no case leaves obj2 as
                    ' Nothing and ends the loop.
                    obj2 = Nothing
                    Select Case i
                        Case 0
                            ' The second element is the field-name string for the column. For the
                            ' first 20 entries it is a literal such as Str_DAtamagaki_LinkNo.
                            obj2 = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", InStyle}
                        Case 1
                            obj2 = New Object() {"行番号", "Str_GyouNo", 100, "", "", InStyle}
                        Case 2
                            obj2 = New Object() {"商品№のID", "Str_Goods_LinkNo", 100, "", "", InStyle}
                        Case 3
                            obj2 = New Object() {"品名", "Str_HinName", 100, "", "", InStyle}
                        Case 4
                            obj2 = New Object() {"品番", "Str_HinBan", 100, "", "", InStyle}
                        Case 5
                            obj2 = New Object() {"サイズ①", "Str_Size1", 100, "", "", InStyle}
                        Case 6
                            obj2 = New Object() {"規格", "Str_Kikaku", 100, "", "", InStyle}
                        Case 7
                            obj2 = New Object() {"数量①", "Str_Suu1", 100, "", "", InStyle}
                        Case 8
                            obj2 = New Object() {"サイズ②", "Str_Size2", 100, "", "", InStyle}
                        Case 9
                            obj2 = New Object() {"数量②", "Str_Suu2", 100, "", "", InStyle}
                        Case 10
                            obj2 = New Object() {"サイズ③", "Str_Size3", 100, "", "", InStyle}
                        Case 11
                            obj2 = New Object() {"数量③", "Str_Suu3", 100, "", "", InStyle}
                        Case 12
                            obj2 = New Object() {"サイズ④", "Str_Size4", 100, "", "", InStyle}
                        Case 13
                            obj2 = New Object() {"数量④", "Str_Suu4", 100, "", "", InStyle}
                        Case 14
                            obj2 = New Object() {"数量計", "Str_TotalSuu", 100, "", "", InStyle}
                        Case 15
                            obj2 = New Object() {"単位", "Str_Unit", 100, "", "", InStyle}
                        Case 16
                            obj2 = New Object() {"空欄", "Str_Space", 100, "", "", InStyle}
                        Case 17
                            obj2 = New Object() {"納入単価", "Str_Tanka", 100, "", "", InStyle}
                        Case 18
                            obj2 = New Object() {"金額", "Str_Kin", 100, "", "", InStyle}
                        Case 19
                            obj2 = New Object() {"明細備考", "Str_Bikou", 100, "", "", InStyle}
                        Case 20
                            ' The memo and last-update columns take their field names from the
                            ' shared StrPub_Field_Name_ values instead of literals, so they always
                            ' match whatever those values hold.
                            obj2 = New Object() {"メモ", StrPub_Field_Name_Memo, 100, "", "", InStyle}
                        Case 21
                            obj2 = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", InStyle}
                    End Select

                    ' After Case 21, i becomes 22, nothing matches and the loop ends with Item
                    ' indices 0 to 21.
                    If (obj2 Is Nothing) Then Exit Do
                    ' Grows Item by one slot and keeps the earlier entries, so each new descriptor
                    ' is appended at index i.
                    ReDim Preserve Item(i)
                    Item(i) = New NSDSearch_ItemName(obj2)
                    i = i + 1
                Loop

            Catch ex As Exception

            End Try
        End Sub

    End Class

    Partial Public Class NSDOut_Uriage_Meisai_Sports_InfoInfo
        ''' <summary>
        ''' Declared without an initializer, so Items is Nothing until some code assigns it.
        ''' </summary>
        Public Items() As NSDOut_ItemName
    End Class


End Class
