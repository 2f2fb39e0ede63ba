' Builds three fixed lists of column definitions for detail line records, such as slip ID, line
' number, quantity, unit price and amount. The lists are a write-side text-box list, a search list
' of label and field pairs, and an output list with column numbers and one link lookup. Each
' constructor runs the same loop: a counter picks a data row through Select Case, ReDim Preserve
' grows the array by one, and GoTo repeats until Case Else is reached. Every instance owns its own
' array and shares no state with the other classes. Exceptions are caught and dropped, so a
' failure leaves the array holding only the entries built before it.
Option Explicit On

Imports SyneLin.Category.Dialog
Imports SyneLin.Analog
Imports SyneLin.NSDComboList
Imports SyneLin.NSDDateBox
Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "モジュール移設"
    Partial Public Class NSDWrite_Uriage_Meisai_TypeC_InfoInfo
        ''' <summary>
        ''' Fills Items with 19 write definitions, indices 0 through 18. Each definition is built
        ''' from one fixed data row per index.
        ''' </summary>
        Public Sub New()
            ' An exception raised while building is caught and discarded, so construction still
            ' completes and Items keeps the entries added before the failure.
            Try
                ' i is both the Select Case key and the upper bound passed to ReDim, so entry i
                ' always lands at Items(i).
                Dim i As Int32 = 0
                Dim Col As Int32 = 0
                Dim oItems As New NSDOut_ItemNameInfo()
' Loop head reached again by GoTo; data is reset to Nothing on each pass before a case assigns it.
Again:
                Dim data() As Object = Nothing
                Select Case i
                    Case 0
                        ' Every row in this list shares 100, 0, STYLE_NotChange, False, -1 and -1
                        ' and differs only in the text index member. Adding a field means copying
                        ' a row with a new enum member.
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 1
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 2
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 3
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 4
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Suu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 5
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Hikiai, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 6
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_GenkaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 7
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_GenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 8
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_BaikaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 9
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_BaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 10
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 11
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxGenkaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 12
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxGenkaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 13
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxGenkaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 14
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxBaikaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 15
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxBaikaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 16
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxBaikaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 17
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                    Case 18
                        data = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                    ' The loop ends when i reaches 19. Case numbers must run from 0 without gaps,
                    ' because a missing number would reach Case Else and stop the list early.
                    Case Else
                        GoTo LoopEnd
                End Select
                ' Upper bound i gives a length of i + 1: one element at i = 0 and 19 at i = 18.
                ' Preserve keeps the earlier entries while the array grows.
                ReDim Preserve Items(i)
                Items(i) = New NSDWrite_ItemName(data)
                i = i + 1
                GoTo Again
LoopEnd:
                oItems = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class

#Disable Warning IDE1006 ' 命名スタイル
    ''' <summary>
    ''' Search list of 14 entries, each pairing a Japanese display label with the field name it
    ''' searches.
    ''' </summary>
    Public Class NSDSearch_Uriage_Meisai_TypeE_Info
