' Builds fixed column definitions for two goods tables, one labeled with suffix 1 and one with 02:
' the columns a search list shows, the columns written out on export, and how input text fields
' map onto those columns. Each constructor walks an integer index upward from 0 through a Select
' Case. Each case builds an Object array of settings, grows the target array by one with ReDim
' Preserve, and wraps the settings in an item object. The first index with no case ends the loop,
' so the order of the cases fixes each entry's array position and, for output, its column number.
' An exception inside a constructor is caught and ends construction, keeping only the items
' already added.
Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDSearch_GoodsHyakaten1Info

        ''' <summary>
        ''' Values run 0 to 5 implicitly and are used directly as array indices by the constructor.
        ''' A new value placed here without a matching Case would hit Case Else, and construction
        ''' would stop at that index.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_No
            Index_HinName
            Index_A
            Index_Unit
            Index_MeisaiD
            Index_DGetCode
        End Enum

        ''' <summary>
        ''' Fills the class's Item array with one NSDSearch_ItemName per enum value, in enum order.
        ''' After the loop, index 0 holds the number column and index 5 holds the data-import-code
        ''' column.
        ''' </summary>
        Public Sub New()

            Try
                Dim SearchNo As Integer
                ' The empty array is only a placeholder. Every pass sets Item to Nothing and then
                ' replaces it with a fresh six-element settings array.
                Dim Item(-1) As Object

                Dim clmStyle As NSDSearch_ItemName.NSDDispListStyle
                ' Starting from the enum's first value ties each loop index to an enum name, so
                ' callers can read Item(NSD_SearchIndexNo.Index_Unit) and get the unit column at
                ' index 3.
                SearchNo = NSD_SearchIndexNo.Index_No

                clmStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All

            Start:
                While True

                    ' Clearing Item each pass means a stale array from the previous column can
                    ' never be wrapped again.
                    Item = Nothing

                    Select Case SearchNo
                        Case NSD_SearchIndexNo.Index_No
                            ' All six search columns share the same last four settings: 100, two
                            ' empty strings and Style_All. They differ only in the display label
                            ' and the field name they read.
                            Item = New Object() {"商品№", _
                                Mdl_Common.StrPub_Field_Name_No, _
                                100, "", "", clmStyle}

                        Case NSD_SearchIndexNo.Index_HinName
                            Item = New Object() {"品名", _
                                "Str_HinName", 100, "", "", clmStyle}

                        Case NSD_SearchIndexNo.Index_A
                            Item = New Object() {"A欄", _
                                "Str_A", 100, "", "", clmStyle}

                        Case NSD_SearchIndexNo.Index_Unit
                            Item = New Object() {"単位", _
                                "Str_Unit", 100, "", "", clmStyle}

                        Case NSD_SearchIndexNo.Index_MeisaiD
                            Item = New Object() {"明細D欄", _
                                "Str_MeisaiD", 100, "", "", clmStyle}

                        Case NSD_SearchIndexNo.Index_DGetCode
                            Item = New Object() {"データ取込コード", _
                               "Str_DGetCode", 100, "", "", clmStyle}

                        ' This is reached when SearchNo becomes 6, one past Index_DGetCode. It is
                        ' the only exit from the loop.
                        Case Else
                            Exit While
                    End Select

                    ' Me is needed because the local array Item shadows the field of the same
                    ' name. ReDim Preserve keeps the earlier entries while extending the upper
                    ' bound to SearchNo, so index 0 gives length 1 and index 5 gives length 6.
                    ReDim Preserve Me.Item(SearchNo)
                    Me.Item(SearchNo) = New NSDSearch_ItemName(Item)

                    SearchNo += 1

                End While

            Catch ex As Exception

            End Try

        End Sub
    End Class

    '出力
    Public Class NSDOut_GoodsHyakaten1InfoInfo
        ''' <summary>
        ''' After construction it holds 13 entries, indices 0 to 12, one per exported column.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        Public Sub New()
            Try
                Dim No As Integer
                Dim Item(-1) As Object
                Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                ' Only case 9 uses this helper, to fetch the value information attached to the
                ' usage-kind column.
                Dim ClsItem As New NSDOut_ItemNameInfo
                ' ColNo advances in step with No, so every item's ColNo equals its array index.
                ' For example, the update-date-time entry at index 12 gets ColNo 12.
                Dim ColNo As Integer

                No = 0
                ColNo = 0

Start:
                While True

                    Item = Nothing
                    ValueInfo = Nothing
                    Select Case No
                        Case 0      '商品№
                            ' Each output settings array has ten elements. All non-date columns
                            ' use the same pattern: -1, -1, "", Run_Normal, 0, an empty first
                            ' format, "@" as the second format, and True.
                            Item = New Object() {"商品№", _
                                Mdl_Common.StrPub_Field_Name_No, _
                                -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1      '品名
                            Item = New Object() {"品名", _
                                "Str_HinName", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2      'A欄
                            Item = New Object() {"A欄", _
                                "Str_A", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3      '単位
                            Item = New Object() {"単位", _
                                "Str_Unit", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4      '引合い
                            Item = New Object() {"引合", _
                                "Str_Hikiai", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5      '明細D欄
                            Item = New Object() {"明細D欄", _
                                "Str_MeisaiD", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6      '備考
                            Item = New Object() {"備考", _
                                "Str_Bikou", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 7      'データ取込コード
                            Item = New Object() {"データ取込コード", _
                                "Str_DGetCode", _
                                -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8      'メモ
                            Item = New Object() {"メモ", _
                                Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9      '使用種類'
                            Item = New Object() {"使用種類", _
                                Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ValueInfo = ClsItem.GetItemNameValueInfo_UseInfo
                        Case 10      '連動親データID
                            Item = New Object() {"連動親データID", _
                                "Int64_LinkDataParentID", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' The update date and the update date-time columns both read
                        ' StrPub_Field_Name_DataInputLastDay. They differ in the two format
                        ' strings and in the final flag.
                        Case 11     '更新日
                            Item = New Object() {"更新日", _
                                            Mdl_Common.StrPub_Field_Name_DataInputLastDay, _
                                            -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        ' Same source field as case 11 but with a time-of-day pattern, and its
                        ' final element is False where every other column has True.
                        Case 12     '更新日時
                            Item = New Object() {"更新日時", _
                                            Mdl_Common.StrPub_Field_Name_DataInputLastDay, _
                                            -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        ' Reached when No becomes 13, so the array's upper bound ends at 12.
                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Items(No)
                    Items(No) = New NSDOut_ItemName(Item)
                    ' When the item leaves DispName empty, it falls back to OutName so the column
                    ' still has a visible label.
                    If String.IsNullOrEmpty(Items(No).DispName) Then Items(No).DispName = Items(No).OutName
                    Items(No).ColNo = ColNo

                    ' ValueInfo is only non-Nothing on the usage-kind pass, so only that item's
                    ' ValueInfo is overwritten.
                    If ValueInfo IsNot Nothing Then Items(No).ValueInfo = ValueInfo
                    ColNo += 1
                    No += 1

                End While

                ' The helper object was only needed to build the usage-kind value information, so
                ' the reference is dropped once the list is complete.
                ClsItem = Nothing

            Catch ex As Exception
            End Try

        End Sub
    End Class

    '入力
    Public Class NSDWrite_GoodsHyakaten1InfoInfo
        ''' <summary>
        ''' After construction it holds 12 entries, indices 0 to 11, in the same order as the first
        ''' 12 output columns. Input index n therefore lines up with output index n. The output
        ''' list's extra index 12 (update date-time) has no input entry.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        Public Sub New()
            Try
                Dim No As Integer
                Dim Item(-1) As Object
                Dim ColNo As Integer
                Dim ClsItem As New NSDOut_ItemNameInfo

                No = 0
                ColNo = 0

Start:
                While True

                    Item = Nothing
                    Select Case No
                        Case 0  '商品№
                            ' Each input settings array has seven elements. Every row uses 100, 0,
                            ' STYLE_NotChange, False, -1 and -1, and differs only in which text
                            ' index of NSD_GoodsHyakaten1Info_TextIndex it names.
                            Item = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1  '品名
                            Item = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2  'A
                            Item = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_A, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3  '単位
                            Item = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_Unit, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 '引合い
                            Item = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_Hikiai, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 'MeisaiD
                            Item = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_MeisaiD, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 '備考
                            Item = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 7 'データ取込コード
                            Item = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_DGetCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8 'Memo
                            Item = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9 'UseKind
                            Item = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10 '連動親データID
                            Item = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 11 '更新日
                            Item = New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' Reached when No becomes 12, ending the list after the update-date entry.
                        Case Else
                            Exit While

                    End Select

                    ' Each pass extends Items by one while keeping earlier entries, so the final
                    ' upper bound is 11.
                    ReDim Preserve Items(No)
                    Items(No) = New NSDWrite_ItemName(Item)

                    No += 1

                End While

                ClsItem = Nothing

            Catch ex As Exception
            End Try

        End Sub
    End Class

    Public Class NSDSearch_GoodsHyakaten02Info
        ''' <summary>
        ''' Starts as Nothing and is replaced by the constructor. If the first pass throws, it stays
        ''' Nothing.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        ''' <summary>
        ''' The values are explicit, 0 to 4, and double as array indices. This table's search list
        ''' has a goods-code column where the first table has column A, and it has no detail-D
        ''' column.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_No = 0
            Index_HinName = 1
            Index_SCode = 2
            Index_Unit = 3
            Index_DGetCode = 4
        End Enum

        ''' <summary>
        ''' Follows the same loop as the first table's search constructor, producing five entries at
        ''' indices 0 to 4.
        ''' </summary>
        Public Sub New()

            Try
                Dim SearchNo As Integer
                Dim Item(-1) As Object

                Dim clmStyle As NSDSearch_ItemName.NSDDispListStyle
                SearchNo = NSD_SearchIndexNo.Index_No

                clmStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All

