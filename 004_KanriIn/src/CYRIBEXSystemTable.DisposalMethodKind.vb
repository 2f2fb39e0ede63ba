' Builds fixed lists of column and field definitions for the toxic-substance, disposal-method,
' kind and unit tables. Search classes list the columns offered in a search list. Out classes list
' output columns with their formats. Write classes map each input text-box index to its settings.
' Each constructor here walks an index from 0, picks one positional Object() parameter array per
' Case, and passes it to the item type's constructor, growing the array one slot at a time with
' ReDim Preserve. Exceptions are caught and discarded, so a failed build leaves the array holding
' only the items made before the failure, or Nothing.
Option Explicit On


Imports SyneLin

Partial Public Class CYRIBEXSystemTable
    Implements IDisposable

#Region "特別/固有テーブル情報構造体"

#Region "毒劇"

    Partial Public Class CYRIBEXWrite_ToxicSubstanceInfo
        ''' <summary>
        ''' Fills Items with one input-field definition per CYRIBEX_ToxicSubstance_TextIndex value
        ''' named in the Cases, in Case order. The While loop ends on the first Index with no Case
        ''' (7 here), so the array ends at Items(6).
        ''' </summary>
        Public Sub New()
            Try
                Dim Index As Integer = 0
                Dim ColNo As Integer = 0
                Dim ItemNameInfo As New CYRIBEXOut_ItemNameInfo
                Dim ItemParams As Object()

                ' The loop has no fixed bound, so adding a Case with the next Index is enough to
                ' add an item. A gap in the Case numbers ends the loop at the gap, and later Cases
                ' are never reached.
                While True
                    ItemParams = Nothing

                    Select Case Index
                        Case 0
                            ' Parameters are positional for CYRIBEXWrite_ItemName: 100, the
                            ' text-box index, 0, a text-style value, False, -1, -1. Only the
                            ' second element differs between rows, so a new row should copy this
                            ' shape and change only the index.
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_Contents1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_Contents2, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_Bunrui1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_ToxicSubstance_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit While
                    End Select

                    ' ReDim Preserve keeps the earlier items while extending the array to Index+1
                    ' elements; on Index 0 it creates the array from Nothing.
                    ReDim Preserve Items(Index)
                    Items(Index) = New CYRIBEXWrite_ItemName(ItemParams)

                    Index += 1
                End While

                ItemNameInfo = Nothing

            Catch ex As Exception
            End Try
        End Sub
    End Class

#End Region

#Region "処分方法"

    ''' <summary>
    ''' Columns offered in the disposal-method search list, each given as a caption, a field
    ''' expression, 100, two empty strings and a list style.
    ''' </summary>
    Public Class CYRIBEXSearch_DisposalMethod
        ''' <summary>
        ''' Stays Nothing if construction fails before the first item is stored.
        ''' </summary>
        Public Item() As CYRIBEXSearch_ItemName = Nothing
        Public Sub New()
            Try
                ' Every column uses Style_All; giving one column a different style would need
                ' Style set inside that Case.
                Dim Style As CYRIBEXSearch_ItemName.CYRIBEXDispListStyle = CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All

                ' The For bound, not the Case list, sets the item count: with 0 To 3 only Cases 0
                ' to 3 run, so a new Case also needs the bound raised by one.
                For Index As Integer = 0 To 3
                    Dim Items As Object() = Nothing

                    Select Case Index
                        Case 0
                            Items = New Object() {"処分方法№", StrPub_Field_Name_No, 100, "", "", Style}
                        Case 1
                            ' The literal text Str_Contents1+Str_Contents2 is passed as the field
                            ' expression. The Out classes use the same text for their 内容 column
                            ' and also list each half as its own column.
                            Items = New Object() {"内容", "Str_Contents1+Str_Contents2", 100, "", "", Style}
                        Case 2
                            Items = New Object() {"分類", "Str_Bunrui1", 100, "", "", Style}
                        Case 3
                            Items = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", Style}
                        Case Else
                            Exit Sub
                    End Select

                    ReDim Preserve Item(Index)
                    Item(Index) = New CYRIBEXSearch_ItemName(Items)
                Next

            Catch ex As Exception
            End Try
        End Sub

    End Class

#End Region