#Enable Warning IDE1006 ' 命名スタイル
        ''' <summary>
        ''' Remains Nothing if the first entry fails; after a full run it holds 14 elements, indices
        ''' 0 to 13.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        Public Sub New()
            Try
                Dim i As Int32 = 0
                ' One value shared by every entry below, so all search columns get the same list
                ' style.
                Dim Style As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
Again:
                Dim data() As Object = Nothing
                Select Case i
                    Case 0
                        ' Row layout is display label, field name, 100, two empty strings, then
                        ' the shared Style.
                        data = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", Style}
                    Case 1
                        data = New Object() {"行番号", "Str_GyouNo", 100, "", "", Style}
                    Case 2
                        data = New Object() {"商品№のID", "Str_Goods_LinkNo", 100, "", "", Style}
                    Case 3
                        data = New Object() {"発注№", "Str_OderNo", 100, "", "", Style}
                    Case 4
                        data = New Object() {"商品コード", "Str_GoodsCode", 100, "", "", Style}
                    Case 5
                        data = New Object() {"商品名", "Str_GoodsName", 100, "", "", Style}
                    Case 6
                        data = New Object() {"型番", "Str_KataBan", 100, "", "", Style}
                    Case 7
                        data = New Object() {"数量", "Str_Suu", 100, "", "", Style}
                    Case 8
                        data = New Object() {"単価", "Str_Tanka", 100, "", "", Style}
                    Case 9
                        data = New Object() {"金額", "Str_Kin", 100, "", "", Style}
                    Case 10
                        data = New Object() {"明細チェック", "Str_MeisaiCheck", 100, "", "", Style}
                    Case 11
                        data = New Object() {"明細摘要", "Str_Tekiyo", 100, "", "", Style}
                    Case 12
                        ' The memo and last-update entries take their field names from the StrPub
                        ' constants instead of literals, so they follow any change to those
                        ' constants.
                        data = New Object() {"メモ", StrPub_Field_Name_Memo, 100, "", "", Style}
                    Case 13
                        data = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", Style}
                    Case Else
                        ' Leaves the constructor directly, because no step follows the loop.
                        Exit Sub
                End Select
                ' Same growth rule as the write list: Item(13) is the last slot, giving 14
                ' elements.
                ReDim Preserve Item(i)
                Item(i) = New NSDSearch_ItemName(data)
                i = i + 1
                GoTo Again
            Catch ex As Exception
            End Try
        End Sub

    End Class

#Disable Warning IDE1006 ' 命名スタイル
    ''' <summary>
    ''' Output list of 21 column definitions, numbered in order and with one entry linked to another
    ''' table.
    ''' </summary>
    Public Class NSDOut_Uriage_Meisai_TypeE_InfoInfo
        Public Items() As NSDOut_ItemName
#Enable Warning IDE1006 ' 命名スタイル
        Public Sub New()
            Try
                Dim i As Int32 = 0
                ' Col starts at 0 and is incremented with i on every pass, so ColNo always equals
                ' the array index.
                Dim Col As Int32 = 0
                Dim oItems As New NSDOut_ItemNameInfo()
Again:
                Dim data() As Object = Nothing
                ' Redeclared with = Nothing on every pass. Without this reset, the link info built
                ' for entry 2 would be attached to every later entry as well.
                Dim ValueINfo As NSDOut_ItemName_ValueInfo = Nothing
                Select Case i
                    Case 0
                        ' Row layout is label, field name, -1, -1, empty string, Run_Normal, 0, a
                        ' format string, "@" and a flag; most rows use an empty format and True.
                        data = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 1
                        data = New Object() {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 2
                        data = New Object() {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Only entry 2 gets a ValueInfo. Its Value_GetLinkData style with one
                        ' entry points at the Str_No field of the goods common info table, under
                        ' group number 1.
                        ValueINfo = New NSDOut_ItemName_ValueInfo
                        With ValueINfo
                            .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                            .ValueCount = 1
                            ' Sizes ValueEntry to exactly ValueCount slots; with a count of 1 only
                            ' index 0 exists, which the next line fills.
                            ReDim .ValueEntry(.ValueCount - 1)
                            .ValueEntry(0) = New NSDOut_ItemName_ValueEntry("", "", TableNo.Tbl_GoodsCommonInfo, "Str_No") '商品基本情報テーブル
                            .Int_GroupNo = 1
                        End With
                    Case 3
                        data = New Object() {"発注№", "Str_OderNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 4
                        data = New Object() {"商品コード", "Str_GoodsCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 5
                        data = New Object() {"商品名", "Str_GoodsName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 6
                        data = New Object() {"型番", "Str_KataBan", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 7
                        data = New Object() {"数量", "Str_Suu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 8
                        data = New Object() {"単価", "Str_Tanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 9
                        data = New Object() {"金額", "Str_Kin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 10
                        data = New Object() {"明細チェック", "Str_MeisaiCheck", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 11
                        data = New Object() {"明細摘要", "Str_Tekiyo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 12
                        data = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 13
                        data = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 14
                        data = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 15
                        data = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 16
                        data = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 17
                        data = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 18
                        data = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                    Case 19
                        ' Entries 19 and 20 both read the last-update field. 19 uses date-only
                        ' formats and 20 date-and-time formats, and 20 is the only row whose final
                        ' flag is False.
                        data = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                    Case 20
                        data = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                    Case Else
                        GoTo LoopEnd
                End Select
                ' Grows Items to i + 1 elements, keeping the earlier entries; after entry 20 it
                ' holds 21.
                ReDim Preserve Items(i)
                'データ設定
                Items(i) = New NSDOut_ItemName(data)
                ' When the built item's DispName is null or empty, OutName is copied into it, so a
                ' column always has a display name if OutName is set.
                If String.IsNullOrEmpty(Items(i).DispName) Then
                    Items(i).DispName = Items(i).OutName
                End If
                ' For example, the date-time entry at i = 20 gets ColNo 20.
                Items(i).ColNo = Col
                ' Assigned only when a case built one, so the other entries keep whatever
                ' ValueInfo the NSDOut_ItemName constructor set.
                If ValueINfo IsNot Nothing Then
                    Items(i).ValueInfo = ValueINfo
                End If
                Col = Col + 1
                i = i + 1
                GoTo Again
LoopEnd:
                oItems = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class

#Disable Warning IDE1006 ' 命名スタイル
    Partial Public Class NSDWrite_Uriage_Meisai_TypeE_InfoInfo
        ''' <summary>
        ''' Write-side definitions for the TypeE list; the field starts as Nothing until something
        ''' assigns an array.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
    End Class

#End Region

End Class
