' Builds fixed column definitions for customer types C and E as arrays of item descriptors held by
' nested classes. Each constructor counts from zero through a Select Case, turns the matching
' object array into an NSDOut_ItemName, NSDWrite_ItemName or NSDSearch_ItemName, and grows its
' array with ReDim Preserve until the counter reaches Case Else. The output classes also set each
' item's column number and its display-name fallback, and attach value info from an
' NSDOut_ItemNameInfo to the usage-kind item. The search class pairs its array with an enum whose
' values are the array positions. Each instance builds its arrays once, in its constructor.
Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDOut_CustomerTypeCInfo
        ''' <summary>
        ''' Filled by the constructor with ten entries at indices 0 to 9, where each index also
        ''' equals that item's ColNo.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' The loop counter picks one Case per pass, and Case Else leaves the loop before the
        ''' ReDim, so no empty slot is ever appended at the end.
        ''' </summary>
        Public Sub New()
            ' Any exception is caught and discarded, so a failure while building an entry leaves
            ' Items holding only the entries built before it, or Nothing if the first one fails,
            ' and the caller sees no error.
            Try
                Dim ItemMngr As NSDOut_ItemNameInfo
                Dim ItemNameList() As Object
                Dim ValueInfo As NSDOut_ItemName_ValueInfo

                Dim ItemCount As Integer
                Dim ItemColNo As Integer

                ItemCount = 0
                ItemColNo = 0

                ' Used in this constructor only as the source of the value info attached to the
                ' usage-kind entry.
                ItemMngr = New NSDOut_ItemNameInfo

                Do
                    ' Both are cleared on every pass so that value info picked up by one Case
                    ' cannot carry over to the entries after it.
                    ItemNameList = Nothing
                    ValueInfo = Nothing

                    ' Cases must be numbered consecutively from 0, because the first number with
                    ' no Case hits Case Else and ends the loop, and any entries numbered after
                    ' such a gap would never be added.
                    Select Case ItemCount
                        Case 0
                            ItemNameList = New Object() {"取引先№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 1
                            ItemNameList = New Object() {"お得意先", "Str_Name", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 2
                            ItemNameList = New Object() {"取引先", "Str_TName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 3
                            ItemNameList = New Object() {"分類コードA", "Str_BunruiCodeA", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 4
                            ItemNameList = New Object() {"分類コードB", "Str_BunruiCodeB", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 5
                            ItemNameList = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 6
                            ItemNameList = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' This is the only entry in this class that receives value info, and
                            ' the assignment happens after the NSDOut_ItemName is built.
                            ValueInfo = ItemMngr.GetItemNameValueInfo_UseInfo

                        Case 7
                            ItemNameList = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 8
                            ' Cases 8 and 9 read the same field and differ only in their pair of
                            ' format strings and their final flag, giving a date-only column and a
                            ' date-and-time column from one value.
                            ItemNameList = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 9
                            ItemNameList = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        Case Else
                            Exit Do
                    End Select

                    ' Grows the array by one and keeps the existing entries, so if ItemCount is 3
                    ' the array goes from indices 0..2 to 0..3 before the new entry is stored at
                    ' 3.
                    ReDim Preserve Me.Items(ItemCount)
                    Me.Items(ItemCount) = New NSDOut_ItemName(ItemNameList)

                    'Header_OutNameとDispNameが指定されていない場合は、OutName（項目名）を使う
                    '（Search時は基本1項目に1つしかないため半角30文字に丸められてデータが欠落するケースは発生しないため）
                    If String.IsNullOrEmpty(Me.Items(ItemCount).DispName) = True Then
                        Me.Items(ItemCount).DispName = Me.Items(ItemCount).OutName
                    End If

                    ' ItemColNo and ItemCount start at 0 and go up together, so each ColNo equals
                    ' the array index, and the date-and-time entry at Case 9 gets column 9.
                    Me.Items(ItemCount).ColNo = ItemColNo

                    ' Only overwritten when a Case set it, so the other entries keep whatever
                    ' ValueInfo the NSDOut_ItemName constructor gave them.
                    If ValueInfo IsNot Nothing Then
                        Me.Items(ItemCount).ValueInfo = ValueInfo
                    End If
                    ItemColNo = ItemColNo + 1

                    ItemCount = ItemCount + 1
                Loop

                ItemMngr = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class
'------------------------------------------------------
    Public Class NSDWrite_CustomerTypeCInfo
        ''' <summary>
        ''' Holds nine entries at indices 0 to 8, in the same field order as the first nine output
        ''' entries of the type C class, with no entry matching the date-and-time output column.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' Follows the same grow-by-one loop as the output constructor, but it sets no column
        ''' number or display name after building each entry.
        ''' </summary>
        Public Sub New()
            Try
                Dim ItemMngr As NSDOut_ItemNameInfo
                Dim ItemList() As Object

                Dim ItemCount As Integer
                Dim ItemColNo As Integer

                ItemCount = 0
                ItemColNo = 0

                ItemMngr = New NSDOut_ItemNameInfo

                Do
                    ItemList = Nothing

                    Select Case ItemCount
                        Case 0
                            ' Every entry shares the same values except its second element, which
                            ' is the member of NSD_CustomerTypeCInfo_TextIndex for that field.
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 1
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_Name, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 2
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_TName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 3
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_BunruiCodeA, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 4
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_BunruiCodeB, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 5
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 6
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 7
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 8
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeCInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case Else
                            Exit Do
                    End Select

                    ' When Case Else exits at ItemCount 9, the array holds indices 0 to 8.
                    ReDim Preserve Me.Items(ItemCount)
                    Me.Items(ItemCount) = New NSDWrite_ItemName(ItemList)

                    ItemCount = ItemCount + 1
                Loop

                ItemMngr = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Defines the four searchable fields for customer type E and the enum that gives their
    ''' positions in the Item array.
    ''' </summary>
    Public Class NSDSearch_CustomerTypeEInfo
        '検索時のインデックス番号
        Public Enum NSD_SearchIndexNo
            ''' <summary>
            ''' Each value equals the position at which the constructor stores that field, so
            ''' reordering the Cases requires renumbering these members to match.
            ''' </summary>
            Index_No = 0
            Index_Name = 1
            Index_HatyutenCode = 2
            Index_DataInputLastDay = 3
        End Enum


        ''' <summary>
        ''' Starts as Nothing and stays Nothing if building the first entry throws, because the
        ''' exception is swallowed below.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        Public Sub New()
            Try
                Dim NewItemInfo() As Object
                Dim ItemCount As Integer

                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle
                ItemCount = 0

                ' Set once before the loop, so all four entries get Style_All.
                DispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All

                Do
                    NewItemInfo = Nothing

                    Select Case ItemCount
                        Case 0
                            NewItemInfo = New Object() {"取引先№", StrPub_Field_Name_No, 100, "", "", DispListStyle}

                        Case 1
                            NewItemInfo = New Object() {"お得意先", "Str_Name", 100, "", "", DispListStyle}

                        Case 2
                            ' Stored at position 2, which matches Index_HatyutenCode.
                            NewItemInfo = New Object() {"発注店コード", "Str_HatyutenCode", 100, "", "", DispListStyle}

                        Case 3
                            NewItemInfo = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}

                        Case Else
                            ' Exit Sub ends the constructor directly rather than leaving the loop,
                            ' so any statement added after the loop would never run.
                            Exit Sub
                    End Select

                    ' After the four Cases run, Item holds indices 0 to 3, which match the enum
                    ' values.
                    ReDim Preserve Me.Item(ItemCount)
                    Me.Item(ItemCount) = New NSDSearch_ItemName(NewItemInfo)

                    ItemCount = ItemCount + 1
                Loop

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Output column definitions for customer type E. It uses the same building loop as the type C
    ''' output class, but with sixteen entries at indices 0 to 15.
    ''' </summary>
    Public Class NSDOut_CustomerTypeEInfo
        Public Items() As NSDOut_ItemName
        Public Sub New()
            Try
                Dim ItemMngr As NSDOut_ItemNameInfo
                Dim ItemNameList() As Object
                Dim ValueInfo As NSDOut_ItemName_ValueInfo

                Dim ItemCount As Integer
                Dim ItemColNo As Integer

                ItemCount = 0
                ItemColNo = 0

                ItemMngr = New NSDOut_ItemNameInfo

                Do
                    ItemNameList = Nothing
                    ValueInfo = Nothing

                    ' As in the type C class, the Cases must stay consecutive, the usage-kind
                    ' entry (12) is the one that gets value info, and 14 and 15 read the same date
                    ' field with different formats.
                    Select Case ItemCount
                        Case 0
                            ItemNameList = New Object() {"取引先№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 1
                            ItemNameList = New Object() {"お得意先", "Str_Name", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 2
                            ItemNameList = New Object() {"納品場所", "Str_NouhinArea", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 3
                            ItemNameList = New Object() {"取引先コード", "Str_TCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 4
                            ItemNameList = New Object() {"取引先", "Str_TName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 5
                            ItemNameList = New Object() {"発注者", "Str_Hatyuusya", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 6
                            ItemNameList = New Object() {"納品区分", "Str_NouhinKbn", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 7
                            ItemNameList = New Object() {"発注店コード", "Str_HatyutenCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 8
                            ItemNameList = New Object() {"発注店名", "Str_HatyutenName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 9
                            ItemNameList = New Object() {"受領確認コード", "Str_JyuryouCheckCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 10
                            ItemNameList = New Object() {"受領確認者", "Str_JyuryouCheckName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 11
                            ItemNameList = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 12
                            ItemNameList = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Attached to entry 12 after construction, and ValueInfo is cleared
                            ' again at the top of the next pass.
                            ValueInfo = ItemMngr.GetItemNameValueInfo_UseInfo

                        Case 13
                            ItemNameList = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 14
                            ' Case 15 reads this same field with a time-of-day format and a False
                            ' final flag, and otherwise matches this entry.
                            ItemNameList = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 15
                            ItemNameList = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        Case Else
                            Exit Do
                    End Select

                    ReDim Preserve Me.Items(ItemCount)
                    ' The entry must be stored before the checks below, because they read and
                    ' update Me.Items(ItemCount).
                    Me.Items(ItemCount) = New NSDOut_ItemName(ItemNameList)
                    'Header_OutNameとDispNameが指定されていない場合は、OutName（項目名）を使う
                    '（Search時は基本1項目に1つしかないため半角30文字に丸められてデータが欠落するケースは発生しないため）
                    If String.IsNullOrEmpty(Me.Items(ItemCount).DispName) = True Then
                        Me.Items(ItemCount).DispName = Me.Items(ItemCount).OutName
                    End If
                    ' Equals the array index here as well, so the date-and-time entry at Case 15
                    ' gets column 15.
                    Me.Items(ItemCount).ColNo = ItemColNo
                    If ValueInfo IsNot Nothing Then
                        Me.Items(ItemCount).ValueInfo = ValueInfo
                    End If
                    ItemColNo = ItemColNo + 1

                    ItemCount = ItemCount + 1
                Loop

                ItemMngr = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class
'------------------------------------------------------
    Public Class NSDWrite_CustomerTypeEInfo
        ''' <summary>
        ''' Holds fifteen entries at indices 0 to 14, in the same field order as the first fifteen
        ''' type E output entries, with each one keyed by an NSD_CustomerTypeEInfo_TextIndex member.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        Public Sub New()
            Try
                Dim ItemMngr As NSDOut_ItemNameInfo
                Dim ItemList() As Object

                Dim ItemCount As Integer
                Dim ItemColNo As Integer

                ItemCount = 0
                ItemColNo = 0

                ItemMngr = New NSDOut_ItemNameInfo

                Do
                    ItemList = Nothing

                    ' A Case number with no matching Case ends the list, so new fields must take
                    ' the next number, 15.
                    Select Case ItemCount
                        Case 0
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 1
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_Name, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 2
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_NouhinArea, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 3
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_TCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 4
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_TName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 5
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_Hatyuusya, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 6
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_NouhinKbn, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 7
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_HatyutenCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 8
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_HatyutenName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 9
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_JyuryouCheckCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 10
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_JyuryouCheckName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 11
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 12
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 13
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 14
                            ItemList = New Object() {100, NSDSystemTableWrite.NSD_CustomerTypeEInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case Else
                            Exit Do
                    End Select

                    ' When Case Else exits at ItemCount 15, the array holds indices 0 to 14.
                    ReDim Preserve Me.Items(ItemCount)
                    Me.Items(ItemCount) = New NSDWrite_ItemName(ItemList)

                    ItemCount = ItemCount + 1
                Loop

                ItemMngr = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class
'------------------------------------------------------
    Partial Public Class NSDSearch_CustomerSportInfo
        ''' <summary>
        ''' Declared without an initializer, so it stays Nothing until assigned.
        ''' </summary>
        Public Item() As NSDSearch_ItemName
    End Class

End Class
