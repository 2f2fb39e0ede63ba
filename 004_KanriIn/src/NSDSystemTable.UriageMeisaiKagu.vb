' Builds three parallel column-definition tables for the Uriage_Meisai_Kagu_Info table: one for
' search lists, one for output and one for writing. A further nested class for
' Uriage_Meisai_Kashi_Info only declares its search item array. Every constructor follows the same
' pattern: an index starts at 0, a Select Case turns each index into an object array describing
' one column, the array field grows by one with ReDim Preserve, and Case Else ends the loop at the
' first index with no case. Row order is column order, so inserting a case means renumbering every
' later case. The search table has 17 rows, the output table 24 and the write table 23; output and
' write rows match position by position up to index 22, while the search table lacks the six tax
' rows.
Option Strict Off
Option Explicit On


Partial Public Class NSDSystemTable : Implements IDisposable

    Partial Public Class NSDSearch_Uriage_Meisai_Kagu_Info
        'データベース：Uriage_Meisai_Kagu_Info()テーブル
        Public Sub New()
            ' Any exception is caught and discarded, so a failing row constructor leaves Item
            ' holding only the rows built before it, and the caller gets no error.
            Try
                Dim IntData As Integer = 0

                ' One display style is shared by every row; Style_All is passed for all 17
                ' columns, so changing this value changes them all at once.
                Dim NSDDispStyle As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All

                Do
                    Dim objData As Object() = Nothing
                    ' Each row is {display label, field name, 100, "", "", style}; only the label
                    ' and the field name differ between cases.
                    Select Case IntData
                        Case 0 : objData = {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", NSDDispStyle}
                        Case 1 : objData = {"行番号", "Str_GyouNo", 100, "", "", NSDDispStyle}
                        ' Search row 2 shows the raw link ID of the goods record, whereas output
                        ' row 2 resolves the same field to the goods number through a lookup.
                        Case 2 : objData = {"商品№のID", "Str_Goods_LinkNo", 100, "", "", NSDDispStyle}


                        Case 3 : objData = {"品名", "Str_HinName", 100, "", "", NSDDispStyle}
                        Case 4 : objData = {"規格", "Str_Kikaku", 100, "", "", NSDDispStyle}
                        Case 5 : objData = {"訂正数量", "Str_TeiseiSuu", 100, "", "", NSDDispStyle}
                        Case 6 : objData = {"数量", "Str_Suu", 100, "", "", NSDDispStyle}
                        Case 7 : objData = {"引合", "Str_Hikiai", 100, "", "", NSDDispStyle}
                        Case 8 : objData = {"単価", "Str_GenkaTanka", 100, "", "", NSDDispStyle}
                        Case 9 : objData = {"訂正金額", "Str_TeiseiGenkaKin", 100, "", "", NSDDispStyle}
                        Case 10 : objData = {"金額", "Str_GenkaKin", 100, "", "", NSDDispStyle}
                        Case 11 : objData = {"売単価", "Str_BaikaTanka", 100, "", "", NSDDispStyle}
                        Case 12 : objData = {"訂正売価金額", "Str_TeiseiBaikaKin", 100, "", "", NSDDispStyle}
                        Case 13 : objData = {"売価金額", "Str_BaikaKin", 100, "", "", NSDDispStyle}


                        Case 14 : objData = {"明細備考", "Str_Bikou", 100, "", "", NSDDispStyle}

                        ' The memo and last-update rows take their field names from the shared
                        ' StrPub_ variables rather than literals, so they follow whatever those
                        ' variables hold.
                        Case 15 : objData = {"メモ", StrPub_Field_Name_Memo, 100, "", "", NSDDispStyle}
                        Case 16 : objData = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", NSDDispStyle}


                        ' Index 17 has no case, so the loop stops here after building rows 0 to
                        ' 16.
                        Case Else : Exit Do
                    End Select


                    ' ReDim Preserve copies the array on every pass, growing it to IntData + 1
                    ' elements; the new slot is filled before the index advances, so no element is
                    ' left as Nothing.
                    ReDim Preserve Item(IntData)
                    Item(IntData) = New NSDSearch_ItemName(objData)
                    IntData += 1
                Loop

            Catch ex As Exception

            End Try

        End Sub

    End Class

    ''' <summary>
    ''' Output column definitions: each row becomes an NSDOut_ItemName, and a linked column also
    ''' carries a value lookup.
    ''' </summary>
    Public Class NSDOut_Uriage_Meisai_Kagu_InfoInfo
        'データベース：Uriage_Meisai_Kagu_Info()テーブル
        Public Items() As NSDOut_ItemName
        Public Sub New()

            Try
                Dim Int_Index As Integer = 0
                Dim Int_Cnt As Integer = 0

                Dim objItemNameInfo As New NSDOut_ItemNameInfo
                Do
                    Dim objData As Object() = Nothing
                    Dim objValueData As NSDOut_ItemName_ValueInfo = Nothing

                    ' Output rows have ten values: label, field name, -1, -1, "", run style
                    ' Run_Normal, 0, a .NET format string, an "@"-style format and a Boolean flag.
                    Select Case Int_Index
                        Case 0 : objData = {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1 : objData = {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            objData = {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only row 2 gets value info. With Value_GetLinkData and a single
                            ' entry, the stored link number is replaced on output by Str_No from
                            ' the goods common table. ValueCount 1 sizes ValueEntry to one element
                            ' through ReDim to index 0.
                            objValueData = New NSDOut_ItemName_ValueInfo
                            With objValueData
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry({"", "", TableNo.Tbl_GoodsCommonInfo, "Str_No"})
                                .Int_GroupNo = 1
                            End With

                        Case 3 : objData = {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4 : objData = {"規格", "Str_Kikaku", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5 : objData = {"訂正数量", "Str_TeiseiSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6 : objData = {"数量", "Str_Suu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7 : objData = {"引合", "Str_Hikiai", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8 : objData = {"単価", "Str_GenkaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9 : objData = {"訂正金額", "Str_TeiseiGenkaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10 : objData = {"金額", "Str_GenkaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11 : objData = {"売単価", "Str_BaikaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12 : objData = {"訂正売価金額", "Str_TeiseiBaikaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13 : objData = {"売価金額", "Str_BaikaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14 : objData = {"明細備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Rows 15 to 20 carry three cost-side and three selling-side tax amounts,
                        ' which appear only in the output and write tables, not in the search
                        ' table.
                        Case 15 : objData = {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16 : objData = {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17 : objData = {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 18 : objData = {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19 : objData = {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20 : objData = {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21 : objData = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' Rows 22 and 23 read the same last-update field twice. Row 22 formats it
                        ' as a date (yyyy/MM/dd), row 23 as date and time with seconds, and row 23
                        ' is the only row whose final flag is False.
                        Case 22 : objData = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 23 : objData = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else : Exit Do
                    End Select

                    ' Same growth pattern as the search table; the Case Else exit at index 24
                    ' leaves Items with 24 elements.
                    ReDim Preserve Items(Int_Index)
                    Items(Int_Index) = New NSDOut_ItemName(objData)
                    ' When the constructed item has an empty DispName, OutName is copied into it
                    ' so the column heading is not blank.
                    If String.IsNullOrEmpty(Items(Int_Index).DispName) Then
                        Items(Int_Index).DispName = Items(Int_Index).OutName
                    End If
                    ' Int_Cnt rises in step with Int_Index and is never skipped, so ColNo always
                    ' equals the row index; for example, the goods-number row gets ColNo 2.
                    Items(Int_Index).ColNo = Int_Cnt
                    ' Every row except row 2 leaves objValueData as Nothing, so this step leaves
                    ' their ValueInfo as the item constructor set it.
                    If objValueData IsNot Nothing Then
                        Items(Int_Index).ValueInfo = objValueData
                    End If
                    Int_Cnt += 1

                    Int_Index += 1
                Loop
                objItemNameInfo = Nothing
            Catch ex As Exception

            End Try

        End Sub

    End Class

    ''' <summary>
    ''' Write definitions for the same table, mapping each row to a text box index.
    ''' </summary>
    Public Class NSDWrite_Uriage_Meisai_Kagu_InfoInfo
        'データベース：Uriage_Meisai_Kagu_Info()テーブル
        Public Items() As NSDWrite_ItemName
        Public Sub New()


            ' Exceptions are swallowed here as well, so a failing row leaves Items shorter than 23
            ' elements.
            Try
                Dim Int_Index As Integer = 0
                Dim Int_Cnt As Integer = 0

                Dim objItemNameInfo As New NSDOut_ItemNameInfo
                Do
                    Dim objData As Object() = Nothing

                    ' Write rows have seven values: 100, the text box index from
                    ' NSD_Uriage_Meisai_Kagu_Info_TextIndex, 0, STYLE_NotChange, False, -1, -1;
                    ' only the text index varies.
                    Select Case Int_Index
                        Case 0 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 3 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Kikaku, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Suu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Hikiai, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GenkaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiGenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_BaikaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiBaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_BaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 14 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' These six tax rows sit at the same indexes 15 to 20 as in the output
                        ' table, keeping both tables aligned row for row.
                        Case 15 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 20 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 21 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' The last-update field appears once here, matching output row 22; no
                        ' write row matches output row 23.
                        Case 22 : objData = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kagu_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Exiting at index 23 leaves Items with 23 elements. Unlike the output
                        ' table, no DispName or ColNo is set afterwards, so position in Items is
                        ' the only ordering.
                        Case Else : Exit Do
                    End Select

                    ' Each pass grows Items by exactly one element and fills it at once, the same
                    ' way as the two tables above.
                    ReDim Preserve Items(Int_Index)
                    Items(Int_Index) = New NSDWrite_ItemName(objData)
                    Int_Index += 1
                Loop
                objItemNameInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub

    End Class

    Partial Public Class NSDSearch_Uriage_Meisai_Kashi_Info
        '貸出テーブル
        Public Item() As NSDSearch_ItemName
    End Class


End Class
