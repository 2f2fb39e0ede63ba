' Defines the column layouts for the 百貨店_1 and 百貨店❹ customer masters: a search result list and an
' export table for each, plus an input-form table for 百貨店_1. Every constructor walks a fixed index
' range and picks a literal Object array for each index in a Select Case. It then grows its public
' array by one slot with ReDim Preserve and passes the Object array to the matching item type's
' constructor, so array position always equals the loop index. Export constructors also fill an
' empty display name from the output name, number columns from 0, and swap in usage-kind value
' info for one column. Any exception ends a constructor silently and leaves the array as built up
' to that point.
Partial Public Class NSDSystemTable
#Region "百貨店_1"

    Partial Public Class NSDSearch_CustomerHyakaten1Info

        #Region "結果テーブル位置"
        ''' <summary>
        ''' Positions of the search result columns. The constructor's Select Case compares the loop
        ''' counter with these members, so Item(k) is the column whose member equals k, with
        ''' Index_No at 0 and Index_DataInputLastDay at 4.
        ''' </summary>
        Enum NSD_SearchIndexNo
            ''' <summary>
            ''' The explicit 0 anchors the sequence, and the members that follow take 1, 2, 3 and 4
            ''' by implicit increment, so reordering members here reorders the built Item array.
            ''' </summary>
            Index_No = 0                 'No
            Index_Name
            Index_HCode
            Index_MiseBetu 'ミセベツ
            ''' <summary>
            ''' Must stay the last member and equal the constructor's loop upper bound of 4. A
            ''' member added after it is never built unless that bound is raised as well.
            ''' </summary>
            Index_DataInputLastDay 'データ最終更新時間
        End Enum
        #End Region

        ''' <summary>
        ''' Search column definitions, indexed by NSD_SearchIndexNo. This holds Nothing before the
        ''' constructor runs and five entries afterwards, or fewer if an exception stops the loop
        ''' early.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        ''' <summary>
        ''' Builds one NSDSearch_ItemName per result position, each from six values: heading text,
        ''' field name, the number 100, two empty strings and Style_All. Only the heading and field
        ''' name differ between entries.
        ''' </summary>
        Public Sub New()
            Call MyBase.New()

            Try
                ' The bound of 4 equals Index_DataInputLastDay, so each enum member gets exactly
                ' one pass.
                For i As Integer = 0 To 4 Step 1
                    ' The explicit = Nothing resets the array on every pass. In VB a Dim without
                    ' an initializer inside a loop keeps the previous iteration's value.
                    Dim datas() As Object = Nothing
                    Select Case i
                        Case NSD_SearchIndexNo.Index_No
                            ' The field name comes from the shared StrPub_Field_Name_No rather
                            ' than a literal, so this column follows wherever that name is
                            ' defined. The next three columns use literal field names.
                            datas = {"取引先№", _
                                     StrPub_Field_Name_No, _
                                     100, _
                                     "", _
                                     "", _
                                     NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case NSD_SearchIndexNo.Index_Name
                            ' Position 1 in the enum and in Item. The field Str_Name is also used
                            ' by column 1 of both export tables.
                            datas = {"百貨店名", _
                                            "Str_Name", _
                                            100, _
                                            "", _
                                            "", _
                                            NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case NSD_SearchIndexNo.Index_HCode
                            ' Index_HCode is 2 in this class but 3 in
                            ' NSDSearch_CustomerHyakaten02Info, so an index taken from one search
                            ' class must not be used against the other's Item array.
                            datas = {"百貨店コード", _
                                            "Str_HCode", _
                                            100, _
                                            "", _
                                            "", _
                                            NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case NSD_SearchIndexNo.Index_MiseBetu
                            ' 店別 (Str_MiseBetu) appears only in the 百貨店_1 tables. The 百貨店❹ list
                            ' uses 店コード (Str_MiseCode) in a different position.
                            datas = {"店別", _
                                            "Str_MiseBetu", _
                                            100, _
                                            "", _
                                            "", _
                                            NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case NSD_SearchIndexNo.Index_DataInputLastDay
                            ' The update-time column reuses the shared
                            ' StrPub_Field_Name_DataInputLastDay, the same field name that the
                            ' export tables below format as both date and date-time.
                            datas = {"更新日", _
                                            StrPub_Field_Name_DataInputLastDay, _
                                            100, _
                                            "", _
                                            "", _
                                            NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        ' Not reached while the loop bound and the enum agree. If the bound ever
                        ' exceeds the enum, the loop ends here before ReDim, so Item never gets an
                        ' entry built from a Nothing array.
                        Case Else
                            Exit For
                    End Select

                    ' Grows Item to length i+1 and keeps earlier entries. The first pass (i=0)
                    ' creates the array from Nothing, and each later pass copies it, so entries
                    ' have to be built in ascending order.
                    ReDim Preserve Item(i)
                    ' Stored at position i, so for example Item(NSD_SearchIndexNo.Index_HCode) is
                    ' Item(2).
                    Item(i) = New NSDSearch_ItemName(datas)
                Next
            Catch ex As Exception

            End Try
        End Sub

    End Class


    ''' <summary>
    ''' Export column table for the 百貨店_1 master: 25 columns whose ColNo runs from 0 to 24 in entry
    ''' order.
    ''' </summary>
    Public Class NSDOut_CustomerHyakaten1Info
        ''' <summary>
        ''' Filled by the constructor. Entry i gets ColNo i because col and i advance together.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' Builds each NSDOut_ItemName from a ten-element Object array: heading, field name, two -1
        ''' values, an empty string, Run_Normal, 0, two format strings and a Boolean. The item
        ''' constructor reads these by position.
        ''' </summary>
        Public Sub New()

            Try
                ' Running column number that becomes ColNo. It starts at 0 and is incremented once
                ' after each built entry, and Exit For leaves before the increment, so it always
                ' equals i when assigned.
                Dim col As Integer = 0
                ' ItemNameInfo is used only to supply the value info for the usage-type column.
                Dim ItemNameInfo As NSDOut_ItemNameInfo = New NSDOut_ItemNameInfo()

                ' The bound of 24 equals the last Case. Inserting a column in the middle shifts
                ' every later ColNo and breaks the index pairing with
                ' NSDWrite_CustomerHyakaten1Info, which relies on export position i matching write
                ' position i.
                For i As Integer = 0 To 24 Step 1
                    Dim _data() As Object = Nothing
                    ' Set only at index 21. The = Nothing inside the loop matters: without it VB
                    ' would keep the value from index 21, and the ValueInfo override below would
                    ' also hit indexes 22 through 24.
                    Dim item_value As NSDOut_ItemName_ValueInfo = Nothing

                    ' Cases use plain integers rather than an enum, so the case number is the only
                    ' record of each column's position.
                    Select Case i
                        Case 0 ''No
                            ' Text columns all pass an empty eighth element and "@" as the ninth.
                            ' Only the two date columns at 23 and 24 carry date patterns there
                            ' instead.
                            _data = {"取引先№", _
                                  StrPub_Field_Name_No, _
                                  -1, _
                                  -1, _
                                  "", _
                                  NSD_OutItemRunStyle.Run_Normal, _
                                  0, _
                                  "", _
                                  "@", _
                                  True}
                        Case 1
                            _data = {"百貨店名", _
                            "Str_Name", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 2
                            _data = {"百貨店コード", _
                            "Str_HCode", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 3
                            _data = {"店別", _
                            "Str_MiseBetu", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 4
                            ' Columns from index 4 onward exist only in the export and write
                            ' tables, not in the five-column search list.
                            _data = {"品別番号", _
                            "Str_HinbetuNo", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 5
                            ' Str_TCode sits at index 5 here but at index 10 in the 百貨店❹ export,
                            ' so column positions are not shared between the two masters.
                            _data = {"取引先コード", _
                            "Str_TCode", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}

                        Case 6
                            _data = {"取引先名", _
                            "Str_TName", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 7
                            _data = {"税種", _
                            "Str_TaxKind", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 8
                            ' 種別(左) and 種別(右) at 8 and 9 map to Str_Syubetu1 and Str_Syubetu2. The
                            ' write table pairs the same indexes with Txt_Syubetu1 and
                            ' Txt_Syubetu2.
                            _data = {"種別(左)", _
                            "Str_Syubetu1", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 9
                            _data = {"種別(右)", _
                            "Str_Syubetu2", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 10
                            _data = {"納品場所", _
                            "Str_NouhinArea", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 11
                            _data = {"店出場所", _
                            "Str_MisedashiArea", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 12
                            _data = {"売場名", _
                            "Str_UribaName", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}

                        Case 13
                            _data = {"内線電話", _
                            "Str_NaisenNo", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 14
                            _data = {"担当者", _
                            "Str_Tantousya", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 15
                            ' 15, 16 and 17 carry Str_ColumnB, Str_ColumnC and Str_ColumnD. The
                            ' write table uses the same three positions for Txt_ColumnB,
                            ' Txt_ColumnC and Txt_ColumnD.
                            _data = {"B欄", _
                            "Str_ColumnB", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 16
                            _data = {"C欄", _
                            "Str_ColumnC", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}

                        Case 17
                            ' The heading is 摘要 but the field is Str_ColumnD, and write index 17
                            ' is Txt_ColumnD. The pairing between tables follows position and
                            ' field, not heading text.
                            _data = {"摘要", _
                            "Str_ColumnD", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}


                        Case 18
                            ' Str_MeisaiColumnA appears only in the 百貨店_1 tables. The 百貨店❹ export
                            ' has no 明細A欄 column.
                            _data = {"明細A欄", _
                            "Str_MeisaiColumnA", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}

                        Case 19
                            ' This field name starts with Int_, unlike the Str_ fields around it.
                            ' It still uses the same "@" format, Run_Normal and True settings as
                            ' the text columns.
                            _data = {"伝票種類", _
                            "Int_Denpyou_Style", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}

                        Case 20
                            ' The memo field name comes from the shared StrPub_Field_Name_Memo,
                            ' like the No, usage-kind and update-time columns.
                            _data = {"メモ", _
                           StrPub_Field_Name_Memo, _
                           -1, _
                           -1, _
                           "", _
                           NSD_OutItemRunStyle.Run_Normal, _
                           0, _
                           "", _
                           "@", _
                           True}
                        Case 21 ''使用種類 
                            ' Built from the same ten-value pattern as the other text columns. The
                            ' ValueInfo that the constructor derives from it is replaced right
                            ' after construction.
                            _data = {"使用種類", _
                          StrPub_Field_Name_UseKind, _
                          -1, _
                          -1, _
                          "", _
                          NSD_OutItemRunStyle.Run_Normal, _
                         0, _
                         "", _
                         "@", _
                         True}
                            ' Fetches the usage-kind value info from the helper. It is assigned to
                            ' ValueInfo only after New NSDOut_ItemName runs, so it takes
                            ' precedence over whatever the constructor set from _data.
                            item_value = ItemNameInfo.GetItemNameValueInfo_UseInfo()
                        Case 22
                            ' Int64_LinkDataParentID is the only Int64-prefixed field in these
                            ' tables, yet it uses the same "@" setting as the text columns.
                            _data = {"連動親データID", _
                                          "Int64_LinkDataParentID", _
                                          -1, _
                                          -1, _
                                          "", _
                                          NSD_OutItemRunStyle.Run_Normal, _
                                          0, _
                                          "", _
                                          "@", _
                                          True}
                        Case 23
                            ' Date-only view of the update time: "yyyy/MM/dd" and "yyyy/m/d" take
                            ' the places where text columns have an empty string and "@".
                            _data = {"更新日", _
                            StrPub_Field_Name_DataInputLastDay, _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "yyyy/MM/dd", _
                            "yyyy/m/d", _
                            True}
                        Case 24
                            ' Second export of the same field as index 23, this time with seconds.
                            ' Its last flag is False, the only entry in this table that is not
                            ' True. Index 24 has no counterpart in the 24-entry write table.
                            _data = {"更新日時", _
                            StrPub_Field_Name_DataInputLastDay, _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "yyyy/MM/dd HH:mm:ss", _
                            "yyyy/m/d h:mm:ss", _
                            False}

                        Case Else
                            ' Not reached for indexes 0 to 24. It stops a larger bound from
                            ' building an item from a Nothing array.
                            Exit For
                    End Select

                    ' Each pass copies Items into an array one slot larger, so entries must be
                    ' created strictly in ascending i.
                    ReDim Preserve Items(i)
                    ' The ten values are read by position, so their order within each _data array
                    ' must not change when a column is edited.
                    Items(i) = New NSDOut_ItemName(_data)

                    ''出力名と表示名が同じ場合
                    If String.IsNullOrEmpty(Items(i).DispName) Then
                        ' Fills an empty display name from OutName. This has to come after the
                        ' item constructor has set both properties, or the fallback would read an
                        ' unset OutName.
                        Items(i).DispName = Items(i).OutName
                    End If

                    ''列番号
                    Items(i).ColNo = col
                    ''値情報(再設定)
                    If item_value IsNot Nothing Then Items(i).ValueInfo = item_value

                    ' Advanced after ColNo is set, so the first column is 0. For example, 税種 at
                    ' i=7 gets ColNo 7.
                    col += 1
                Next

                ' Drops the helper reference once all columns are built. Index 21's ValueInfo
                ' already holds what the helper returned.
                ItemNameInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class


    ''' <summary>
    ''' Input-form layout for the 百貨店_1 customer master. Entries map to text boxes through
    ''' CYRIBEX_CustomerHyakaten1Info_TextIndex, in the same order as the export table.
    ''' </summary>
    Public Class NSDWrite_CustomerHyakaten1Info

        ''' <summary>
        ''' Input-form items in index order. Position i shares its meaning with export column i for
        ''' i from 0 to 23.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' Builds NSDWrite_ItemName entries from seven-value arrays: 100, a
        ''' CYRIBEX_CustomerHyakaten1Info_TextIndex member, 0, STYLE_NotChange, False, -1 and -1.
        ''' Only the text index differs between entries.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            Try

                ' A bound of 23 gives 24 entries, one fewer than the export table. The export's
                ' date-time column at index 24 shares the 更新日 field and has no text box entry
                ' here.
                For i As Integer = 0 To 23 Step 1
                    ' Reset to Nothing each pass, because a loop-local Dim without an initializer
                    ' would otherwise keep the previous value.
                    Dim _data() As Object = Nothing

                    Select Case i
                        Case 0 'No
                            ' Position 0 pairs Txt_No with export column 0 (StrPub_Field_Name_No).
                            ' Each later Case names the text index for the field at the same
                            ' export position.
                            _data = {100, _
                                    NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_No, _
                                    0, _
                                    NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                    False, _
                                    -1, _
                                    -1}
                        Case 1
                            _data = {100, _
                            NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Name, _
                            0, _
                            NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                            False, _
                            -1, _
                            -1}
                        Case 2
                            _data = {100, _
                            NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_HCode, _
                            0, _
                            NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                            False, _
                            -1, _
                            -1}
                        Case 3
                            _data = {100, _
                            NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_MiseBetu, _
                            0, _
                            NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                            False, _
                            -1, _
                            -1}
                        Case 4
                            ' Txt_HinbetuNo at 4 matches export column 4, Str_HinbetuNo. Fields
                            ' from here on have no search-list column.
                            _data = {100, _
                            NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_HinbetuNo, _
                            0, _
                            NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                            False, _
                            -1, _
                            -1}
                        Case 5
                            _data = {100, _
                            NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_TCode, _
                            0, _
                            NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                            False, _
                            -1, _
                            -1}

                        Case 6
                            _data = {100, _
                         NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_TName, _
                         0, _
                         NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                         False, _
                         -1, _
                         -1}

                        Case 7
                            _data = {100, _
                         NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_TaxKind, _
                         0, _
                         NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                         False, _
                         -1, _
                         -1}
                        Case 8
                            _data = {100, _
                         NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Syubetu1, _
                         0, _
                         NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                         False, _
                         -1, _
                         -1}
                        Case 9
                            _data = {100, _
                         NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Syubetu2, _
                         0, _
                         NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                         False, _
                         -1, _
                         -1}
                        Case 10
                            _data = {100, _
                      NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_NouhinArea, _
                      0, _
                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                      False, _
                      -1, _
                      -1}


                        Case 11
                            _data = {100, _
                            NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_MisedashiArea, _
                            0, _
                            NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                            False, _
                            -1, _
                            -1}
                        Case 12
                            _data = {100, _
                      NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_UribaName, _
                      0, _
                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                      False, _
                      -1, _
                      -1}

                        Case 13
                            _data = {100, _
                      NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_NaisenNo, _
                      0, _
                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                      False, _
                      -1, _
                      -1}

                        Case 14
                            _data = {100, _
                      NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Tantousya, _
                      0, _
                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                      False, _
                      -1, _
                      -1}

                        Case 15
                            _data = {100, _
                      NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_ColumnB, _
                      0, _
                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                      False, _
                      -1, _
                      -1}


                        Case 16
                            _data = {100, _
                      NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_ColumnC, _
                      0, _
                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                      False, _
                      -1, _
                      -1}


                        Case 17
                            ' Txt_ColumnD matches export column 17, which is headed 摘要 but bound
                            ' to Str_ColumnD.
                            _data = {100, _
                            NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_ColumnD, _
                      0, _
                      NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                      False, _
                      -1, _
                      -1}

                        Case 18
                            _data = {100, _
                       NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_MeisaiColumnA, _
                       0, _
                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                       False, _
                       -1, _
                       -1}


                        Case 19
                            ' Txt_Denpyou_Style matches export column 19, the Int_Denpyou_Style
                            ' field.
                            _data = {100, _
                         NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Denpyou_Style, _
                         0, _
                         NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                         False, _
                         -1, _
                         -1}
                        Case 20
                            _data = {100, _
                         NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Memo, _
                         0, _
                         NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                         False, _
                         -1, _
                         -1}

                        Case 21
                            ' Txt_UseKind sits at 21, the same position where the export table
                            ' applies the usage-kind value info.
                            _data = {100, _
                            NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_UseKind, _
                            0, _
                            NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                            False, _
                            -1, _
                            -1}
                        Case 22
                            _data = {100, _
                            NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_LinkDataParentID, _
                            0, _
                            NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                            False, _
                            -1, _
                            -1}
                        Case 23
                            ' Last write entry. It matches export column 23, the date-only 更新日.
                            _data = {100, _
                            NSDSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_DataInputLastDay, _
                            0, _
                            NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                            False, _
                            -1, _
                            -1}
                        Case Else
                            ' Not reached for indexes 0 to 23. It ends the loop before ReDim if
                            ' the bound is ever raised without a matching Case.
                            Exit For
                    End Select

                    ' Grows Items by one slot and keeps earlier entries. The first pass creates
                    ' the array from Nothing.
                    ReDim Preserve Items(i)
                    ' The seven values are read by position, so their order within each _data
                    ' array must not change.
                    Items(i) = New NSDWrite_ItemName(_data)
                Next
            Catch ex As Exception

            End Try
        End Sub
    End Class

#End Region

#Region "百貨店❹"

    ''' <summary>
    ''' Search list for the 百貨店❹ master. It has six columns, adding IDコード and 店コード and dropping 店別
    ''' compared with the 百貨店_1 list.
    ''' </summary>
    Public Class NSDSearch_CustomerHyakaten02Info

        #Region "結果テーブル位置"
        ''' <summary>
        ''' Separate from the identically named enum in the 百貨店_1 search class. Here Index_IDCode
        ''' takes 2 and pushes Index_HCode to 3.
        ''' </summary>
        Enum NSD_SearchIndexNo
            Index_No = 0                 'No
            Index_Name
            Index_IDCode
            Index_HCode
            Index_MiseCode
            ''' <summary>
            ''' Value 5, which the constructor also uses as its loop bound.
            ''' </summary>
            Index_DataInputLastDay 'データ最終更新時間
        End Enum
        #End Region

        ''' <summary>
        ''' Nothing until the constructor runs, then six entries indexed by this class's
        ''' NSD_SearchIndexNo.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        ''' <summary>
        ''' Builds the six search columns with the same six-value pattern and steps as the 百貨店_1
        ''' search list.
        ''' </summary>
        Public Sub New()
            Call MyBase.New()

            Try
                ' The bound of 5 equals Index_DataInputLastDay here. Adding a member requires
                ' raising it as well.
                For i As Integer = 0 To 5 Step 1
                    ' The explicit = Nothing stops a previous pass's array from surviving into
                    ' this one.
                    Dim datas() As Object = Nothing
                    Select Case i
                        Case NSD_SearchIndexNo.Index_No
                            datas = {"取引先№", _
                                     StrPub_Field_Name_No, _
                                     100, _
                                     "", _
                                     "", _
                                     NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case NSD_SearchIndexNo.Index_Name
                            datas = {"百貨店名", _
                                            "Str_Name", _
                                            100, _
                                            "", _
                                            "", _
                                            NSDSearch_ItemName.NSDDispListStyle.Style_All}

                        ' Inserted at position 2, so every later column sits one place further
                        ' along than in the 百貨店_1 list.
                        Case NSD_SearchIndexNo.Index_IDCode

                            datas = {"IDコード", _
                                            "Str_IDCode", _
                                            100, _
                                            "", _
                                            "", _
                                            NSDSearch_ItemName.NSDDispListStyle.Style_All}

                        Case NSD_SearchIndexNo.Index_HCode
                            datas = {"百貨店コード", _
                                            "Str_HCode", _
                                            100, _
                                            "", _
                                            "", _
                                            NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case NSD_SearchIndexNo.Index_MiseCode
                            ' 店コード at 4 uses Str_MiseCode, which appears only in the 百貨店❹ tables.
                            datas = {"店コード", _
                                           "Str_MiseCode", _
                                           100, _
                                           "", _
                                           "", _
                                           NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case NSD_SearchIndexNo.Index_DataInputLastDay
                            datas = {"更新日", _
                                            StrPub_Field_Name_DataInputLastDay, _
                                            100, _
                                            "", _
                                            "", _
                                            NSDSearch_ItemName.NSDDispListStyle.Style_All}
                        Case Else
                            ' Not reached while the bound and the enum agree. A larger bound would
                            ' stop here before ReDim.
                            Exit For
                    End Select

                    ' Each pass copies Item one slot larger, so entries have to be built in
                    ' ascending order.
                    ReDim Preserve Item(i)
                    ' Stored at i, so Item(NSD_SearchIndexNo.Index_HCode) is Item(3) in this
                    ' class.
                    Item(i) = New NSDSearch_ItemName(datas)
                Next
            Catch ex As Exception

            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Export columns for the 百貨店❹ master: 29 entries with ColNo 0 to 28, built by the same steps
    ''' as the 百貨店_1 export table.
    ''' </summary>
    Public Class NSDOut_CustomerHyakaten02Info
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' Follows the same build, fallback, numbering and override sequence as the 百貨店_1 export
        ''' constructor, over indexes 0 to 28.
        ''' </summary>
        Public Sub New()

            Try
                ' Column counter. It equals i when assigned because it is incremented once after
                ' each built entry.
                Dim col As Integer = 0
                ' Supplies only the usage-kind value info applied at index 25.
                Dim ItemNameInfo As NSDOut_ItemNameInfo = New NSDOut_ItemNameInfo()

                ' The bound of 28 equals the last Case. Inserting a column shifts every later
                ' ColNo, including the usage-kind override position.
                For i As Integer = 0 To 28 Step 1
                    Dim _data() As Object = Nothing
                    ' Reset each pass so that only index 25 replaces ValueInfo, not the columns
                    ' after it.
                    Dim item_value As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case i
                        Case 0 ''No
                            _data = {"取引先№", _
                                  StrPub_Field_Name_No, _
                                  -1, _
                                  -1, _
                                  "", _
                                  NSD_OutItemRunStyle.Run_Normal, _
                                  0, _
                                  "", _
                                  "@", _
                                  True}
                        Case 1
                            _data = {"百貨店名", _
                            "Str_Name", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 2
                            ' IDコード at 2 pushes 百貨店コード to 3 and 店コード to 4, matching the search
                            ' enum's order for these three fields.
                            _data = {"IDコード", _
                            "Str_IDCode", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}

                        Case 3
                            _data = {"百貨店コード", _
                            "Str_HCode", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}

                        Case 4
                            _data = {"店コード", _
                            "Str_MiseCode", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 5
                            ' Str_SiireKeitai and the Str_A, Str_Nefuda and Str_BR fields that
                            ' follow appear only in the 百貨店❹ export.
                            _data = {"仕入形態", _
                            "Str_SiireKeitai", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 6
                            _data = {"品別番号", _
                            "Str_HinbetuNo", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 7
                            _data = {"A(百貨店用)", _
                            "Str_A", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}

                        Case 8
                            _data = {"値札", _
                            "Str_Nefuda", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}


                        Case 9
                            _data = {"税種", _
                            "Str_TaxKind", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 10
                            ' Str_TCode is at 10 here and at 5 in the 百貨店_1 export.
                            _data = {"取引先コード", _
                      "Str_TCode", _
                      -1, _
                      -1, _
                      "", _
                      NSD_OutItemRunStyle.Run_Normal, _
                      0, _
                      "", _
                      "@", _
                      True}

                        Case 11
                            _data = {"BR", _
                           "Str_BR", _
                           -1, _
                           -1, _
                           "", _
                           NSD_OutItemRunStyle.Run_Normal, _
                           0, _
                           "", _
                           "@", _
                           True}
                        Case 12
                            _data = {"取引先名", _
                            "Str_TName", _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "", _
                            "@", _
                            True}
                        Case 13
                            _data = {"納品場所", _
                           "Str_NouhinArea", _
                           -1, _
                           -1, _
                           "", _
                           NSD_OutItemRunStyle.Run_Normal, _
                           0, _
                           "", _
                           "@", _
                           True}
                        Case 14
                            _data = {"店出場所", _
                           "Str_MisedashiArea", _
                           -1, _
                           -1, _
                           "", _
                           NSD_OutItemRunStyle.Run_Normal, _
                           0, _
                           "", _
                           "@", _
                           True}
                        Case 15
                            _data = {"売場名", _
                                           "Str_UribaName", _
                                           -1, _
                                           -1, _
                                           "", _
                                           NSD_OutItemRunStyle.Run_Normal, _
                                           0, _
                                           "", _
                                           "@", _
                                           True}

                        Case 16
                            _data = {"内線", _
                                           "Str_NaisenNo", _
                                           -1, _
                                           -1, _
                                           "", _
                                           NSD_OutItemRunStyle.Run_Normal, _
                                           0, _
                                           "", _
                                           "@", _
                                           True}
                        Case 17
                            _data = {"担当者", _
                           "Str_Tantousya", _
                           -1, _
                           -1, _
                           "", _
                           NSD_OutItemRunStyle.Run_Normal, _
                           0, _
                           "", _
                           "@", _
                           True}
                        Case 18
                            _data = {"値札方法", _
                          "Str_NefudaHouHou", _
                          -1, _
                          -1, _
                          "", _
                          NSD_OutItemRunStyle.Run_Normal, _
                          0, _
                          "", _
                          "@", _
                          True}
                        Case 19
                            _data = {"B欄", _
                     "Str_ColumnB", _
                     -1, _
                     -1, _
                     "", _
                     NSD_OutItemRunStyle.Run_Normal, _
                     0, _
                     "", _
                     "@", _
                     True}
                        Case 20
                            _data = {"C欄", _
                           "Str_ColumnC", _
                           -1, _
                           -1, _
                           "", _
                           NSD_OutItemRunStyle.Run_Normal, _
                           0, _
                           "", _
                           "@", _
                           True}
                        Case 21
                            ' Headed D欄 here, while the 百貨店_1 export heads the same Str_ColumnD
                            ' field as 摘要.
                            _data = {"D欄", _
                            "Str_ColumnD", _
                      -1, _
                      -1, _
                      "", _
                      NSD_OutItemRunStyle.Run_Normal, _
                      0, _
                      "", _
                      "@", _
                      True}

                        Case 22
                            ' Str_TaxCalc1 and Str_TaxCalc2 at 22 and 23 exist only in this
                            ' export.
                            _data = {"税額計算", _
                            "Str_TaxCalc1", _
                      -1, _
                      -1, _
                      "", _
                      NSD_OutItemRunStyle.Run_Normal, _
                      0, _
                      "", _
                      "@", _
                      True}

                        Case 23
                            _data = {"税抜計算", _
                            "Str_TaxCalc2", _
                      -1, _
                      -1, _
                      "", _
                      NSD_OutItemRunStyle.Run_Normal, _
                      0, _
                      "", _
                      "@", _
                      True}

                        Case 24
                            _data = {"メモ", _
                           StrPub_Field_Name_Memo, _
                           -1, _
                           -1, _
                           "", _
                           NSD_OutItemRunStyle.Run_Normal, _
                           0, _
                           "", _
                           "@", _
                           True}

                        Case 25
                            _data = {"使用種類", _
                          StrPub_Field_Name_UseKind, _
                          -1, _
                          -1, _
                          "", _
                          NSD_OutItemRunStyle.Run_Normal, _
                         0, _
                         "", _
                         "@", _
                         True}
                            ' Usage-kind override is at index 25 here and at 21 in the 百貨店_1
                            ' table, so its position is not fixed across the two tables.
                            item_value = ItemNameInfo.GetItemNameValueInfo_UseInfo()
                        Case 26
                            _data = {"連動親データID", _
                                          "Int64_LinkDataParentID", _
                                          -1, _
                                          -1, _
                                          "", _
                                          NSD_OutItemRunStyle.Run_Normal, _
                                          0, _
                                          "", _
                                          "@", _
                                          True}
                        Case 27
                            ' Date-only view of the update time, using the same two patterns as
                            ' index 23 of the 百貨店_1 export.
                            _data = {"更新日", _
                            StrPub_Field_Name_DataInputLastDay, _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "yyyy/MM/dd", _
                            "yyyy/m/d", _
                            True}
                        Case 28
                            ' Date-time view of the same field as 27. It is the only entry whose
                            ' last flag is False.
                            _data = {"更新日時", _
                            StrPub_Field_Name_DataInputLastDay, _
                            -1, _
                            -1, _
                            "", _
                            NSD_OutItemRunStyle.Run_Normal, _
                            0, _
                            "yyyy/MM/dd HH:mm:ss", _
                            "yyyy/m/d h:mm:ss", _
                            False}

                        Case Else
                            ' Not reached for indexes 0 to 28. It keeps a larger bound from
                            ' building an item from a Nothing array.
                            Exit For
                    End Select

                    ' Grows Items one slot per pass, so entries must be created in ascending i.
                    ReDim Preserve Items(i)
                    ' The ten values are read by position, so their order within each _data array
                    ' must not change.
                    Items(i) = New NSDOut_ItemName(_data)

                    ''出力名と表示名が同じ場合
                    If String.IsNullOrEmpty(Items(i).DispName) Then
                        ' Fills an empty display name from OutName once the constructor has set
                        ' both.
                        Items(i).DispName = Items(i).OutName
                    End If

                    ''列番号
                    Items(i).ColNo = col
                    ''値情報(再設定)
                    If item_value IsNot Nothing Then Items(i).ValueInfo = item_value

                    ' Advanced after ColNo is set, so for example メモ at i=24 gets ColNo 24.
                    col += 1
                Next

                ' Releases the helper after index 25 has taken its value info.
                ItemNameInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class NSDWrite_CustomerHyakaten02Info

        ''' <summary>
        ''' Has no initializer, so it holds Nothing until something assigns it. Callers that iterate
        ''' it need to check for Nothing first.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

    End Class

#End Region


End Class
