' Builds the item lists for the Uriage_Meisai_Gyousai and Uriage_Meisai_TypeC tables in three
' roles: a Search list, an Out list and a Write list. Each constructor starts an index at zero and
' uses a Select Case to pick a parameter array for that index. It grows its public array by one,
' stores a new item built from those parameters, and stops at the first index that has no case.
' The array order is therefore the column order. The Out builders also stamp each item with its
' position as ColNo and fall back to OutName when DispName is empty. Option Strict Off lets the
' untyped Parm arrays mix strings, numbers, enum values and booleans, and each constructor
' swallows any exception.
Option Strict Off
Option Explicit On
Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDSearch_Uriage_Meisai_Gyousai_Info
        ''' <summary>
        ''' 検索画面表示
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        ''' <summary>
        ''' Fills Item with 14 search entries in display order, at indices 0 through 13. When
        ''' NameIndex reaches 14 it falls to Case Else and the loop ends, so the array length always
        ''' equals the number of cases. After its label and field name, every entry passes the same
        ''' 100, two empty strings and the shared DispStyle.
        ''' </summary>
        Public Sub New()
            ' Any exception, for example one thrown by the NSDSearch_ItemName constructor, is
            ' caught by the empty Catch and dropped. Item then keeps only the entries stored
            ' before the failure, or stays Nothing if the first one failed.
            Try
                ' NameIndex is both the Select Case selector and the array slot, so the case
                ' number of an entry is its position in Item.
                Dim NameIndex As Integer = 0

                ' One style value is shared by every entry, so changing it here changes all 14
                ' search columns at once.
                Dim DispStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    ' Parm has no declared type, which under Option Strict Off lets each literal
                    ' array below hold text, the number 100 and an enum value together. It is
                    ' reset to Nothing on each pass.
                    Dim Parm() = Nothing

                    ' Cases must stay contiguous from 0. A missing number would send that index to
                    ' Case Else and silently drop every later entry.
                    Select Case NameIndex
                        Case 0
                            Parm = {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", DispStyle}
                        Case 1
                            Parm = {"行番号", "Str_GyouNo", 100, "", "", DispStyle}
                        Case 2
                            Parm = {"商品№のID", "Str_Goods_LinkNo", 100, "", "", DispStyle}
                        Case 3
                            Parm = {"品名", "Str_HinName", 100, "", "", DispStyle}
                        Case 4
                            Parm = {"入数", "Str_IriSuu", 100, "", "", DispStyle}
                        Case 5
                            Parm = {"ケース数", "Str_CaseSuu", 100, "", "", DispStyle}
                        Case 6
                            Parm = {"数量", "Str_Suu", 100, "", "", DispStyle}
                        Case 7
                            Parm = {"納品数量", "Str_NouhinSuu", 100, "", "", DispStyle}
                        Case 8
                            Parm = {"引合", "Str_Hikiai", 100, "", "", DispStyle}
                        Case 9
                            Parm = {"単価", "Str_Tanka", 100, "", "", DispStyle}
                        Case 10
                            Parm = {"金額", "Str_Kin", 100, "", "", DispStyle}

                        Case 11
                            Parm = {"明細備考", "Str_Bikou", 100, "", "", DispStyle}
                        Case 12
                            ' The memo and last-update entries take their field names from
                            ' StrPub_Field_Name_Memo and StrPub_Field_Name_DataInputLastDay
                            ' instead of literals, so they follow whatever those values hold.
                            Parm = {"メモ", StrPub_Field_Name_Memo, 100, "", "", DispStyle}
                        Case 13
                            Parm = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispStyle}
                        Case Else
                            Exit Do
                    End Select

                    ' ReDim Preserve grows Item to NameIndex + 1 slots while keeping earlier
                    ' entries, and the new last slot is filled at once. For example, on the pass
                    ' with NameIndex 3 the array goes from 3 to 4 elements and Item(3) receives
                    ' the Str_HinName entry.
                    ReDim Preserve Item(NameIndex) : Item(NameIndex) = New NSDSearch_ItemName(Parm)

                    ' Incrementing only after storing keeps the next case number equal to the next
                    ' free slot.
                    NameIndex += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub

    End Class


    Partial Public Class NSDOut_Uriage_Meisai_Gyousai_InfoInfo
        ''' <summary>
        ''' 項目名        : 実体
        ''' </summary>
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' Fills Items with 21 output entries at indices 0 through 20. Each entry gets a column
        ''' number, and only the Str_Goods_LinkNo entry also gets a link definition. The list
        ''' repeats the search columns, adds six tax columns, and uses the last-update field twice
        ''' with different formats.
        ''' </summary>
        Public Sub New()
            ''' <summary>
            ''' 項目名        : 初期化部
            ''' </summary>
            Try
                ' NameIndex selects the case and the array slot, while OutIndex becomes ColNo.
                Dim NameIndex As Integer = 0
                ' Both counters start at 0 and rise by one for every stored item, so ColNo always
                ' equals the item's index. For example, Str_Kin at index 10 gets ColNo 10, and the
                ' date-time entry at index 20 gets ColNo 20.
                Dim OutIndex As Integer = 0


                ' The loop ends when NameIndex reaches 21, the first value without a case.
                Do
                    Dim Parm() = Nothing
                    ' ParmValue is explicitly reset to Nothing on every pass. In VB a local
                    ' declared inside a loop body without an initializer keeps its value from the
                    ' previous iteration, so without this reset the goods link built in case 2
                    ' would be attached to every later column.
                    Dim ParmValue As NSDOut_ItemName_ValueInfo = Nothing

                    ' As in the search list, the cases must run from 0 with no gaps, or the
                    ' entries after the gap are never built.
                    Select Case NameIndex
                        Case 0
                            'Str_DAtamagaki_LinkNo
                            Parm = {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 1
                            'Str_GyouNo
                            Parm = {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 2
                            'Str_Goods_LinkNo
                            Parm = {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                            ' This is the only column in the list that gets a ValueInfo. It uses
                            ' the Value_GetLinkData style and one entry naming
                            ' TableNo.Tbl_GoodsCommonInfo and its Str_No field, with two empty
                            ' strings in front.
                            ParmValue = New NSDOut_ItemName_ValueInfo
                            With ParmValue
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' ValueCount sets the array size, so ReDim to ValueCount - 1 gives
                                ' exactly one slot, ValueEntry(0). Raising ValueCount without
                                ' assigning the extra slots would leave them Nothing.
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", _
                                                                                               TableNo.Tbl_GoodsCommonInfo, "Str_No"})
                                ' Group number 1 is set only on this ValueInfo, since no other
                                ' column in the list has one.
                                .Int_GroupNo = 1 'グループNo指定
                            End With
                        Case 3
                            '品名Str_HinName
                            Parm = {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 4
                            '入数
                            Parm = {"入数", "Str_IriSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 5
                            'ケース数
                            Parm = {"ケース数", "Str_CaseSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 6
                            '数量Str_Suu
                            Parm = {"数量", "Str_Suu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 7
                            '納品数量Str_NouhinSuu
                            Parm = {"納品数量", "Str_NouhinSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 8
                            '引合
                            Parm = {"引合", "Str_Hikiai", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 9
                            '単価Str_Tanka
                            Parm = {"単価", "Str_Tanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 10
                            '金額Str_Kin
                            Parm = {"金額", "Str_Kin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 11
                            '明細備考Str_Bikou
                            Parm = {"明細備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 12
                            ' Cases 12 to 17 add six tax columns, three Str_TaxGenkaKin and three
                            ' Str_TaxBaikaKin, which the Gyousai search list does not include.
                            ' Like the columns before them, they pass "@" and True in the last two
                            ' positions.
                            Parm = {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                            0, "", "@", True}
                        Case 13
                            Parm = {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                            0, "", "@", True}
                        Case 14
                            Parm = {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                            0, "", "@", True}
                        Case 15
                            Parm = {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                            0, "", "@", True}
                        Case 16
                            Parm = {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                            0, "", "@", True}
                        Case 17
                            Parm = {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                            0, "", "@", True}
                        Case 18
                            'Str_Memo 
                            Parm = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}

                        Case 19
                            'StrPub_Field_Name_DataInputLastDay 
                            Parm = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "yyyy/MM/dd", "yyyy/m/d", True}
                        ' Cases 19 and 20 both read StrPub_Field_Name_DataInputLastDay, so the
                        ' same field produces two columns. Case 19 uses the date-only patterns
                        ' yyyy/MM/dd and yyyy/m/d with True. Case 20 uses the date-and-time
                        ' patterns with False.
                        Case 20
                            Parm = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' NameIndex 21 reaches this branch and ends the loop, leaving 21
                            ' items.
                            Exit Do
                    End Select

                    ' Items(NameIndex) is built from Parm first, and DispName, ColNo and ValueInfo
                    ' are adjusted afterwards. ColNo and any ValueInfo set here therefore replace
                    ' whatever the NSDOut_ItemName constructor assigned.
                    ReDim Preserve Items(NameIndex) : Items(NameIndex) = New NSDOut_ItemName(Parm)
                    ' When the constructed item has an empty or Nothing DispName, it takes its
                    ' OutName, so no output column is left without a display name.
                    If String.IsNullOrEmpty(Items(NameIndex).DispName) = True Then Items(NameIndex).DispName = Items(NameIndex).OutName
                    ' ColNo is assigned from OutIndex rather than NameIndex. The two never diverge
                    ' here, because both are incremented together below.
                    Items(NameIndex).ColNo = OutIndex

                    ' Only case 2 leaves ParmValue set, so only Items(2) receives a ValueInfo. The
                    ' other items keep whatever their constructor gave them.
                    If ParmValue IsNot Nothing Then Items(NameIndex).ValueInfo = ParmValue

                    ' Both counters advance only after an item is fully stored, which keeps ColNo,
                    ' the case number and the array slot equal for every entry.
                    OutIndex += 1
                    NameIndex += 1
                Loop

            Catch ex As Exception

            End Try
        End Sub
    End Class
    Partial Public Class NSDWrite_Uriage_Meisai_Gyousai_InfoInfo
        ''' <summary>
        ''' 項目を定義
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' Fills Items with one NSDWrite_ItemName for each member of
        ''' NSD_Uriage_Meisai_Gyousai_Info_TextIndex that has a case below, placing each item at the
        ''' slot equal to its enum value.
        ''' </summary>
        Public Sub New()
            ''' <summary>
            ''' 初期化
            ''' </summary>
            Try
                ' NameIndex is compared with enum values, so the loop depends on those members
                ' being numbered 0, 1, 2 and so on with no gaps. The first integer that matches
                ' none of the cases exits the loop. A gap in the numbering, or a case left out,
                ' would truncate Items at that point without any error.
                Dim NameIndex As Integer = 0
                ' Unlike the Out lists, no ColNo or DispName is patched here, so an item's only
                ' position marker is its slot in Items.
                Do
                    Dim Parm() = Nothing
                    ' Every case passes the same 100, 0, STYLE_NotChange, False, -1 and -1, and
                    ' only the second element differs. That element is the enum value itself, so
                    ' the value that selects the case is also handed to the item.
                    Select Case NameIndex
                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_DAtamagaki_LinkNo
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_GyouNo
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Goods_LinkNo
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_HinName
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_IriSuu
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_IriSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_CaseSuu
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_CaseSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Suu
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Suu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_NouhinSuu
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_NouhinSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Hikiai
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Hikiai, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Tanka
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Tanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Kin
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Kin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Bikou
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' The six tax members sit between Txt_Bikou and Txt_Memo here. This
                        ' matches the Out list, where the tax columns also follow Str_Bikou and
                        ' come before the memo.
                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxGenkaKin1
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxGenkaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxGenkaKin2
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxGenkaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxGenkaKin3
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxGenkaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxBaikaKin1
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxBaikaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxBaikaKin2
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxBaikaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxBaikaKin3
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxBaikaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Memo
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' This is the only write entry for the last-update field, while the Out
                        ' list shows that field twice.
                        Case NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_DataInputLastDay
                            Parm = {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' The first NameIndex that equals none of the enum members above lands
                        ' here and stops the loop.
                        Case Else
                            Exit Do
                    End Select

                    ' Each pass uses the same grow-and-store step as the other lists: ReDim
                    ' Preserve adds one slot and the new item fills it. For example, the pass
                    ' whose NameIndex equals Txt_Kin stores the Txt_Kin item at that same index.
                    ReDim Preserve Items(NameIndex) : Items(NameIndex) = New NSDWrite_ItemName(Parm)
                    NameIndex += 1
                Loop

            Catch ex As Exception

            End Try
        End Sub


    End Class

    Partial Public Class NSDSearch_Uriage_Meisai_TypeC_Info
        ''' <summary>
        ''' 検索画面表示
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        ''' <summary>
        ''' Fills Item with 13 search entries for the TypeC table at indices 0 through 12. Compared
        ''' with the Gyousai list, it has no Str_IriSuu, Str_CaseSuu or Str_NouhinSuu columns. Its
        ''' price and amount columns read Str_GenkaTanka and Str_GenkaKin and add Str_BaikaTanka and
        ''' Str_BaikaKin, for one fewer entry overall.
        ''' </summary>
        Public Sub New()
            ' A failure in any entry is dropped by the empty Catch, leaving Item holding only the
            ' entries already stored.
            Try
                Dim NameIndex As Integer = 0

                ' As in the Gyousai list, every entry shares the single Style_All value.
                Dim DispStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim Parm() = Nothing

                    ' The numbering must stay contiguous from 0, because NameIndex 13 is what
                    ' reaches Case Else and ends the loop.
                    Select Case NameIndex
                        Case 0
                            Parm = {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", DispStyle}
                        Case 1
                            Parm = {"行番号", "Str_GyouNo", 100, "", "", DispStyle}
                        Case 2
                            Parm = {"商品№のID", "Str_Goods_LinkNo", 100, "", "", DispStyle}
                        Case 3
                            Parm = {"品名", "Str_HinName", 100, "", "", DispStyle}

                        Case 4
                            Parm = {"数量", "Str_Suu", 100, "", "", DispStyle}
                        Case 5
                            Parm = {"引合", "Str_Hikiai", 100, "", "", DispStyle}

                        Case 6
                            ' The labels 単価 and 金額 match the Gyousai list, but these entries read
                            ' Str_GenkaTanka and Str_GenkaKin rather than Str_Tanka and Str_Kin.
                            ' Code that matches columns across the two tables must go by field
                            ' name, not by label.
                            Parm = {"単価", "Str_GenkaTanka", 100, "", "", DispStyle}
                        Case 7
                            Parm = {"金額", "Str_GenkaKin", 100, "", "", DispStyle}

                        Case 8
                            Parm = {"売単価", "Str_BaikaTanka", 100, "", "", DispStyle}
                        Case 9
                            Parm = {"売金額", "Str_BaikaKin", 100, "", "", DispStyle}

                        Case 10
                            Parm = {"明細備考", "Str_Bikou", 100, "", "", DispStyle}
                        Case 11
                            Parm = {"メモ", StrPub_Field_Name_Memo, 100, "", "", DispStyle}
                        Case 12
                            Parm = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispStyle}
                        Case Else
                            Exit Do
                    End Select

                    ' This grows the array by one and fills the new slot, so after the loop Item
                    ' has exactly 13 elements.
                    ReDim Preserve Item(NameIndex) : Item(NameIndex) = New NSDSearch_ItemName(Parm)

                    NameIndex += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub


    End Class
    Partial Public Class NSDOut_Uriage_Meisai_TypeC_InfoInfo
        ''' <summary>
        ''' 項目名        : 実体
        ''' </summary>
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' Fills Items with 20 output entries at indices 0 through 19. It follows the TypeC search
        ''' columns, then inserts the six tax columns before the memo and ends with two last-update
        ''' columns. Each item is numbered and patched exactly as in the Gyousai output list.
        ''' </summary>
        Public Sub New()
            ''' <summary>
            ''' 項目名        : 初期化部
            ''' </summary>
            Try
                ' NameIndex and OutIndex rise together, so each item's ColNo equals its index. For
                ' example, Str_BaikaKin at index 9 gets ColNo 9.
                Dim NameIndex As Integer = 0
                Dim OutIndex As Integer = 0


                Do
                    Dim Parm() = Nothing
                    ' The reset to Nothing on every pass keeps the goods link from case 2 from
                    ' carrying over to later columns.
                    Dim ParmValue As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case NameIndex
                        Case 0
                            'Str_DAtamagaki_LinkNo
                            Parm = {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 1
                            'Str_GyouNo
                            Parm = {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 2
                            'Str_Goods_LinkNo
                            Parm = {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                            ' As in the Gyousai output list, only the Str_Goods_LinkNo column gets
                            ' a Value_GetLinkData ValueInfo. It has one entry pointing at
                            ' TableNo.Tbl_GoodsCommonInfo and Str_No, and group number 1.
                            ParmValue = New NSDOut_ItemName_ValueInfo
                            With ParmValue
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", _
                                                                                               TableNo.Tbl_GoodsCommonInfo, "Str_No"})
                                .Int_GroupNo = 1 'グループNo指定
                            End With
                        Case 3
                            '品名Str_HinName
                            Parm = {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}

                        Case 4
                            'Str_Suu
                            Parm = {"数量", "Str_Suu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 5
                            'Str_Hikiai
                            Parm = {"引合", "Str_Hikiai", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 6
                            '単価Str_GenkaTanka
                            Parm = {"単価", "Str_GenkaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 7
                            '金額Str_GenkaKin
                            Parm = {"金額", "Str_GenkaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 8
                            '売単価Str_BaikaTanka
                            Parm = {"売単価", "Str_BaikaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 9
                            '売金額Str_BaikaKin
                            Parm = {"売金額", "Str_BaikaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        Case 10
                            '明細備考Str_Bikou
                            Parm = {"明細備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}
                        ' The tax columns start at case 11 here instead of 12, because TypeC has
                        ' no Str_IriSuu, Str_CaseSuu or Str_NouhinSuu entries and gains two Baika
                        ' columns, so the indices shift by one.
                        Case 11
                            Parm = {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                            0, "", "@", True}
                        Case 12
                            Parm = {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                            0, "", "@", True}
                        Case 13
                            Parm = {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                            0, "", "@", True}
                        Case 14
                            Parm = {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                            0, "", "@", True}
                        Case 15
                            Parm = {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                            0, "", "@", True}
                        Case 16
                            Parm = {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                            0, "", "@", True}
                        Case 17
                            'Str_Memo 
                            Parm = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "", "@", True}

                        Case 18
                            'StrPub_Field_Name_DataInputLastDay 
                            Parm = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "yyyy/MM/dd", "yyyy/m/d", True}
                        ' As in the Gyousai list, the last-update field appears twice. Case 18
                        ' uses date-only patterns with True, and case 19 uses date-and-time
                        ' patterns with False.
                        Case 19
                            Parm = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, _
                                    0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' NameIndex 20 reaches this branch, so the loop leaves exactly 20
                            ' items.
                            Exit Do
                    End Select

                    ' The item is built from Parm first, and only then does it get its
                    ' display-name fallback, its ColNo and, for case 2, its ValueInfo.
                    ReDim Preserve Items(NameIndex) : Items(NameIndex) = New NSDOut_ItemName(Parm)
                    ' An empty DispName is replaced by OutName so the column always has a name to
                    ' show.
                    If String.IsNullOrEmpty(Items(NameIndex).DispName) = True Then Items(NameIndex).DispName = Items(NameIndex).OutName
                    ' ColNo comes from OutIndex, which equals NameIndex for every item in this
                    ' list.
                    Items(NameIndex).ColNo = OutIndex

                    ' Only the goods link column carries a ValueInfo, because ParmValue stays
                    ' Nothing for every other case.
                    If ParmValue IsNot Nothing Then Items(NameIndex).ValueInfo = ParmValue

                    ' Both counters advance after the item is fully stored, so a failure partway
                    ' through leaves the counters and the array consistent up to the last
                    ' completed item.
                    OutIndex += 1
                    NameIndex += 1
                Loop

            Catch ex As Exception

            End Try
        End Sub
    End Class


    Partial Public Class NSDWrite_Uriage_Meisai_TypeC_InfoInfo
        ''' <summary>
        ''' 項目を定義
        ''' </summary>
        Public Items() As NSDWrite_ItemName

    End Class

End Class
