' Defines the column metadata for a detail-line record whose fields cover slip ID, line number,
' goods, quantities, cost and selling prices and amounts, remarks, tax amounts, memo and
' last-update date. The output class's constructor builds 25 NSDOut_ItemName entries with column
' numbers. The write class's constructor builds 24 NSDWrite_ItemName entries in the same field
' order, ending at the update date. The search class only declares an array. Each table is filled
' as soon as its object is constructed, and neither constructor lets an exception escape.
Option Strict Off
Option Explicit On

Imports SyneLin

Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDOut_Uriage_Meisai_Hyakaten02_InfoInfo
        ''' <summary>
        ''' Fills Items with one NSDOut_ItemName per case, in case order. Any exception is swallowed
        ''' by the empty Catch, so Items then holds only the entries built before the failure.
        ''' </summary>
        Public Sub New()
            Try
                Dim inx As Integer = 0
                Dim cno As Integer = 0
                Dim info As New NSDOut_ItemNameInfo
                ' The loop has no upper bound of its own. It ends only when inx reaches a value
                ' with no Case (25 here), so adding a column means adding the next consecutive
                ' Case.
                Do
                    Dim data() As Object = Nothing
                    Dim vitem As NSDOut_ItemName_ValueInfo = Nothing
                    ' Each row is an Object array handed whole to the NSDOut_ItemName constructor.
                    ' Its first two elements are the Japanese label and the record field name.
                    ' Apart from those two, the rows differ only in rows 23 and 24.
                    Select Case inx
                        Case 0
                            data = {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            data = {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            data = {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only row 2 gets a value descriptor, so only the goods link column is
                            ' produced through Value_GetLinkData rather than the plain field
                            ' value.
                            vitem = New NSDOut_ItemName_ValueInfo
                            With vitem
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' The array is sized from ValueCount, so ValueCount 1 gives
                                ' ValueEntry(0) as its only slot. The two values must be changed
                                ' together.
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' Points the lookup at the Str_No field of
                                ' TableNo.Tbl_GoodsCommonInfo, with empty strings for the first
                                ' two constructor arguments.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry("", "", TableNo.Tbl_GoodsCommonInfo, "Str_No")
                                .Int_GroupNo = 1
                            End With
                        Case 3
                            data = {"商品コード", "Str_GoodsCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            data = {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            data = {"発注数量", "Str_OderSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            data = {"単位", "Str_Unit", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            data = {"訂正数量", "Str_TeiseiSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            data = {"照合", "Str_Syougou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            data = {"原単価", "Str_GenkaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            data = {"訂正原価金額", "Str_TeiseiGenkaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            data = {"原価金額", "Str_GenkaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            data = {"売単価", "Str_BaikaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            data = {"訂正売価金額", "Str_TeiseiBaikaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            data = {"売価金額", "Str_BaikaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            data = {"明細備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            data = {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            data = {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            data = {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            data = {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            data = {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            data = {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22
                            ' The memo column takes its field name from the shared Mdl_Common
                            ' constant instead of a literal. A change there renames the field used
                            ' here as well.
                            data = {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23
                            ' Rows 23 and 24 read the same DataInputLastDay field. Row 23 uses
                            ' date-only format strings and a final True. Row 24 adds the time of
                            ' day to both formats and ends with False.
                            data = {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 24
                            data = {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit Do
                    End Select

                    ' ReDim Preserve grows Items by one slot each pass and keeps the earlier
                    ' entries. When inx is 25 the loop exits before this line, so Items ends with
                    ' upper bound 24.
                    ReDim Preserve Items(inx)
                    Items(inx) = New NSDOut_ItemName(data)
                    ' When the item's constructor leaves DispName null or empty, OutName is copied
                    ' in, so every entry carries a non-empty display name if OutName has one.
                    If String.IsNullOrEmpty(Items(inx).DispName) = True Then Items(inx).DispName = Items(inx).OutName
                    ' cno starts at 0 and advances in step with inx, so ColNo always equals the
                    ' array index. For example, 商品コード at index 3 gets ColNo 3. Inserting a row
                    ' therefore shifts the column number of every later row.
                    Items(inx).ColNo = cno

                    ' vitem is Nothing for every row except row 2, so only that entry's ValueInfo
                    ' is overwritten here.
                    If vitem IsNot Nothing Then
                        Items(inx).ValueInfo = vitem
                    End If

                    cno += 1
                    inx += 1
                Loop
                info = Nothing
            Catch ex As System.Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Builds the write-side field list, one NSDWrite_ItemName per case. It follows the same field
    ''' order as the output class for indices 0 through 23, and it has no entry for the output
    ''' class's date-and-time row.
    ''' </summary>
    Public Class NSDWrite_Uriage_Meisai_Hyakaten02_InfoInfo
        ''' <summary>
        ''' After construction this holds 24 entries, indices 0 to 23. It holds fewer if an
        ''' exception ends the constructor early.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        Public Sub New()
            Try
                ' Unlike the output constructor, this one never assigns cno to the items. Position
                ' in Items is the only ordering.
                Dim inx As Integer = 0
                Dim cno As Integer = 0
                Dim info As New NSDOut_ItemNameInfo
                Do
                    Dim data() As Object = Nothing
                    ' Every row has the same layout and constant values. The only difference
                    ' between rows is the Txt_ member of
                    ' NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex in the second slot, which ties
                    ' the entry to a field of the record.
                    Select Case inx
                        Case 0
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GoodsCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_OderSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Unit, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TeiseiSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Syougou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GenkaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TeiseiGenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_BaikaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TeiseiBaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_BaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxGenkaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxGenkaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxGenkaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxBaikaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 20
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxBaikaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 21
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxBaikaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 22
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 23
                            ' The last write row maps to DataInputLastDay. The loop exits at inx
                            ' 24, so the output class's 25th row, the second view of the same
                            ' field, has no write counterpart.
                            data = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select

                    ' Grows Items by one and keeps the existing entries. The final array length
                    ' equals the number of cases reached before Case Else.
                    ReDim Preserve Items(inx)
                    ' Any exception thrown while building an entry ends the loop through the empty
                    ' Catch below. Items keeps the slot already resized for that index, and no
                    ' item is stored in it.
                    Items(inx) = New NSDWrite_ItemName(data)
                    inx += 1
                Loop
                info = Nothing
            Catch ex As System.Exception
            End Try
        End Sub
    End Class

    Partial Public Class NSDSearch_Uriage_Meisai_Kagu_Info
        ''' <summary>
        ''' This field is only declared. The class sets no value for it in this file, so it stays
        ''' Nothing until some caller assigns an array.
        ''' </summary>
        Public Item() As NSDSearch_ItemName

    End Class

End Class