#Region "分類ｺｰﾄﾞ"

    ''' <summary>
    ''' Output column definitions for the disposal-method table. Unlike the Search and Write
    ''' classes, it also sets each item's DispName, ColNo and, for one item, ValueInfo after
    ''' construction.
    ''' </summary>
    Public Class CYRIBEXOut_DisposalMethodInfo
        Public Items() As CYRIBEXOut_ItemName
        Public Sub New()
            Try
                Dim Index As Integer = 0
                Dim ColNo As Integer = 0
                Dim ItemNameInfo As New CYRIBEXOut_ItemNameInfo
                Dim ItemParams As Object()
                ' ValueInfo is cleared at the top of each pass, so the value set in Case 6 is
                ' attached only to the 使用種類 item and is not carried into Case 7 or 8.
                Dim ValueInfo As CYRIBEXOut_ItemName_ValueInfo

                While True
                    ItemParams = Nothing
                    ValueInfo = Nothing

                    Select Case Index
                        Case 0
                            ' Ten positional parameters: caption, field name, -1, -1, an empty
                            ' string, a run style, 0, a .NET format string, a second format string
                            ' and a flag. Text columns pass an empty .NET format with "@" as the
                            ' second format.
                            ItemParams = New Object() {"処分方法№", StrPub_Field_Name_No _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ItemParams = New Object() {"内容", "Str_Contents1+Str_Contents2" _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            ' Cases 2, 3 and 8 pass False as the last element, while every other
                            ' Case passes True. Cases 2 and 3 read separately the two fields that
                            ' Case 1 names in one expression.
                            ItemParams = New Object() {"内容(上段)", "Str_Contents1" _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 3
                            ItemParams = New Object() {"内容(下段)", "Str_Contents2" _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 4
                            ItemParams = New Object() {"分類", "Str_Bunrui1" _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ItemParams = New Object() {"メモ", StrPub_Field_Name_Memo _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            ItemParams = New Object() {"使用種類", StrPub_Field_Name_UseKind _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Taken from the ItemNameInfo instance that is created once at the top
                            ' of this constructor; no other Case sets ValueInfo.
                            ValueInfo = ItemNameInfo.GetItemNameValueInfo_UseInfo
                        Case 7
                            ItemParams = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 8
                            ItemParams = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Items(Index)
                    Items(Index) = New CYRIBEXOut_ItemName(ItemParams)

                    ' An item whose DispName comes out empty takes its OutName, so DispName is
                    ' left empty only when OutName is empty too.
                    If String.IsNullOrEmpty(Items(Index).DispName) Then Items(Index).DispName = Items(Index).OutName
                    ' ColNo and Index both start at 0 and step together, so each item's ColNo
                    ' equals its array position. For example, the 分類 item at Items(4) gets ColNo
                    ' 4. Inserting a Case shifts the ColNo of every later column.
                    Items(Index).ColNo = ColNo
                    ' When this pass has no ValueInfo, any value the item constructor set is left
                    ' as it is.
                    If ValueInfo IsNot Nothing Then Items(Index).ValueInfo = ValueInfo

                    ColNo += 1
                    Index += 1
                End While

                ItemNameInfo = Nothing

            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Input-field definitions for the disposal-method table, keyed by
    ''' CYRIBEX_DisposalMethod_TextIndex and built the same way as the toxic-substance list: seven
    ''' rows, Items(0) to Items(6).
    ''' </summary>
    Public Class CYRIBEXWrite_DisposalMethodInfo
        Public Items() As CYRIBEXWrite_ItemName
        Public Sub New()
            Try
                Dim Index As Integer = 0
                Dim ColNo As Integer = 0
                Dim ItemNameInfo As New CYRIBEXOut_ItemNameInfo
                Dim ItemParams As Object()

                While True
                    ItemParams = Nothing

                    Select Case Index
                        Case 0
                            ' The rows differ only in the second element. The order of Items
                            ' follows the Case numbers, not the order of the enum values.
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_DisposalMethod_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_DisposalMethod_TextIndex.Txt_Contents1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_DisposalMethod_TextIndex.Txt_Contents2, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_DisposalMethod_TextIndex.Txt_Bunrui1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_DisposalMethod_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_DisposalMethod_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_DisposalMethod_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Items(Index)
                    Items(Index) = New CYRIBEXWrite_ItemName(ItemParams)

                    Index += 1
                End While

                ItemNameInfo = Nothing

            Catch ex As Exception
            End Try
        End Sub
    End Class

#End Region

