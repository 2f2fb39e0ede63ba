' Builds fixed, ordered column tables for the Uriage_Meisai layouts TypeC, TypeE and Sports. The
' NSDWrite_ classes pair a text index enum member with fixed settings. The NSDSearch_ classes pair
' a Japanese caption with a field name. The NSDOut_ class also adds column numbers, format strings
' and, for one column, a link lookup. Each constructor counts up from zero through a Select Case,
' builds an Object array of positional arguments for that case, grows its array by one slot and
' stores a new item, and stops at the first count with no case. A case's number is also its item's
' array index, so inserting or reordering cases shifts every later entry; the classes share no
' state.
Option Strict Off
Option Explicit On

Imports SyneLin
Imports System

Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDWrite_Uriage_Meisai_TypeC_InfoInfo
        '項目名(項目のみの定義)

        Public Sub New()

            ' Any exception while building items is caught and discarded, so the constructor
            ' always returns. Items keeps the entries made before the failure, and because ReDim
            ' Preserve runs before the assignment, the last slot may be Nothing.
            Try

                ' The counter picks the case and is also the array index of the item being added.
                ' It runs 0 to 18, giving 19 items, and stops at 19.
                Dim LoopNum As Integer = 0

                Dim Wk As Object()

                ' The loop has no condition of its own and ends only through Case Else, so the
                ' first count with no case fixes the array length.
                Do
                    Select Case LoopNum
                        Case 0
                            ' Every write entry here uses the same seven positional values and
                            ' differs only in the text index enum member in the second slot. The
                            ' NSDWrite_ItemName constructor gives each position its meaning, so
                            ' the order must match what it reads.
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Suu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Hikiai, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_GenkaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_GenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_BaikaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_BaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxGenkaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxGenkaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxGenkaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxBaikaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxBaikaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxBaikaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            ' Leaves before the ReDim, so no empty slot is added for the ending
                            ' count.
                            Exit Do
                    End Select


                    ' Grows Items by one slot and keeps the existing entries. With upper bound
                    ' LoopNum the length becomes LoopNum + 1; for example, at LoopNum 0 Items gets
                    ' its first element.
                    ReDim Preserve Items(LoopNum)
                    ' Stores the entry at the same index as its case, so Items(i) matches Case i.
                    Items(LoopNum) = New NSDSystemTable.NSDWrite_ItemName(Wk)


                    LoopNum = LoopNum + 1

                Loop

            Catch ex As Exception

            End Try

        End Sub

    End Class

    ''' <summary>
    ''' TypeE search list whose constructor fills Item with 14 entries (cases 0 to 13); each holds a
    ''' Japanese caption and a field name followed by fixed values.
    ''' </summary>
    Public Class NSDSearch_Uriage_Meisai_TypeE_Info

        '項目名(項目のみの定義)
        Public Item() As NSDSearch_ItemName = Nothing

        Public Sub New()
            ' As in the other constructors, a failure ends filling silently and leaves Item only
            ' partly built.
            Try

                Dim LoopNum As Integer = 0

                ' One display style, Style_All, is chosen once and goes into the last slot of
                ' every entry, so changing it here changes all 14 entries together.
                Dim enumDispWkList As NSDSearch_ItemName.NSDDispListStyle

                enumDispWkList = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Dim Wk As Object()


                Do
                    Select Case LoopNum
                        Case 0
                            ' Six positional values: caption, field name, 100, two empty strings
                            ' and the display style. Only the first two change from case to case.
                            Wk = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", enumDispWkList}
                        Case 1
                            Wk = New Object() {"行番号", "Str_GyouNo", 100, "", "", enumDispWkList}
                        Case 2
                            Wk = New Object() {"商品№のID", "Str_Goods_LinkNo", 100, "", "", enumDispWkList}
                        Case 3
                            Wk = New Object() {"発注№", "Str_OderNo", 100, "", "", enumDispWkList}
                        Case 4
                            Wk = New Object() {"商品コード", "Str_GoodsCode", 100, "", "", enumDispWkList}
                        Case 5
                            Wk = New Object() {"商品名", "Str_GoodsName", 100, "", "", enumDispWkList}
                        Case 6
                            Wk = New Object() {"型番", "Str_KataBan", 100, "", "", enumDispWkList}
                        Case 7
                            Wk = New Object() {"数量", "Str_Suu", 100, "", "", enumDispWkList}
                        Case 8
                            Wk = New Object() {"単価", "Str_Tanka", 100, "", "", enumDispWkList}
                        Case 9
                            Wk = New Object() {"金額", "Str_Kin", 100, "", "", enumDispWkList}
                        Case 10
                            Wk = New Object() {"明細チェック", "Str_MeisaiCheck", 100, "", "", enumDispWkList}
                        Case 11
                            Wk = New Object() {"明細摘要", "Str_Tekiyo", 100, "", "", enumDispWkList}
                        Case 12
                            ' The last two entries take their field names from
                            ' StrPub_Field_Name_Memo and StrPub_Field_Name_DataInputLastDay
                            ' instead of literals, so they follow whatever those members hold.
                            Wk = New Object() {"メモ", StrPub_Field_Name_Memo, 100, "", "", enumDispWkList}
                        Case 13
                            Wk = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", enumDispWkList}
                        Case Else
                            Exit Do
                    End Select
                    ' Item grows by one per case, so after Case 13 it has 14 elements and Case
                    ' Else at 14 exits.
                    ReDim Preserve Item(LoopNum)
                    Item(LoopNum) = New NSDSystemTable.NSDSearch_ItemName(Wk)

                    LoopNum = LoopNum + 1
                Loop

            Catch ex As Exception
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' TypeE output list with 21 entries. Each entry gets a caption fallback and a running column
    ''' number, and only the Str_Goods_LinkNo column gets a link lookup description.
    ''' </summary>
    Public Class NSDOut_Uriage_Meisai_TypeE_InfoInfo

        '項目名の配列
        Public Items() As NSDOut_ItemName

        Public Sub New()
            Try
                Dim LoopNum As Integer = 0
                ' The column number goes up together with LoopNum from the same start, so ColNo
                ' always equals the array index; for example, Items(19) gets ColNo 19.
                Dim ColNo As Integer = 0

                Do
                    ' Both variables are declared with = Nothing inside the loop, so they reset on
                    ' every pass. Without the initializer, VB keeps a local's value across passes,
                    ' and the ValueInfo made in case 2 would be attached to every later column.
                    Dim Wk() As Object = Nothing
                    Dim valueinfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case LoopNum
                        Case 0
                            ' Each output entry takes ten positional values read by the
                            ' NSDOut_ItemName constructor. The eighth and ninth hold a pair of
                            ' format strings: empty and "@" for plain columns, date patterns for
                            ' the two update columns. The tenth is a Boolean that is True for
                            ' every column except the last.
                            Wk = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Wk = New Object() {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Wk = New Object() {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only this column gets a value description; it is built here and
                            ' attached after the item is created.
                            valueinfo = New NSDOut_ItemName_ValueInfo
                            With valueinfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' ValueCount sizes ValueEntry, so ReDim to ValueCount - 1 gives
                                ' one slot (index 0) for the single link entry below. Raising
                                ' ValueCount without adding entries would leave Nothing slots.
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' The link entry is built from four positional values: two empty
                                ' strings, the Tbl_GoodsCommonInfo table number and the field name
                                ' "Str_No".
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_GoodsCommonInfo, "Str_No"})
                                .Int_GroupNo = 1
                            End With
                        Case 3
                            Wk = New Object() {"発注№", "Str_OderNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Wk = New Object() {"商品コード", "Str_GoodsCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            Wk = New Object() {"商品名", "Str_GoodsName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            Wk = New Object() {"型番", "Str_KataBan", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            Wk = New Object() {"数量", "Str_Suu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            Wk = New Object() {"単価", "Str_Tanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            Wk = New Object() {"金額", "Str_Kin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            Wk = New Object() {"明細チェック", "Str_MeisaiCheck", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            Wk = New Object() {"明細摘要", "Str_Tekiyo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            Wk = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            Wk = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            Wk = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            Wk = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            Wk = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            Wk = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            Wk = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            ' This case and the next both read StrPub_Field_Name_DataInputLastDay,
                            ' giving a date-only column and a date-and-time column from one field.
                            ' They differ only in caption, format strings and the final Boolean.
                            Wk = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 20
                            Wk = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit Do
                    End Select

                    ' Items grows before the item constructor runs, so a failure in New
                    ' NSDOut_ItemName leaves a Nothing last slot and the caught exception ends the
                    ' loop.
                    ReDim Preserve Items(LoopNum)

                    Items(LoopNum) = New NSDOut_ItemName(Wk)

                    ' Falls back to OutName when the caption came out Nothing or empty, so
                    ' DispName is non-empty whenever OutName is.
                    If String.IsNullOrEmpty(Items(LoopNum).DispName) = True Then
                        Items(LoopNum).DispName = Items(LoopNum).OutName
                    End If
                    Items(LoopNum).ColNo = ColNo

                    ' Attached only when the case created one, which here is Case 2 alone. Every
                    ' other item keeps whatever ValueInfo its own constructor set.
                    If valueinfo IsNot Nothing Then
                        Items(LoopNum).ValueInfo = valueinfo
                    End If

                    ' Both counters advance together, keeping ColNo equal to the next index.
                    ColNo = ColNo + 1
                    LoopNum = LoopNum + 1
                Loop

            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' TypeE write list with 20 entries (cases 0 to 19). It uses the same seven-value layout as the
    ''' TypeC list but with members of the TypeE text index enum.
    ''' </summary>
    Public Class NSDWrite_Uriage_Meisai_TypeE_InfoInfo
        '項目名(項目のみの定義)
        Public Items() As NSDWrite_ItemName

        Public Sub New()

            ' Exceptions are swallowed here too, leaving Items with whatever was added before the
            ' failure.
            Try

                Dim LoopNum As Integer = 0

                Dim Wk As Object()

                Do
                    Select Case LoopNum
                        Case 0
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            ' Cases 3 to 6 and 8 to 11 hold TypeE columns that the TypeC list
                            ' lacks, so the same index names different columns in the two layouts;
                            ' for example, index 3 is Txt_HinName for TypeC and Txt_OderNo for
                            ' TypeE.
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_OderNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_GoodsCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_GoodsName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_KataBan, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Suu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Tanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Kin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_MeisaiCheck, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Tekiyo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxGenkaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxGenkaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxGenkaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxBaikaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxBaikaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxBaikaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19
                            Wk = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select


                    ' Same grow-then-assign order as the TypeC list; after Case 19 Items has 20
                    ' elements, and Case Else at 20 exits.
                    ReDim Preserve Items(LoopNum)
                    Items(LoopNum) = New NSDSystemTable.NSDWrite_ItemName(Wk)


                    LoopNum = LoopNum + 1

                Loop

            Catch ex As Exception

            End Try

        End Sub

    End Class

    ''' <summary>
    ''' Sports search list with 22 entries (cases 0 to 21). It is built the same way as the TypeE
    ''' search list, but with numbered size and quantity fields.
    ''' </summary>
    Public Class NSDSearch_Uriage_Meisai_Sports_Info
        Public Item() As NSDSearch_ItemName = Nothing
        Public Sub New()

            ' A failure while building entries is discarded, and Item keeps only what was added
            ' before it.
            Try

                Dim LoopNum As Integer = 0

                Dim enumDispWkList As NSDSearch_ItemName.NSDDispListStyle

                ' The single Style_All value is shared by all 22 entries.
                enumDispWkList = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Dim Wk As Object()


                Do
                    Select Case LoopNum
                        Case 0
                            Wk = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", enumDispWkList}
                        Case 1
                            Wk = New Object() {"行番号", "Str_GyouNo", 100, "", "", enumDispWkList}
                        Case 2
                            Wk = New Object() {"商品№のID", "Str_Goods_LinkNo", 100, "", "", enumDispWkList}
                        Case 3
                            Wk = New Object() {"品名", "Str_HinName", 100, "", "", enumDispWkList}
                        Case 4
                            Wk = New Object() {"品番", "Str_HinBan", 100, "", "", enumDispWkList}
                        Case 5
                            ' Cases 5 to 13 hold the numbered size and quantity fields in pairs
                            ' from Str_Size1 and Str_Suu1 up to Str_Size4 and Str_Suu4, with
                            ' Str_Kikaku placed between Str_Size1 and Str_Suu1. Str_TotalSuu
                            ' follows at case 14.
                            Wk = New Object() {"サイズ①", "Str_Size1", 100, "", "", enumDispWkList}
                        Case 6
                            Wk = New Object() {"規格", "Str_Kikaku", 100, "", "", enumDispWkList}
                        Case 7
                            Wk = New Object() {"数量①", "Str_Suu1", 100, "", "", enumDispWkList}
                        Case 8
                            Wk = New Object() {"サイズ②", "Str_Size2", 100, "", "", enumDispWkList}
                        Case 9
                            Wk = New Object() {"数量②", "Str_Suu2", 100, "", "", enumDispWkList}
                        Case 10
                            Wk = New Object() {"サイズ③", "Str_Size3", 100, "", "", enumDispWkList}
                        Case 11
                            Wk = New Object() {"数量③", "Str_Suu3", 100, "", "", enumDispWkList}
                        Case 12
                            Wk = New Object() {"サイズ④", "Str_Size4", 100, "", "", enumDispWkList}
                        Case 13
                            Wk = New Object() {"数量④", "Str_Suu4", 100, "", "", enumDispWkList}
                        Case 14
                            Wk = New Object() {"数量計", "Str_TotalSuu", 100, "", "", enumDispWkList}
                        Case 15
                            Wk = New Object() {"単位", "Str_Unit", 100, "", "", enumDispWkList}
                        Case 16
                            ' Str_Space is an ordinary entry with its own caption and field name
                            ' and takes a position like any other, so removing it would shift
                            ' every later entry down by one.
                            Wk = New Object() {"空欄", "Str_Space", 100, "", "", enumDispWkList}
                        Case 17
                            Wk = New Object() {"納入単価", "Str_Tanka", 100, "", "", enumDispWkList}
                        Case 18
                            Wk = New Object() {"金額", "Str_Kin", 100, "", "", enumDispWkList}
                        Case 19
                            Wk = New Object() {"明細備考", "Str_Bikou", 100, "", "", enumDispWkList}

                        Case 20
                            Wk = New Object() {"メモ", StrPub_Field_Name_Memo, 100, "", "", enumDispWkList}
                        Case 21
                            Wk = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", enumDispWkList}

                        Case Else
                            Exit Do
                    End Select
                    ' After Case 21 Item has 22 elements, and Case Else at 22 ends the loop.
                    ReDim Preserve Item(LoopNum)
                    Item(LoopNum) = New NSDSystemTable.NSDSearch_ItemName(Wk)

                    LoopNum = LoopNum + 1
                Loop

            Catch ex As Exception
            End Try
        End Sub
    End Class
    Partial Public Class NSDOut_Uriage_Meisai_Sports_InfoInfo
        '項目名の配列
        Public Items() As NSDOut_ItemName
    End Class

End Class
