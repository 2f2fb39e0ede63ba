' Builds fixed definition tables for goods records: write descriptors for text boxes, search
' fields and output columns, one array per record layout. Each constructor runs the same loop. A
' counter J selects one case per row, and the row's values are packed into an Object array and
' passed to the item type's constructor. The target array grows by one with ReDim Preserve until
' Case Else ends the loop, so a row's array position always equals its case number. The search
' enums repeat those numbers, and the output tables copy them into ColNo; no state is shared
' between the tables.
Option Explicit On
Option Strict On
Imports Menu.Mdl_Common

Partial Public Class NSDSystemTable
    Implements System.IDisposable

    Partial Public Class NSDWrite_GoodsCommonInfoInfo

        ''' <summary>
        ''' Fills Items with one write descriptor per GoodsCommonInfo text box, thirty in all (cases
        ''' 0 to 29), in the order of the cases below. Every row passes the same six values around
        ''' its own text index: 100, 0, STYLE_NotChange, False, -1 and -1, so only the second
        ''' element tells rows apart.
        ''' </summary>
        Public Sub New()
            ' Any exception from a descriptor constructor goes to the empty Catch below and ends
            ' construction without notice; Items then keeps whatever had been added up to that
            ' point.
            Try

                ' J is both the case selector and the array index, so the row built in case N
                ' always lands at Items(N).
                Dim J As Integer = 0
                ' The loop has no condition of its own; it ends only through Exit Do in Case Else
                ' once J passes the last case, or through an exception.
                Do While True
                    ' Cleared on every pass by the explicit initializer, so a row can never reuse
                    ' the previous row's array even if a case forgot to assign it.
                    Dim ar As Object() = Nothing
                    Select Case J
                        Case 0
                            ' The seven elements are positional and go straight to the
                            ' NSDWrite_ItemName constructor, so a new row must keep the same shape
                            ' and order.
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_No,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_RName,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' Cases 2 to 6 hold the five GenkaTanka text boxes, numbered 1 to 5 in the
                        ' same order as the cases.
                        Case 2
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka1,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 3
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka2,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka3,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka4,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka5,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' Cases 7 to 21 repeat a three-row pattern for each of five price levels,
                        ' Tanka, Irisuu and TankaIrisuu, e.g. level 2 occupies cases 10, 11 and 12
                        ' and level 5 occupies cases 19, 20 and 21.
                        Case 7
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka1,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu1,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu1,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka2,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu2,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu2,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka3,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu3,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu3,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka4,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu4,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 18
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu4,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 19
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka5,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 20
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu5,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 21
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu5,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Cases 22 to 29 finish the table with tax kind, the three Bunrui IDs,
                        ' memo, use kind, link data ID and the last input day.
                        Case 22
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TaxKind,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 23
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Bunrui1ID,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 24
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Bunrui2ID,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 25
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Bunrui3ID,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 26
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Memo,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 27
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_UseKind,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 28
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_LinkDataID,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 29
                            ar =
                                New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_DataInputLastDay,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Reaching J = 30 exits before the ReDim, so without an exception Items
                        ' ends with exactly thirty elements, upper bound 29.
                        Case Else
                            Exit Do
                    End Select
                    ' The array is grown before the descriptor is built, so a constructor that
                    ' throws at, say, case 5 leaves six slots: 0 to 4 filled and slot 5 Nothing.
                    ReDim Preserve Items(J)
                    Items(J) = New NSDWrite_ItemName(ar)

                    ' Moving to the next case only after storing the row keeps array index and
                    ' case number equal.
                    J += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Search-field definitions for the Hyakaten1 goods layout: six fields, each with a display
    ''' label, a field name, 100, two empty strings and a list style.
    ''' </summary>
    Public Class NSDSearch_GoodsHyakaten1Info
        ''' <summary>
        ''' Nothing until the constructor runs; afterwards it holds one element per case, in the
        ''' positions named by NSD_SearchIndexNo.
        ''' </summary>
        Public Item() As NSDSystemTable.NSDSearch_ItemName = Nothing

        Public Sub New()
            Try

                Dim J As Integer = 0
                ' Chosen once before the loop, so every search field here shares Style_All; a
                ' different style for one field would have to be set inside that case.
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do While True
                    Dim ar As Object() = Nothing
                    Select Case J
                        Case 0
                            ' Case 0 takes its field name from StrPub_Field_Name_No instead of a
                            ' string literal, unlike the other five rows.
                            ar = New Object() {"商品№", StrPub_Field_Name_No, 100, "", _
                                   "", DispListStyle}
                        Case 1
                            ar = New Object() {"品名", "Str_HinName", 100, "", "", DispListStyle}
                        Case 2
                            ar = New Object() {"A欄", "Str_A", 100, "", "", DispListStyle}
                        Case 3
                            ar = New Object() {"単位", "Str_Unit", 100, "", "", DispListStyle}
                        Case 4
                            ar = New Object() {"明細D欄", "Str_MeisaiD", 100, "", "", DispListStyle}
                        Case 5
                            ar = New Object() {"データ取込コード", "Str_DGetCode", 100, "", "", DispListStyle}

                        ' J = 6 ends the loop, leaving six fields at indices 0 to 5.
                        Case Else
                            Exit Do
                    End Select
                    ' Grown before the new element is built, as in the write tables, so a failing
                    ' constructor leaves a trailing Nothing slot.
                    ReDim Preserve Item(J)
                    Item(J) = New NSDSearch_ItemName(ar)

                    J += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Each value equals the case number of the same field in the constructor, e.g. Index_Unit
        ''' = 3 matches case 3 (Str_Unit); moving a case without renumbering here makes the two
        ''' disagree.
        ''' </summary>
        Public Enum NSD_SearchIndexNo As Integer
            Index_No = 0
            Index_HinName = 1
            Index_A = 2
            Index_Unit = 3
            Index_MeisaiD = 4
            Index_DGetCode = 5

        End Enum
    End Class

    ''' <summary>
    ''' Output-column definitions for the Hyakaten1 layout: thirteen columns, each passed as a
    ''' ten-element array to NSDOut_ItemName, then given a display-name fallback, a column number
    ''' and, for the UseKind row only, a value table.
    ''' </summary>
    Public Class NSDOut_GoodsHyakaten1InfoInfo
        Public Items() As NSDOut_ItemName

        Public Sub New()

            Try

                Dim J As Integer = 0
                ' Col advances in step with J and is never skipped, so ColNo always equals the
                ' array index, e.g. the UseKind row at case 9 gets ColNo 9.
                Dim Col As Integer = 0
                ' Created once per table so case 9 can ask it for the UseKind value info; the
                ' reference is dropped after the loop.
                Dim ItemNameInfo As New NSDOut_ItemNameInfo
                Do While True
                    Dim ar As Object() = Nothing
                    ' Declared with an explicit Nothing inside the loop, so it resets on every
                    ' pass; a VB local without an initializer keeps its last value across
                    ' iterations, and then every row after case 9 would also receive the UseKind
                    ' value info.
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case J
                        Case 0
                            ' Text rows share -1, -1, an empty string, Run_Normal, 0 and an empty
                            ' first pattern, with "@" as the ninth element and True as the tenth;
                            ' only the two date rows use other values.
                            ar =
                                New Object() {"商品№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 1
                            ar =
                                New Object() {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 2
                            ar =
                                New Object() {"A欄", "Str_A", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 3
                            ar =
                                New Object() {"単位", "Str_Unit", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 4
                            ar =
                                New Object() {"引合", "Str_Hikiai", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 5
                            ar =
                                New Object() {"明細D欄", "Str_MeisaiD", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 6
                            ar =
                                New Object() {"備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 7
                            ar =
                                New Object() {"データ取込コード", "Str_DGetCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 8
                            ar =
                                New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 9
                            ar =
                                New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                            ' Only this case sets ValueInfo; it is attached to the descriptor
                            ' after construction, further down the loop body.
                            ValueInfo = ItemNameInfo.GetItemNameValueInfo_UseInfo()
                        Case 10
                            ' The field name is a literal here, not one of the StrPub_Field_Name
                            ' constants used for No, Memo, UseKind and DataInputLastDay.
                            ar =
                                New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 11
                            ' Cases 11 and 12 both read the DataInputLastDay field: case 11 uses
                            ' date-only patterns and True, and case 12 uses date-and-time patterns
                            ' and False, so the same value appears as two columns.
                            ar = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                   0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 12
                            ar = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                   0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        ' J = 13 exits, so Items ends with thirteen columns, ColNo 0 to 12.
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Items(J)
                    Items(J) = New NSDOut_ItemName(ar)
                    ' Falls back to OutName when the constructor leaves DispName empty, so
                    ' DispName is non-empty whenever OutName is.
                    If String.IsNullOrEmpty(Items(J).DispName) = True Then
                        Items(J).DispName = Items(J).OutName
                    End If
                    ' Set here whatever the constructor put there, which keeps column numbers tied
                    ' to case order.
                    Items(J).ColNo = Col
                    ' Guarded so every row except UseKind keeps the ValueInfo its constructor gave
                    ' it instead of having it overwritten with Nothing.
                    If ValueInfo IsNot Nothing Then
                        Items(J).ValueInfo = ValueInfo
                    End If
                    ' Col and J move together; anything that skips a row would have to skip both
                    ' to keep ColNo equal to the index.
                    Col += 1
                    J += 1
                Loop
                ' Releases the helper once all rows are built; an exception in the loop skips this
                ' line.
                ItemNameInfo = Nothing

            Catch ex As Exception

            End Try


        End Sub
    End Class

    ''' <summary>
    ''' Write descriptors for the Hyakaten1 layout: twelve text boxes, cases 0 to 11, indexed by
    ''' NSD_GoodsHyakaten1Info_TextIndex and built with the same fixed values as the GoodsCommon
    ''' table.
    ''' </summary>
    Public Class NSDWrite_GoodsHyakaten1InfoInfo
        ''' <summary>
        ''' Positions 0 to 11 name the same fields in the same order as output columns 0 to 11 of
        ''' NSDOut_GoodsHyakaten1InfoInfo; only the output table has the second date column at 12.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        Public Sub New()

            Try

                Dim J As Integer = 0

                ' Same open-ended loop as the other tables; Case Else is the only normal way out.
                Do While True
                    Dim ar As Object() = Nothing
                    Select Case J
                        Case 0
                            ar =
                                New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_No,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            ar =
                                New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_HinName,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 2
                            ar =
                                New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_A,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            ar =
                                New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_Unit,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            ar =
                                New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_Hikiai,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5

                            ar =
                                New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_MeisaiD,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            ar =
                                New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_Bikou,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            ar =
                                New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_DGetCode,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            ar =
                                New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_Memo,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            ar =
                                New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_UseKind,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            ar =
                                New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_LinkDataParentID,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            ar =
                                New Object() {100, NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_DataInputLastDay,
                                0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' J = 12 exits, leaving twelve descriptors at indices 0 to 11.
                        Case Else
                            Exit Do
                    End Select
                    ' Grown before construction, so a throw at case N leaves slot N as Nothing.
                    ReDim Preserve Items(J)
                    Items(J) = New NSDWrite_ItemName(ar)
                    J += 1
                Loop

            Catch ex As Exception

            End Try


        End Sub
    End Class

    ''' <summary>
    ''' Search fields for the Hyakaten02 layout: five fields, with a goods code (Str_SCode) in place
    ''' of the A and MeisaiD fields of the Hyakaten1 search table.
    ''' </summary>
    Public Class NSDSearch_GoodsHyakaten02Info
        Public Item() As NSDSystemTable.NSDSearch_ItemName = Nothing

        Public Sub New()
            Try

                Dim J As Integer = 0
                ' Set once, so all five fields share Style_All.
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do While True
                    Dim ar As Object() = Nothing
                    Select Case J
                        Case 0
                            ar = New Object() {"商品№", StrPub_Field_Name_No, 100, "", _
                                   "", DispListStyle}
                        Case 1
                            ar = New Object() {"品名", "Str_HinName", 100, "", "", DispListStyle}
                        Case 2
                            ar = New Object() {"商品コード", "Str_SCode", 100, "", "", DispListStyle}
                        Case 3
                            ar = New Object() {"単位", "Str_Unit", 100, "", "", DispListStyle}
                        Case 4
                            ar = New Object() {"データ取込コード", "Str_DGetCode", 100, "", "", DispListStyle}

                        ' J = 5 ends the loop, leaving five fields at indices 0 to 4.
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Item(J)
                    Item(J) = New NSDSearch_ItemName(ar)

                    J += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Values match the cases above, e.g. Index_SCode = 2 is case 2 (Str_SCode); from index 2
        ''' on the numbering differs from the Hyakaten1 enum, so Index_DGetCode is 4 here and 5
        ''' there.
        ''' </summary>
        Public Enum NSD_SearchIndexNo As Integer
            Index_No = 0
            Index_HinName = 1
            Index_SCode = 2
            Index_Unit = 3
            Index_DGetCode = 4

        End Enum
    End Class

    ''' <summary>
    ''' Output columns for Hyakaten02, with the same thirteen-row structure and post-processing as
    ''' the Hyakaten1 output table, except that SCode, Check and MeisaiBikou fill cases 2, 4 and 5
    ''' in place of A, Hikiai and MeisaiD.
    ''' </summary>
    Public Class NSDOut_GoodsHyakaten02InfoInfo
        Public Items() As NSDOut_ItemName

        Public Sub New()

            Try

                Dim J As Integer = 0
                Dim Col As Integer = 0
                Dim ItemNameInfo As New NSDOut_ItemNameInfo
                Do While True
                    Dim ar As Object() = Nothing
                    ' Reset to Nothing each pass by its initializer, so only the UseKind row below
                    ' picks up a value table.
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case J
                        Case 0
                            ar =
                                New Object() {"商品№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 1
                            ar =
                                New Object() {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 2
                            ar =
                                New Object() {"商品コード", "Str_SCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 3
                            ar =
                                New Object() {"単位", "Str_Unit", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 4
                            ar =
                                New Object() {"照合", "Str_Check", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 5
                            ar =
                                New Object() {"明細備考", "Str_MeisaiBikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 6
                            ar =
                                New Object() {"備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 7
                            ar =
                                New Object() {"データ取込コード", "Str_DGetCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 8
                            ar =
                                New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        Case 9
                            ar =
                                New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                            ' Only the UseKind row gets a value table; it is attached after the
                            ' descriptor is built.
                            ValueInfo = ItemNameInfo.GetItemNameValueInfo_UseInfo()
                        Case 10
                            ar =
                                New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal,
                                0, "", "@", True}
                        ' Cases 11 and 12 again read the same DataInputLastDay field: date only
                        ' with True, then date and time with False.
                        Case 11
                            ar = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                   0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 12
                            ar = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                   0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        ' J = 13 exits with thirteen columns, ColNo 0 to 12.
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Items(J)
                    Items(J) = New NSDOut_ItemName(ar)
                    If String.IsNullOrEmpty(Items(J).DispName) = True Then
                        Items(J).DispName = Items(J).OutName
                    End If
                    ' ColNo equals J here too, since Col starts at 0 and advances once per row.
                    Items(J).ColNo = Col
                    If ValueInfo IsNot Nothing Then
                        Items(J).ValueInfo = ValueInfo
                    End If
                    Col += 1
                    J += 1
                Loop
                ' Drops the helper after the last row; an exception inside the loop skips this
                ' line.
                ItemNameInfo = Nothing

            Catch ex As Exception

            End Try


        End Sub
    End Class

    Partial Public Class NSDWrite_GoodsHyakaten02InfoInfo

    End Class


End Class