#Region "種類"

    ''' <summary>
    ''' The same four search columns as the disposal-method search, with its own caption for the
    ''' number column.
    ''' </summary>
    Public Class CYRIBEXSearch_Kind
        Public Item() As CYRIBEXSearch_ItemName = Nothing
        Public Sub New()
            Try
                Dim Style As CYRIBEXSearch_ItemName.CYRIBEXDispListStyle = CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All

                ' The bound 0 To 3 must match the four Cases below; a fifth Case would be skipped
                ' unless the bound is raised.
                For Index As Integer = 0 To 3
                    Dim Items As Object() = Nothing

                    Select Case Index
                        Case 0
                            Items = New Object() {"種類№", StrPub_Field_Name_No, 100, "", "", Style}
                        Case 1
                            Items = New Object() {"内容", "Str_Contents1+Str_Contents2", 100, "", "", Style}
                        Case 2
                            Items = New Object() {"分類", "Str_Bunrui1", 100, "", "", Style}
                        Case 3
                            Items = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", Style}
                        Case Else
                            Exit Sub
                    End Select

                    ReDim Preserve Item(Index)
                    Item(Index) = New CYRIBEXSearch_ItemName(Items)
                Next

            Catch ex As Exception
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Nine output columns for the kind table, matching the disposal-method output apart from the
    ''' number column's caption. The two classes are separate copies, so a change to one must be
    ''' repeated in the other.
    ''' </summary>
    Public Class CYRIBEXOut_KindInfo
        Public Items() As CYRIBEXOut_ItemName
        Public Sub New()
            Try
                Dim Index As Integer = 0
                Dim ColNo As Integer = 0
                Dim ItemNameInfo As New CYRIBEXOut_ItemNameInfo
                Dim ItemParams As Object()
                Dim ValueInfo As CYRIBEXOut_ItemName_ValueInfo

                While True
                    ItemParams = Nothing
                    ValueInfo = Nothing

                    Select Case Index
                        Case 0
                            ItemParams = New Object() {"種類№", StrPub_Field_Name_No _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ItemParams = New Object() {"内容", "Str_Contents1+Str_Contents2" _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            ItemParams = New Object() {"内容(上段)", "Str_Contents1" _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 3
                            ItemParams = New Object() {"内容(下段)", "Str_Contents2" _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 4
                            ItemParams = New Object() {"分類", "Str_Bunrui1" _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ItemParams = New Object() {"メモ", StrPub_Field_Name_Memo _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            ItemParams = New Object() {"使用種類", StrPub_Field_Name_UseKind _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' As in the disposal-method output, only the 使用種類 item receives this
                            ' ValueInfo, and it is cleared at the start of the next pass.
                            ValueInfo = ItemNameInfo.GetItemNameValueInfo_UseInfo
                        Case 7
                            ItemParams = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 8
                            ItemParams = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay _
                                                  , -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Items(Index)
                    Items(Index) = New CYRIBEXOut_ItemName(ItemParams)

                    If String.IsNullOrEmpty(Items(Index).DispName) Then Items(Index).DispName = Items(Index).OutName
                    ' ColNo mirrors Index here too; for example, the 更新日時 item at Items(8) gets
                    ' ColNo 8.
                    Items(Index).ColNo = ColNo
                    If ValueInfo IsNot Nothing Then Items(Index).ValueInfo = ValueInfo

                    ColNo += 1
                    Index += 1
                End While

                ItemNameInfo = Nothing

            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Input-field rows for the kind table, one per CYRIBEX_Kind_TextIndex value used below, in
    ''' Case order.
    ''' </summary>
    Public Class CYRIBEXWrite_KindInfo
        Public Items() As CYRIBEXWrite_ItemName
        ''' <summary>
        ''' The loop stops at Index 7, leaving Items(0) to Items(6). The Case numbers must stay
        ''' contiguous from 0, or the rows after a gap are dropped.
        ''' </summary>
        Public Sub New()
            Try
                Dim Index As Integer = 0
                Dim ColNo As Integer = 0
                Dim ItemNameInfo As New CYRIBEXOut_ItemNameInfo
                Dim ItemParams As Object()

                While True
                    ItemParams = Nothing

                    Select Case Index
                        Case 0
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Kind_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Kind_TextIndex.Txt_Contents1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Kind_TextIndex.Txt_Contents2, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Kind_TextIndex.Txt_Bunrui1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Kind_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Kind_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            ItemParams = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_Kind_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Items(Index)
                    Items(Index) = New CYRIBEXWrite_ItemName(ItemParams)

                    Index += 1
                End While

                ItemNameInfo = Nothing

            Catch ex As Exception
            End Try
        End Sub
    End Class

#End Region

#Region "単位"

    ''' <summary>
    ''' Search columns for the unit table: five items, with separate mark and unit-name columns
    ''' where the other Search classes have one content column.
    ''' </summary>
    Public Class CYRIBEXSearch_Unit
        Public Item() As CYRIBEXSearch_ItemName = Nothing
        Public Sub New()
            Try
                Dim Style As CYRIBEXSearch_ItemName.CYRIBEXDispListStyle = CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All

                ' 0 To 4 yields five items, one more than the other Search classes, to match the
                ' extra column. The bound and the Cases must change together.
                For Index As Integer = 0 To 4
                    Dim Items As Object() = Nothing

                    Select Case Index
                        Case 0
                            Items = New Object() {"単位№", StrPub_Field_Name_No, 100, "", "", Style}
                        Case 1
                            ' Str_UnitMark and Str_UnitName are given as plain field names, not a
                            ' combined expression like the content column elsewhere.
                            Items = New Object() {"記号", "Str_UnitMark", 100, "", "", Style}
                        Case 2
                            Items = New Object() {"単位名", "Str_UnitName", 100, "", "", Style}
                        Case 3
                            Items = New Object() {"分類", "Str_Bunrui1", 100, "", "", Style}
                        Case 4
                            Items = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", Style}
                        Case Else
                            Exit Sub
                    End Select

                    ReDim Preserve Item(Index)
                    Item(Index) = New CYRIBEXSearch_ItemName(Items)
                Next

            Catch ex As Exception
            End Try
        End Sub

    End Class

    Partial Public Class CYRIBEXOut_UnitInfo
        ''' <summary>
        ''' Output column list for the unit table. It has the same CYRIBEXOut_ItemName type that the
        ''' disposal-method and kind Out classes fill in Case order.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName
    End Class

#End Region

#End Region

End Class