Start:
                While True

                    Item = Nothing

                    Select Case SearchNo
                        Case NSD_SearchIndexNo.Index_No
                            Item = New Object() {"商品№", _
                                Mdl_Common.StrPub_Field_Name_No, _
                                100, "", "", clmStyle}
                        Case NSD_SearchIndexNo.Index_HinName
                            Item = New Object() {"品名", _
                                "Str_HinName", 100, "", "", clmStyle}

                        Case NSD_SearchIndexNo.Index_SCode
                            Item = New Object() {"商品コード", _
                                "Str_SCode", 100, "", "", clmStyle}

                        Case NSD_SearchIndexNo.Index_Unit
                            Item = New Object() {"単位", _
                                "Str_Unit", 100, "", "", clmStyle}

                        Case NSD_SearchIndexNo.Index_DGetCode
                            Item = New Object() {"データ取込コード", _
                               "Str_DGetCode", 100, "", "", clmStyle}

                        ' Reached when SearchNo becomes 5, one past Index_DGetCode.
                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Me.Item(SearchNo)
                    Me.Item(SearchNo) = New NSDSearch_ItemName(Item)

                    SearchNo += 1

                End While

            Catch ex As Exception

            End Try

        End Sub
    End Class

    '出力
    Public Class NSDOut_GoodsHyakaten02InfoInfo
        ''' <summary>
        ''' Uses the same 13-column layout as the first table's output list. Positions 2, 4 and 5
        ''' hold goods code, check and detail remarks in place of column A, inquiry and detail D.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        Public Sub New()
            Try
                Dim No As Integer
                Dim Item(-1) As Object
                Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                Dim ClsItem As New NSDOut_ItemNameInfo
                Dim ColNo As Integer

                No = 0
                ColNo = 0

Start:
                While True

                    Item = Nothing
                    ' As in the first output list, clearing ValueInfo confines the usage-kind
                    ' value information to case 9.
                    ValueInfo = Nothing
                    Select Case No
                        Case 0      '商品№
                            Item = New Object() {"商品№", _
                                Mdl_Common.StrPub_Field_Name_No, _
                                -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1      '品名
                            Item = New Object() {"品名", _
                                "Str_HinName", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 2      '商品コード
                            Item = New Object() {"商品コード", _
                                "Str_SCode", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 3      '単位
                            Item = New Object() {"単位", _
                                "Str_Unit", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' Check is a plain text column here, with the same settings pattern as the
                        ' other non-date columns.
                        Case 4      '照合
                            Item = New Object() {"照合", _
                                "Str_Check", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 5      '明細備考
                            Item = New Object() {"明細備考", _
                                "Str_MeisaiBikou", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 6      '備考
                            Item = New Object() {"備考", _
                                "Str_Bikou", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 7      'データ取込コード
                            Item = New Object() {"データ取込コード", _
                                "Str_DGetCode", _
                                -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8      'メモ
                            Item = New Object() {"メモ", _
                                Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 9      '使用種類'
                            Item = New Object() {"使用種類", _
                                Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Usage kind is again the only column that receives value information,
                            ' supplied by the same helper as in the first table.
                            ValueInfo = ClsItem.GetItemNameValueInfo_UseInfo
                        Case 10      '連動親データID
                            Item = New Object() {"連動親データID", _
                                "Int64_LinkDataParentID", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 11     '更新日
                            Item = New Object() {"更新日", _
                                            Mdl_Common.StrPub_Field_Name_DataInputLastDay, _
                                            -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        ' Shares its source field with the update-date column at index 11. It is
                        ' the only column whose final flag is False.
                        Case 12     '更新日時
                            Item = New Object() {"更新日時", _
                                            Mdl_Common.StrPub_Field_Name_DataInputLastDay, _
                                            -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Items(No)
                    Items(No) = New NSDOut_ItemName(Item)
                    ' Gives a column with no display name its output name as its label, as in the
                    ' first table.
                    If String.IsNullOrEmpty(Items(No).DispName) Then Items(No).DispName = Items(No).OutName
                    Items(No).ColNo = ColNo

                    ' Only the usage-kind item at index 9 has its ValueInfo overwritten.
                    If ValueInfo IsNot Nothing Then Items(No).ValueInfo = ValueInfo
                    ColNo += 1
                    No += 1

                End While

                ' The helper reference is dropped once all 13 columns are built.
                ClsItem = Nothing

            Catch ex As Exception
            End Try

        End Sub
    End Class

    '入力
    Partial Public Class NSDWrite_GoodsHyakaten02InfoInfo
        ''' <summary>
        ''' Holds the input entries for the 02 table, in the same NSDWrite_ItemName form as the
        ''' first table's input list.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
    End Class


End Class
