' Builds fixed column tables for customer-turnaround records and shared product data: output
' columns, write-back text entries and search columns. Each constructor walks an integer counter
' through a Select Case. It turns each matching case into an Object array and grows its public
' array by one with ReDim Preserve. The loop stops at the first counter value with no case. The
' customer-turnaround output and write tables follow the same field order, so entry n in one
' matches entry n in the other for n from 0 to 24. The output table has one more entry, the update
' date-time column at index 25.
Imports System

Partial Public Class CYRIBEXSystemTable : Implements IDisposable


#Region "CYRIBEX PDF出力へ向けた定数 （x 72 / 25.4 を行っておく）(mm -> ドット)"

#End Region

#Region "取引先動向情報"
    '*******************************************************************
    '取引先動向情報 項目定数
    '*******************************************************************
    'CYRIBEX_CustomerTurnaroundInfo_Item = 取引先
    '*******************************************************************
#Region "出力情報"
    Partial Public Class CYRIBEXOut_CustomerTurnaroundInfo
        ''' <summary>
        ''' Filled by the constructor with 26 entries, indexes 0 to 25. Each entry's ColNo equals
        ''' its index.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName
        Public Sub New()
            ' An exception in any step leaves the loop at once. Items then keeps the entries built
            ' before it, or stays Nothing if none were built.
            Try
                Dim lngItemCnt As Integer
                Dim lngColNoIndex As Integer

                ' Both counters start at zero and rise together on every pass. lngItemCnt picks
                ' the case and the array slot, and lngColNoIndex becomes ColNo, so the two values
                ' are always equal.
                lngItemCnt = 0
                lngColNoIndex = 0

                ' Created before the loop so the use-kind case can ask it for a ValueInfo, then
                ' released once the loop ends.
                Dim CYRIBEXOut_ItemInfo As New CYRIBEXOut_ItemNameInfo()
                ' While (1) converts 1 to True, so the loop ends only through Exit While in Case
                ' Else, which is reached when lngItemCnt becomes 26.
                While (1)
                    ' The explicit = Nothing on both variables matters. A variable declared inside
                    ' a VB loop without an initializer keeps its value from the previous pass.
                    ' Without it, the use-kind ValueInfo from case 22 would also be attached to
                    ' items 23 to 25.
                    Dim ItemData() As Object = Nothing
                    Dim objUseInfo_ValueInfo As CYRIBEXOut_ItemName_ValueInfo = Nothing
                    Select Case lngItemCnt
                        Case 0
                            ' Every array has ten elements and is passed whole to
                            ' CYRIBEXOut_ItemName: display name, field name, two -1 values, an
                            ' empty string, the run style, 0, two format strings and a flag. Text
                            ' columns use "" and "@" as the format strings. Field names come
                            ' either from Mdl_Common constants or from literal strings.
                            ItemData = New Object() {"取引先№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ItemData = New Object() {"社名", "Str_SyaName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            ItemData = New Object() {"店名", "Str_TenName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            ItemData = New Object() {"店コード", "Str_MiseCode", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            ItemData = New Object() {"分類コード", "Str_BunruiCode", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ItemData = New Object() {"伝票区分", "Str_DKbn", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            ItemData = New Object() {"取引先コード", "Str_TCode", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            ItemData = New Object() {"伝票種類", "Int_Denpyou_Style", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            ItemData = New Object() {"A欄", "Str_Field_A", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            ItemData = New Object() {"B欄", "Str_Field_B", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            ItemData = New Object() {"C欄", "Str_Field_C", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            ItemData = New Object() {"D欄", "Str_Field_D", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            ItemData = New Object() {"E欄", "Str_Field_E", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            ItemData = New Object() {"F欄", "Str_Field_F", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            ItemData = New Object() {"G欄", "Str_Field_G", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            ItemData = New Object() {"K欄", "Str_Field_K", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            ItemData = New Object() {"H欄", "Str_Field_H", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            ItemData = New Object() {"I欄", "Str_Field_I", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            ItemData = New Object() {"J欄", "Str_Field_J", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            ItemData = New Object() {"L欄", "Str_Field_L", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            ItemData = New Object() {"取引先名", "Str_TName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            ItemData = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22
                            ItemData = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only the use-kind column gets a ValueInfo from
                            ' CYRIBEXOut_ItemNameInfo. It is attached after the item is built.
                            objUseInfo_ValueInfo = CYRIBEXOut_ItemInfo.GetItemNameValueInfo_UseInfo()
                        Case 23
                            ItemData = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24
                            ' Cases 24 and 25 read the same DataInputLastDay field. Case 24
                            ' carries date-only patterns and case 25 carries date-and-time
                            ' patterns. Case 25 is the only entry in this table whose last element
                            ' is False.
                            ItemData = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 25
                            ItemData = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' Exit While jumps past the ReDim below, so no empty slot is added
                            ' after the last entry.
                            Exit While
                    End Select
                    ' ReDim Preserve with upper bound lngItemCnt grows the array by one slot and
                    ' keeps the earlier entries. On the first pass it creates the array from
                    ' Nothing with one slot.
                    ReDim Preserve Items(lngItemCnt)
                    Items(lngItemCnt) = New CYRIBEXOut_ItemName(ItemData)
                    ' When the built item has an empty or Nothing DispName, OutName is copied into
                    ' it as the label.
                    If (String.IsNullOrEmpty(Items(lngItemCnt).DispName) = True) Then
                        Items(lngItemCnt).DispName = Items(lngItemCnt).OutName
                    End If
                    Items(lngItemCnt).ColNo = lngColNoIndex
                    ' Only case 22 sets objUseInfo_ValueInfo, so only the use-kind item receives a
                    ' ValueInfo. Every other item keeps whatever CYRIBEXOut_ItemName gives it.
                    If (objUseInfo_ValueInfo Is Nothing = False) Then

                        Items(lngItemCnt).ValueInfo = objUseInfo_ValueInfo

                    End If
                    lngColNoIndex += 1
                    lngItemCnt += 1
                End While
                CYRIBEXOut_ItemInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class
#End Region


#End Region
#Region "書き込み情報"
#Region "取引先動向情報(共通)"
    ''' <summary>
    ''' Write-back entries for the customer-turnaround record, one per text index, in the same order
    ''' as output columns 0 to 24. The output table's update date-time column has no entry here.
    ''' </summary>
    Public Class CYRIBEXWrite_CustomerTurnaroundInfo
        ''' <summary>
        ''' Holds 25 entries, indexes 0 to 24, after construction.
        ''' </summary>
        Public Items() As CYRIBEXWrite_ItemName
        Public Sub New()
            ' As in the output table, an exception ends the loop and leaves Items with the entries
            ' built so far.
            Try
                Dim lngItemCnt As Integer
                Dim lngColNoIndex As Integer

                lngItemCnt = 0
                lngColNoIndex = 0

                Dim CYRIBEXOut_ItemInfo As New CYRIBEXOut_ItemNameInfo()
                ' Ends through Case Else when lngItemCnt reaches 25.
                While (1)
                    Dim ItemData() As Object = Nothing
                    Select Case lngItemCnt
                        Case 0
                            ' Each entry links a text index in
                            ' CYRIBEX_CustomerTurnaroundInfo_TextIndex to its field. Every entry
                            ' uses width 100 and STYLE_NotChange.
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_SyaName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_TenName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_MiseCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_BunruiCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_DKbn, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_TCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Denpyou_Style, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Field_A, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Field_B, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Field_C, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Field_D, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Field_E, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Field_F, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Field_G, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Field_K, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Field_H, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Field_I, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Field_J, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Field_L, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 20
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_TName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 21
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 22
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 23
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_LinkDataParentID, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 24
                            ' This is the last entry. It pairs with output index 24, the date-only
                            ' column, and nothing here corresponds to output index 25.
                            ItemData = New Object() {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerTurnaroundInfo_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case Else
                            Exit While
                    End Select
                    ' Entries are stored exactly as constructed. Unlike the output table, this
                    ' loop sets no DispName fallback, no ColNo and no ValueInfo.
                    ReDim Preserve Items(lngItemCnt)
                    Items(lngItemCnt) = New CYRIBEXWrite_ItemName(ItemData)
                    lngItemCnt += 1
                End While
                CYRIBEXOut_ItemInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class
#End Region
#End Region


#Region "商品共通情報"

#Region "検索における抽出対象 項目定数"
    ''' <summary>
    ''' Search columns offered for shared product data. Item(n) lines up with CYRIBEX_SearchIndexNo
    ''' value n.
    ''' </summary>
    Public Class CYRIBEXSearch_GoodsCommonInfo

        ''' <summary>
        ''' Values 0 to 7 give each search column's slot in Item. When a case is added, removed or
        ''' reordered in the constructor, the enum must change in step, or a value will point at the
        ''' wrong column.
        ''' </summary>
        Public Enum CYRIBEX_SearchIndexNo
            Index_No = 0
            Index_RName
            Index_Bunrui1ID
            Index_Bunrui2ID
            Index_Bunrui3ID
            Index_Memo
            Index_UseKind
            Index_DataInputLastDay
        End Enum
        ''' <summary>
        ''' Nothing until the constructor runs; afterwards it holds 8 entries, indexes 0 to 7.
        ''' </summary>
        Public Item() As CYRIBEXSystemTable.CYRIBEXSearch_ItemName = Nothing
        Public Sub New()
            ' An exception stops the loop and leaves Item with the entries built so far, or
            ' Nothing if none were built.
            Try

                Dim lngItemCnt As Integer
                Dim lngDispStyle_High As CYRIBEXSearch_ItemName.CYRIBEXDispListStyle
                Dim lngDispStyle_Low As CYRIBEXSearch_ItemName.CYRIBEXDispListStyle

                lngItemCnt = 0

                ' Only two style values are used. Style_All goes to six columns, and Style_Unknown
                ' goes to memo and use kind (cases 5 and 6).
                lngDispStyle_High = CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All
                lngDispStyle_Low = CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_Unknown

                ' Ends through Case Else when lngItemCnt reaches 8, which matches the eight enum
                ' values.
                While (1)
                    Dim ItemData() As Object = Nothing
                    Select Case lngItemCnt
                        Case 0
                            ' Each array holds display name, field name, 100, two empty strings
                            ' and the style, and is passed whole to CYRIBEXSearch_ItemName.
                            ItemData = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", lngDispStyle_High}
                        Case 1
                            ItemData = New Object() {"略称", "Str_RName", 100, "", "", lngDispStyle_High}
                        Case 2
                            ItemData = New Object() {"分類1", "Str_Bunrui1ID", 100, "", "", lngDispStyle_High}
                        Case 3
                            ItemData = New Object() {"分類2", "Str_Bunrui2ID", 100, "", "", lngDispStyle_High}
                        Case 4
                            ItemData = New Object() {"分類3", "Str_Bunrui3ID", 100, "", "", lngDispStyle_High}
                        Case 5
                            ' Memo is the first of the two entries built with lngDispStyle_Low.
                            ItemData = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, 100, "", "", lngDispStyle_Low}
                        Case 6
                            ItemData = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, 100, "", "", lngDispStyle_Low}
                        Case 7
                            ' The update-date column goes back to the High style after the two Low
                            ' entries.
                            ItemData = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", lngDispStyle_High}

                        Case Else
                            Exit While
                    End Select
                    ' Same growth pattern as the other tables: one new slot per pass, with earlier
                    ' entries preserved.
                    ReDim Preserve Item(lngItemCnt)
                    Item(lngItemCnt) = New CYRIBEXSearch_ItemName(ItemData)
                    lngItemCnt += 1
                End While
            Catch ex As Exception

            End Try
        End Sub
    End Class
#End Region
#Region "商品共通情報"
#Region "出力情報"
    Partial Public Class CYRIBEXOut_GoodsCommonInfoInfo

        ''' <summary>
        ''' Declared with the same element type, CYRIBEXOut_ItemName, as the customer-turnaround
        ''' output table, so its entries share that item layout.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName

    End Class
#End Region


#End Region
#End Region


End Class
