' Builds the column tables for department-store customer records: search index enums, on-screen or
' output column definitions, CSV write definitions, and a second search-field list. Each
' constructor walks an integer index through a Select Case. Each matching case supplies one row of
' settings, the array grows by one slot with ReDim Preserve, and the row is wrapped in an item
' object. The first index with no case ends the loop, so array order follows case order. An
' exception inside a constructor is caught and discarded, so the array keeps only the rows added
' before the failure.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.ControlChars

Partial Public Class CYRIBEXSystemTable
    Implements IDisposable


#Region "定義"

    Partial Public Class CYRIBEXSearch_CustomerHyakaten1Info
        ''' <summary>
        ''' The members take the values 0 to 4 in declaration order. A caller that uses them as
        ''' positions depends on that order, so inserting a member shifts every value after it.
        ''' </summary>
        Public Enum CYRIBEX_SearchIndexNo
            Index_No          '№
            Index_Name        '百貨店名
            Index_HCode         '百貨店コード
            Index_MiseBetu      '店別
            Index_DataInputLastDay    '更新日
        End Enum
    End Class

    '出力中項目名
    Public Class CYRIBEXOut_CustomerHyakaten1Info
        ''' <summary>
        ''' After construction this holds 25 entries, indexes 0 to 24, one per case below, each
        ''' already given its column number.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName         'フィールド全て

        '******************************************************************************
        '機能      :項目初期化関数
        '            
        '返り値    :なし
        '******************************************************************************
        Public Sub New()
            ' Errors are swallowed here. A failing row leaves Items truncated at that row, or
            ' Nothing if the first row fails, and the caller gets no exception.
            Try
                ' SearchItemIndex selects both the settings row and the array slot.
                ' SearchItemColIndex is a separate counter for the column number. Both rise
                ' together on every pass, so an item's ColNo equals its slot, for example slot 5
                ' "取引先コード" gets ColNo 5.
                Dim SearchItemIndex As Integer = 0
                Dim SearchItemColIndex As Integer = 0
                ' The ItemInfo helper is needed only to supply the value mapping for the use-kind
                ' column in case 21.
                Dim ItemInfo As CYRIBEXOut_ItemNameInfo = New CYRIBEXOut_ItemNameInfo
                ' The loop has no fixed bound. It stops when SearchItemIndex reaches 25, which
                ' falls to Case Else, so adding a column only needs a new Case with the next
                ' number.
                While (True)
                    Dim AddItem As Object() = Nothing
                    Dim ValueInfo As CYRIBEXOut_ItemName_ValueInfo = Nothing
                    Select Case SearchItemIndex
                        Case 0
                            ' Every row holds ten positional values passed straight to the
                            ' CYRIBEXOut_ItemName constructor, so the order and count must match
                            ' what that constructor reads. Across the rows only the label, the
                            ' field name, the two format strings and the last flag differ.
                            AddItem = {"取引先№", StrPub_Field_Name_No, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            AddItem = {"百貨店名", "Str_Name", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            AddItem = {"百貨店コード", "Str_HCode", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            AddItem = {"店別", "Str_MiseBetu", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            AddItem = {"品別番号", "Str_HinbetuNo", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            AddItem = {"取引先コード", "Str_TCode", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            AddItem = {"取引先名", "Str_TName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            AddItem = {"税種", "Str_TaxKind", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            AddItem = {"種別(左)", "Str_Syubetu1", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            AddItem = {"種別(右)", "Str_Syubetu2", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            AddItem = {"納品場所", "Str_NouhinArea", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            AddItem = {"店出場所", "Str_MisedashiArea", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            AddItem = {"売場名", "Str_UribaName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            AddItem = {"内線電話", "Str_NaisenNo", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            AddItem = {"担当者", "Str_Tantousya", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            AddItem = {"B欄", "Str_ColumnB", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            AddItem = {"C欄", "Str_ColumnC", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            AddItem = {"摘要", "Str_ColumnD", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            AddItem = {"明細A欄", "Str_MeisaiColumnA", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            AddItem = {"伝票種類", "Int_Denpyou_Style", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            AddItem = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            AddItem = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only this column gets a ValueInfo. It is applied after the item is
                            ' built, so it replaces whatever value info the constructor set.
                            ValueInfo = ItemInfo.GetItemNameValueInfo_UseInfo
                        Case 22
                            AddItem = {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23
                            ' Cases 23 and 24 read the same field,
                            ' StrPub_Field_Name_DataInputLastDay. They differ in format strings,
                            ' date only versus date and time, and in the final flag, which is True
                            ' here and False in case 24.
                            AddItem = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 24
                            AddItem = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit While
                    End Select
                    ' ReDim Preserve enlarges the array to SearchItemIndex + 1 slots and keeps the
                    ' earlier entries. The new slot is then filled, so the array never holds an
                    ' empty trailing slot once a pass completes.
                    ReDim Preserve Me.Items(SearchItemIndex)
                    Me.Items(SearchItemIndex) = New CYRIBEXOut_ItemName(AddItem)
                    ' When the constructed item has no display name, its output name is used
                    ' instead, so no column is left without a label.
                    If String.IsNullOrEmpty(Me.Items(SearchItemIndex).DispName) = True Then
                        Me.Items(SearchItemIndex).DispName = Me.Items(SearchItemIndex).OutName
                    End If
                    ' ColNo is set after construction, which overrides any column number the row
                    ' might have supplied.
                    Me.Items(SearchItemIndex).ColNo = SearchItemColIndex
                    ' The Nothing check keeps columns without a mapping from having their
                    ' constructor-set ValueInfo overwritten.
                    If Not ValueInfo Is Nothing Then
                        Me.Items(SearchItemIndex).ValueInfo = ValueInfo
                    End If
                    ' Both counters must advance before the next pass, otherwise the same Case
                    ' would repeat forever.
                    SearchItemColIndex += 1
                    SearchItemIndex += 1
                End While
                ItemInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class

    'CSV書き込み項目名ー項目辞書
    Public Class CYRIBEXWrite_CustomerHyakaten1Info
        ''' <summary>
        ''' After construction this holds 24 entries, indexes 0 to 23. That is one fewer than the
        ''' output list, because there is no date-and-time row here.
        ''' </summary>
        Public Items() As CYRIBEXWrite_ItemName

        '******************************************************************************
        '機能      :項目初期化関数
        '            
        '返り値    :なし
        '******************************************************************************
        Public Sub New()
            ' As in the output class, an exception ends construction silently and leaves Items
            ' holding only the rows built so far.
            Try
                Dim SearchItemIndex As Integer = 0
                Dim SearchItemColIndex As Integer = 0
                Dim ItemInfo As CYRIBEXOut_ItemNameInfo = New CYRIBEXOut_ItemNameInfo
                While (True)
                    Dim AddItem As Object() = Nothing
                    Select Case SearchItemIndex
                        Case 0
                            ' Each row is seven positional values for the CYRIBEXWrite_ItemName
                            ' constructor. Only the second value, the text-box index from
                            ' CYRIBEX_CustomerHyakaten1Info_TextIndex, differs between rows. The
                            ' row order here therefore sets the order of the write items, not the
                            ' enum values.
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Name, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_HCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_MiseBetu, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_HinbetuNo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_TCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_TName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_TaxKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Syubetu1, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Syubetu2, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_NouhinArea, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_MisedashiArea, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_UribaName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_NaisenNo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Tantousya, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_ColumnB, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_ColumnC, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_ColumnD, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_MeisaiColumnA, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Denpyou_Style, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 20
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 21
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 22
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_LinkDataParentID, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 23
                            ' This is the last row, so the loop ends at index 24.
                            AddItem = {100, CYRIBEXSystemTableWrite.CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit While
                    End Select
                    ' Unlike the output list, no display-name fallback or column number is applied
                    ' after construction. Each item is left exactly as its constructor built it.
                    ReDim Preserve Me.Items(SearchItemIndex)
                    Me.Items(SearchItemIndex) = New CYRIBEXWrite_ItemName(AddItem)
                    ' Only one counter advances here, because no column number is tracked for
                    ' write items.
                    SearchItemIndex += 1
                End While
                ItemInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class

    'Class CYRIBEXSearch_CustomerHyakaten2Info 無し
    'Class CYRIBEXSearch_CustomerHyakaten3Info 無し

    'Class CYRIBEXOut_CustomerHyakaten2Info 無し
    'Class CYRIBEXOut_CustomerHyakaten3Info 無し

    Public Class CYRIBEXSearch_CustomerHyakaten02Info
        ''' <summary>
        ''' This holds six entries, indexes 0 to 5, in the same order as CYRIBEX_SearchIndexNo
        ''' below. For example, Item(CYRIBEX_SearchIndexNo.Index_HCode) is Item(3), the "百貨店コード"
        ''' row.
        ''' </summary>
        Public Item() As CYRIBEXSearch_ItemName

        '******************************************************************************
        '機能      :項目初期化関数
        '            
        '返り値    :なし
        '******************************************************************************
        Public Sub New()
            ' A failure while building a row is discarded, leaving Item shorter than the enum
            ' expects. Indexing it by a later enum value would then fail.
            Try
                Dim SearchItemIndex As Integer = 0
                ' The same list style is reused for every row, so all six search fields share it.
                Dim StylleAll As CYRIBEXSearch_ItemName.CYRIBEXDispListStyle = CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All
                While (True)
                    Dim AddItem As Object() = Nothing
                    Select Case SearchItemIndex
                        Case 0
                            ' Each row is six positional values for CYRIBEXSearch_ItemName: label,
                            ' field name, the number 100, two empty strings and the shared style.
                            ' Only the label and the field name vary.
                            AddItem = {"取引先№", StrPub_Field_Name_No, 100, "", "", StylleAll}
                        Case 1
                            AddItem = {"百貨店名", "Str_Name", 100, "", "", StylleAll}
                        Case 2
                            AddItem = {"IDコード", "Str_IDCode", 100, "", "", StylleAll}
                        Case 3
                            AddItem = {"百貨店コード", "Str_HCode", 100, "", "", StylleAll}
                        Case 4
                            AddItem = {"店コード", "Str_MiseCode", 100, "", "", StylleAll}
                        Case 5
                            ' This row reads the same last-update field as the output list's date
                            ' columns.
                            AddItem = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", StylleAll}
                        Case Else
                            Exit While
                    End Select
                    ' The array grows one slot per pass while earlier entries are kept, so the
                    ' final length is the number of matched cases, six.
                    ReDim Preserve Me.Item(SearchItemIndex)
                    Me.Item(SearchItemIndex) = New CYRIBEXSearch_ItemName(AddItem)
                    SearchItemIndex += 1
                End While
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' The values 0 to 5 must stay in step with the Case numbers in the constructor above.
        ''' Reordering either one alone makes an enum value point at the wrong search field.
        ''' </summary>
        Public Enum CYRIBEX_SearchIndexNo
            Index_No    '№
            Index_Name        '百貨店名
            Index_IDCode         'IDコード
            Index_HCode    '百貨店コード
            Index_MiseCode  '店コード
            Index_DataInputLastDay    '更新日
        End Enum
    End Class

    Partial Public Class CYRIBEXOut_CustomerHyakaten02Info
        ''' <summary>
        ''' This partial class declares only the field here, so nothing in this part fills Items.
        ''' Until another part assigns it, Items stays Nothing.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName         'フィールド全て
    End Class
#End Region


End Class
