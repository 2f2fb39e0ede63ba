' Builds three fixed column-definition tables for sales detail rows, each in the constructor of a
' nested class: an output table of 29 items, a write table of 28 text-box entries and a search
' table of 24 items, plus a fourth class that only declares an output item array. Each constructor
' walks a counter up from zero through a Select Case, turns the matching object array into one
' item and appends it to an array grown by one slot per pass, stopping at the first counter with
' no case. The output and write tables list the same fields, judged by their names, in the same
' order for their first 28 entries, while the search table uses a different field set. Exceptions
' in any constructor are caught and dropped, so a failure leaves the array holding only the items
' built before it.
Option Strict Off
Option Explicit On

Imports SyneLin
Imports SyneLin.NSDTextBox
Imports SyneLin.DGV_Base
Partial Public Class NSDSystemTable
    Implements IDisposable

    '------------------------------------------
    'データ出力 - システムテーブルの定義
    '------------------------------------------
    '売上明細 - スポーツ情報定義
    Partial Public Class NSDOut_Uriage_Meisai_Sports_InfoInfo
        ''' <summary>
        ''' Builds Items in column order by looping over numbered definitions; each pass creates one
        ''' NSDOut_ItemName, fills in a display name fallback and the column number and, for the
        ''' product number only, attaches a link-value rule.
        ''' </summary>
        Public Sub New()
            Try
                ' Ct picks the Select Case branch and the array slot, while ColNo is the display
                ' column number; both start at zero and rise together, so each item's ColNo equals
                ' its index, e.g. 品名 at Ct 3 gets ColNo 3.
                Dim Ct = 0
                Dim ColNo = 0
                Dim o = New NSDOut_ItemNameInfo
                Do
                    ' Def and Val are reset to Nothing on every pass; a Dim inside a VB loop
                    ' without an initializer keeps its previous value, so without this the
                    ' product-number rule would be attached to every later item.
                    Dim Def As Object() = Nothing
                    Dim Val As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case Ct
                        Case 0
                            ' Each Def holds ten values in a fixed order handed to the
                            ' NSDOut_ItemName constructor: the display label and the source field
                            ' name, followed by run style and formatting values that are the same
                            ' for every text column, with an empty string and "@" in the two
                            ' format slots.
                            Def = {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Def = {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            ' Only the product number column carries a value rule: its value style
                            ' is Value_GetLinkData, with one entry that names Tbl_GoodsCommonInfo
                            ' and the field Str_No, and its group number is set to 1.
                            Def = {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            '商品№
                            Val = New NSDOut_ItemName_ValueInfo With {
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData, .ValueCount = 1
                            }
                            With Val
                                ' ValueCount must be set before this ReDim: with a count of 1 the
                                ' upper bound is 0, giving the single slot filled next; raising
                                ' the count means filling the extra slots as well, or they stay
                                ' Nothing.
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry({"", "", TableNo.Tbl_GoodsCommonInfo, "Str_No"})
                                .Int_GroupNo = 1
                            End With
                        Case 3
                            Def = {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Def = {"品番", "Str_HinBan", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            Def = {"サイズ①", "Str_Size1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            Def = {"規格", "Str_Kikaku", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            Def = {"数量①", "Str_Suu1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            Def = {"サイズ②", "Str_Size2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            Def = {"数量②", "Str_Suu2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            Def = {"サイズ③", "Str_Size3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            Def = {"数量③", "Str_Suu3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            Def = {"サイズ④", "Str_Size4", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            Def = {"数量④", "Str_Suu4", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            Def = {"数量計", "Str_TotalSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            Def = {"単位", "Str_Unit", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            Def = {"空欄", "Str_Space", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            Def = {"納入単価", "Str_Tanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            Def = {"金額", "Str_Kin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            Def = {"明細備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            Def = {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            Def = {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22
                            Def = {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23
                            Def = {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24
                            Def = {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 25
                            Def = {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 26
                            ' The memo and last-input-date columns take their field names from
                            ' shared StrPub_ constants rather than literal strings.
                            Def = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 27
                            ' This date-only column and the following date-time column read the
                            ' same field; they differ only in their two format strings and the
                            ' final flag, which is True here and False on the date-time column.
                            Def = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 28
                            Def = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' Case Else is the only exit: the loop ends at the first counter
                            ' without a case, so case numbers must stay contiguous, because a gap
                            ' would drop every item after it; with cases 0 to 28 the loop exits
                            ' when Ct reaches 29.
                            Exit Do
                    End Select
                    ' ReDim Preserve grows the array to Ct + 1 slots and keeps earlier items, e.g.
                    ' at Ct 2 it becomes three slots with items 0 and 1 intact; after the last
                    ' case the upper bound is 28.
                    ReDim Preserve Items(Ct)
                    Items(Ct) = New NSDOut_ItemName(Def)
                    ' An empty display name falls back to the output name, so DispName is left
                    ' empty only when OutName is empty too.
                    If String.IsNullOrEmpty(Items(Ct).DispName) Then Items(Ct).DispName = Items(Ct).OutName
                    Items(Ct).ColNo = ColNo
                    ' Val is non-Nothing only on the product number pass, so only Items(2)
                    ' receives a ValueInfo; every other item keeps whatever its constructor set
                    ' from Def.
                    If Val IsNot Nothing Then Items(Ct).ValueInfo = Val
                    '表示列NOコピー
                    ColNo += 1
                    Ct += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
    '売上明細 - スポーツ情報定義
    Public Class NSDWrite_Uriage_Meisai_Sports_InfoInfo
        ''' <summary>
        ''' Declared without an initializer, so it is Nothing until the first pass of the
        ''' constructor resizes it.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' Builds Items the same way as the output definition, one NSDWrite_ItemName per case, with
        ''' no display-name fallback, column numbering or value rules; any exception is swallowed
        ''' and leaves the items built so far.
        ''' </summary>
        Public Sub New()
            Try
                Dim Ct = 0
                Dim o = New NSDOut_ItemNameInfo
                Do
                    Dim Def As Object() = Nothing
                    Select Case Ct
                        Case 0
                            ' Every entry has the same seven-value shape: 100, a text index from
                            ' NSD_Uriage_Meisai_Sports_Info_TextIndex, 0, STYLE_NotChange, False,
                            ' -1, -1; only the text index differs, so that enum value alone
                            ' decides which field an entry writes.
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_HinBan, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Kikaku, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size4, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu4, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TotalSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Unit, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Space, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Tanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Kin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 20
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxGenkaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 21
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxGenkaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 22
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxGenkaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 23
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxBaikaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 24
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxBaikaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 25
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxBaikaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 26
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 27
                            ' The last-input date is the final entry; unlike the output table
                            ' there is no second entry for a date-time column, so this table has
                            ' 28 items (indices 0 to 27) and the counter value 28 ends the loop.
                            Def = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    ' Grown by one slot per pass, as in the output definition, so item order
                    ' follows the case numbers exactly.
                    ReDim Preserve Items(Ct)
                    Items(Ct) = New NSDWrite_ItemName(Def)
                    Ct += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class

    '売上明細 - 折返し対象項目の定義
    Public Class NSDSearch_Uriage_Meisai_Turnaround_Info
        ''' <summary>
        ''' Starts as Nothing and stays Nothing if the constructor fails before the first item is
        ''' built.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        ''' <summary>
        ''' Builds Item one NSDSearch_ItemName per case with the same counter-and-append loop as the
        ''' other tables; exceptions are swallowed, leaving the items built so far.
        ''' </summary>
        Public Sub New()
            Try
                Dim Ct = 0
                ' A single list style, Style_All, is shared by every search item, so changing it
                ' here changes all 24 entries; giving one item a different style needs its own
                ' value in that Def.
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim Def As Object() = Nothing
                    Select Case Ct
                        Case 0
                            ' Each Def holds six values: label, field name, 100, two empty strings
                            ' and the shared list style. The field set differs from the output and
                            ' write tables: it adds fields such as Str_GoodsCode, Str_Color and
                            ' Str_TeiseiSuu and has no numbered size and quantity columns.
                            Def = {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", DispListStyle}
                        Case 1
                            Def = {"行番号", "Str_GyouNo", 100, "", "", DispListStyle}
                        Case 2
                            ' Unlike the output table, this product number entry carries no
                            ' link-data rule and lists Str_Goods_LinkNo directly, which its label
                            ' reflects.
                            Def = {"商品№のID", "Str_Goods_LinkNo", 100, "", "", DispListStyle}
                        Case 3
                            Def = {"品名", "Str_HinName", 100, "", "", DispListStyle}
                        Case 4
                            Def = {"規格", "Str_Kikaku", 100, "", "", DispListStyle}
                        Case 5
                            Def = {"商品コード", "Str_GoodsCode", 100, "", "", DispListStyle}
                        Case 6
                            Def = {"色", "Str_Color", 100, "", "", DispListStyle}
                        Case 7
                            Def = {"入数", "Str_IriSuu", 100, "", "", DispListStyle}
                        Case 8
                            Def = {"サイズ", "Str_Size", 100, "", "", DispListStyle}
                        Case 9
                            Def = {"ケース", "Str_CaseSuu", 100, "", "", DispListStyle}
                        Case 10
                            Def = {"単位", "Str_Unit", 100, "", "", DispListStyle}
                        Case 11
                            Def = {"訂正後数量", "Str_TeiseiSuu", 100, "", "", DispListStyle}
                        Case 12
                            Def = {"数量", "Str_Suu", 100, "", "", DispListStyle} '数量
                        Case 13
                            Def = {"引合", "Str_Hikiai", 100, "", "", DispListStyle}
                        Case 14
                            Def = {"区分", "Str_KBN", 100, "", "", DispListStyle}
                        Case 15
                            Def = {"原単価", "Str_GenkaTanka", 100, "", "", DispListStyle}
                        Case 16
                            Def = {"原価金額", "Str_GenkaKin", 100, "", "", DispListStyle}
                        Case 17
                            Def = {"訂正原価金額", "Str_TeiseiGenkaKin", 100, "", "", DispListStyle}
                        Case 18
                            Def = {"売単価", "Str_BaikaTanka", 100, "", "", DispListStyle}
                        Case 19
                            Def = {"売価金額", "Str_BaikaKin", 100, "", "", DispListStyle}
                        Case 20
                            Def = {"訂正売価金額", "Str_TeiseiBaikaKin", 100, "", "", DispListStyle}
                        Case 21
                            Def = {"備考", "Str_Bikou", 100, "", "", DispListStyle}
                        Case 22
                            Def = {"メモ", StrPub_Field_Name_Memo, 100, "", "", DispListStyle} 'メモ
                        Case 23
                            ' The last-input date is the final case, so the counter value 24 ends
                            ' the loop with 24 items.
                            Def = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle} '更新日
                        Case Else
                            Exit Do
                    End Select
                    ' Same growth pattern as the other tables, but into the field named Item
                    ' rather than Items.
                    ReDim Preserve Item(Ct)
                    Item(Ct) = New NSDSearch_ItemName(Def)
                    Ct += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
    '売上明細 - スポーツ情報定義‐折返し対象
    Partial Public Class NSDOut_Uriage_Meisai_Turnaround_InfoInfo
        ''' <summary>
        ''' Declared without an initializer, so it is Nothing until something assigns it.
        ''' </summary>
        Public Items() As NSDOut_ItemName
    End Class

End Class
