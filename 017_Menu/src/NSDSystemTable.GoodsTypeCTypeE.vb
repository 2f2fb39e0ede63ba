' Declares a search column list, an output column table and a write table for goods types C and E.
' Each is filled by its constructor from a counter-driven Select Case that adds one entry per case
' and stops at the first number with no case. The search classes store NSDSearch_ItemName entries
' in Item, all with Style_All, alongside an NSD_SearchIndexNo enum whose members follow the case
' order. The output tables add a display-name fallback, a running column number and a preset value
' list on the use-kind column, while the write tables map each field to a text index. Type C
' yields 3, 11 and 10 entries, type E yields 5, 14 and 13, and any exception in a constructor is
' swallowed.
Option Strict Off
Option Explicit On

Imports CYRIBEXFile
Partial Public Class NSDSystemTable
    ''' <summary>
    ''' Search column list for type C. It holds three fields, each shown in every list style, stored
    ''' in Item in the same order as NSD_SearchIndexNo.
    ''' </summary>
    Public Class CYRIBEXSearch_GoodsTypeCInfo

        ''' <summary>
        ''' 検索アイテムの表示順
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_SearchIndexNo
            ''' <summary>
            ''' Members follow the constructor's case numbers: Index_No is 0, Index_HinName is 1 and
            ''' Index_DGetCode is 2. Adding or reordering a search field means changing this enum
            ''' and the Select Case together.
            ''' </summary>
            Index_No = 0
            Index_HinName
            Index_DGetCode
        End Enum

        ''' <summary>
        ''' 検索アイテム情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Item() As NSDSearch_ItemName = Nothing

#Region "New"
        ''' <summary>
        ''' Fills Item with three entries. The loop exits when intCnt reaches 3, so Item ends with
        ''' upper bound 2.
        ''' </summary>
        Public Sub New()
            Try
                '-------------------------------------------------------------------
                'ﾃｰﾌﾞﾙ項目名設定
                '-------------------------------------------------------------------
                Dim intCnt As Integer = 0
                ' One display style shared by every entry, passed as the last element of each row
                ' array.
                Dim DispNo As CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle = CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim ItemInfo() As Object = Nothing
                    Select Case intCnt
                        Case 0
                            ' Each row holds a label, a field name, the number 100, two empty
                            ' strings and the display style, handed as one Object array to the
                            ' NSDSearch_ItemName constructor, which reads it by position.
                            ItemInfo = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", DispNo}
                        Case 1
                            ItemInfo = New Object() {"品名", "Str_HinName", 100, "", "", DispNo}
                        Case 2
                            ItemInfo = New Object() {"データ取込コード", "Str_DGetCode", 100, "", "", DispNo}
                        Case Else
                            ' Exiting before ReDim keeps Item exactly as long as the number of
                            ' matched cases.
                            Exit Do
                    End Select
                    'アイテム情報データ用の領域追加
                    ReDim Preserve Item(intCnt)
                    'アイテムデータ領域にデータを設定
                    Item(intCnt) = New CYRIBEXSystemTable.NSDSearch_ItemName(ItemInfo)

                    'カウントアップ
                    intCnt += 1
                Loop
            Catch e As Exception
            End Try

        End Sub
#End Region
    End Class

#Region "物品類タイプＣ情報アウトプット"
    ''' <summary>
    ''' Output table for type C, built the same way as the goods output table. Serializable so an
    ''' instance can go through .NET serialization.
    ''' </summary>
    <Serializable()> _
    Public Class CYRIBEXOut_GoodsTypeCInfoInfo

        ''' <summary>
        ''' After construction this holds 11 entries, indices 0 to 10, each with ColNo equal to its
        ''' index.
        ''' </summary>
        Public Items() As NSDOut_ItemName

#Region "New"
        Public Sub New()
            Try
                '-------------------------------------------------------------------
                'ﾃｰﾌﾞﾙ項目名設定
                '-------------------------------------------------------------------
                Dim intCnt As Integer = 0
                ' Advances with intCnt on every pass, so ColNo mirrors the array index. Starting
                ' it anywhere but 0 would shift every column number by that amount.
                Dim intDispNo As Integer = 0
                ' Used only in case 7 to fetch the use-kind value list.
                Dim InfoItem As New NSDOut_ItemNameInfo()

                Do
                    Dim ItemInfo() As Object = Nothing
                    ' The initializer resets this to Nothing on every pass. Without it, VB would
                    ' carry the case 7 value list into cases 8 to 10.
                    Dim IteminfoV As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case intCnt
                        Case 0
                            ItemInfo = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ItemInfo = New Object() {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            ItemInfo = New Object() {"引合", "Str_Reference", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            ItemInfo = New Object() {"明細備考", "Str_MeisaiBikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            ItemInfo = New Object() {"備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ItemInfo = New Object() {"データ取込コード", "Str_DGetCode", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            ItemInfo = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            ItemInfo = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            'アイテムに設定される値を設定
                            IteminfoV = InfoItem.GetItemNameValueInfo_UseInfo()
                        Case 8
                            ItemInfo = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            ' Same field as case 10 below. Here it uses the date-only format pair
                            ' with True in the final slot; case 10 uses the date-time pair with
                            ' False.
                            ItemInfo = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 10
                            ItemInfo = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' Exits at intCnt 11, leaving Items with 11 slots.
                            Exit Do
                    End Select
                    'アイテム名情報データ用の領域追加
                    ReDim Preserve Items(intCnt)
                    'アイテム名データ領域にデータを設定
                    Items(intCnt) = New CYRIBEXSystemTable.NSDOut_ItemName(ItemInfo)

                    '表示名が設定されていない項目に項目名と同じ表示名を設定する
                    If String.IsNullOrEmpty(Items(intCnt).DispName) = True Then
                        ' An empty or Nothing DispName from the constructor is replaced by
                        ' OutName, so every header has text.
                        Items(intCnt).DispName = Items(intCnt).OutName
                    End If
                    'カラム№設定
                    Items(intCnt).ColNo = intDispNo
                    '項目にユーザ設定とは関係のない値を設定している場合は設定する
                    If IsNothing(IteminfoV) = False Then
                        ' Attached only on the use-kind pass, since IteminfoV is Nothing on every
                        ' other pass.
                        Items(intCnt).ValueInfo = IteminfoV
                    End If

                    'カラム№カウントアップ
                    intDispNo += 1
                    ' Both counters advance together: intCnt selects the next case, and intDispNo
                    ' gives the next column number.
                    intCnt += 1
                Loop
                ' Clears the helper reference. This is skipped when an exception jumps to the
                ' empty catch, in which case Items holds only what was added before the failure.
                InfoItem = Nothing '明示的な廃棄
            Catch e As Exception
            End Try
        End Sub
#End Region

    End Class
#End Region

#Region "物品類タイプＣ情報インプット"
    ''' <summary>
    ''' Write table for type C with ten text-index entries, one fewer than the output table because
    ''' the update date is listed only once.
    ''' </summary>
    <Serializable()> _
    Public Class CYRIBEXWrite_GoodsTypeCInfoInfo

        ''' <summary>
        ''' Filled in case order, so Items(n) holds the entry for case n.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

#Region "New"
        Public Sub New()
            Try
                '-------------------------------------------------------------------
                'ﾃｰﾌﾞﾙ項目名設定
                '-------------------------------------------------------------------
                Dim intCnt As Integer = 0

                Do
                    Dim ItemInfo() As Object = Nothing
                    Select Case intCnt
                        Case 0
                            ' Rows differ only in their NSD_GoodsTypeCInfo_TextIndex member. The
                            ' 100, 0, STYLE_NotChange, False and two -1 values are the same across
                            ' all ten rows and are read by position by NSDWrite_ItemName.
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_HinName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_Reference, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_MeisaiBikou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_Bikou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_DGetCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_LinkDataParentID, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            ' Final entry. With no case 10 the loop exits when intCnt reaches 10,
                            ' leaving ten entries.
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    'アイテム名情報データ用の領域追加
                    ReDim Preserve Items(intCnt)
                    'アイテム名データ領域にデータを設定
                    Items(intCnt) = New CYRIBEXSystemTable.NSDWrite_ItemName(ItemInfo)

                    'カウントアップ
                    intCnt += 1
                Loop
            Catch e As Exception
            End Try
        End Sub
#End Region

    End Class
#End Region

    ''' <summary>
    ''' Search column list for type E. It has five fields, adding Str_KataBan and Str_Code to the
    ''' type C set, all with Style_All.
    ''' </summary>
    Public Class CYRIBEXSearch_GoodsTypeEInfo

        ''' <summary>
        ''' 検索アイテムの表示順
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_SearchIndexNo
            ''' <summary>
            ''' Ordered like the constructor's cases 0 to 4. Index_DGetCode is 4 here but 2 in the
            ''' type C enum, so any lookup into Item must use the enum of the same class.
            ''' </summary>
            Index_No = 0
            Index_HinName
            Index_KataBan
            Index_Code
            Index_DGetCode
        End Enum

        ''' <summary>
        ''' 検索アイテム情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Item() As NSDSearch_ItemName = Nothing

#Region "New"
        ''' <summary>
        ''' Builds five entries, so Item ends with upper bound 4.
        ''' </summary>
        Public Sub New()
            Try
                '-------------------------------------------------------------------
                'ﾃｰﾌﾞﾙ項目名設定
                '-------------------------------------------------------------------
                Dim intCnt As Integer = 0
                ' Same shared display style as the type C list, applied to all five rows.
                Dim DispNo As CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle = CYRIBEXSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim ItemInfo() As Object = Nothing
                    Select Case intCnt
                        Case 0
                            ItemInfo = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", DispNo}
                        Case 1
                            ' The label differs from the type C search row for Str_HinName, but
                            ' the field name passed is the same.
                            ItemInfo = New Object() {"商品名", "Str_HinName", 100, "", "", DispNo}
                        Case 2
                            ItemInfo = New Object() {"型番", "Str_KataBan", 100, "", "", DispNo}
                        Case 3
                            ItemInfo = New Object() {"商品コード", "Str_Code", 100, "", "", DispNo}
                        Case 4
                            ItemInfo = New Object() {"データ取込コード", "Str_DGetCode", 100, "", "", DispNo}
                        Case Else
                            ' Exits at intCnt 5, before ReDim, so no empty slot is added.
                            Exit Do
                    End Select
                    'アイテム情報データ用の領域追加
                    ReDim Preserve Item(intCnt)
                    'アイテムデータ領域にデータを設定
                    Item(intCnt) = New CYRIBEXSystemTable.NSDSearch_ItemName(ItemInfo)

                    'カウントアップ
                    intCnt += 1
                Loop
            Catch e As Exception
            End Try

        End Sub
#End Region
    End Class
#Region "物品類タイプＥ情報アウトプット"
    ''' <summary>
    ''' Output table for type E. Str_KataBan, Str_Code, Str_HatyuNo, Str_MeisaiCheck and
    ''' Str_MeisaiTekiyou come before the shared fields, which moves the use-kind column to index 10
    ''' and the update-date pair to 12 and 13.
    ''' </summary>
    <Serializable()> _
    Public Class CYRIBEXOut_GoodsTypeEInfoInfo

        Public Items() As NSDOut_ItemName

#Region "New"
        Public Sub New()
            Try
                '-------------------------------------------------------------------
                'ﾃｰﾌﾞﾙ項目名設定
                '-------------------------------------------------------------------
                Dim intCnt As Integer = 0
                ' Column numbers run from 0 to 13, matching each entry's index in Items.
                Dim intDispNo As Integer = 0
                ' Helper for the use-kind value list, used only in case 10.
                Dim InfoItem As New NSDOut_ItemNameInfo()

                Do
                    Dim ItemInfo() As Object = Nothing
                    ' Reset to Nothing every pass by its initializer, so the value list from case
                    ' 10 does not reach cases 11 to 13.
                    Dim IteminfoV As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case intCnt
                        Case 0
                            ItemInfo = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ItemInfo = New Object() {"商品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            ItemInfo = New Object() {"型番", "Str_KataBan", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            ItemInfo = New Object() {"商品コード", "Str_Code", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            ItemInfo = New Object() {"発注№", "Str_HatyuNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ItemInfo = New Object() {"明細チェック", "Str_MeisaiCheck", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            ItemInfo = New Object() {"明細摘要", "Str_MeisaiTekiyou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            ItemInfo = New Object() {"備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            ItemInfo = New Object() {"データ取込コード", "Str_DGetCode", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            ItemInfo = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            ' The only case that sets IteminfoV. If fields are inserted before it,
                            ' the value list still follows this case rather than a fixed index.
                            ItemInfo = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            'アイテムに設定される値を設定
                            IteminfoV = InfoItem.GetItemNameValueInfo_UseInfo()
                        Case 11
                            ItemInfo = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", CYRIBEXSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            ' Same field as case 13. This row has the date-only format pair and
                            ' True; case 13 has the date-time pair and False.
                            ItemInfo = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 13
                            ItemInfo = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' Exits at intCnt 14, so Items keeps 14 entries.
                            Exit Do
                    End Select
                    'アイテム名情報データ用の領域追加
                    ReDim Preserve Items(intCnt)
                    'アイテム名データ領域にデータを設定
                    Items(intCnt) = New CYRIBEXSystemTable.NSDOut_ItemName(ItemInfo)

                    '表示名が設定されていない項目に項目名と同じ表示名を設定する
                    If String.IsNullOrEmpty(Items(intCnt).DispName) = True Then
                        ' Falls back to OutName whenever the constructor leaves DispName empty or
                        ' Nothing.
                        Items(intCnt).DispName = Items(intCnt).OutName
                    End If
                    'カラム№設定
                    Items(intCnt).ColNo = intDispNo
                    '項目にユーザ設定とは関係のない値を設定している場合は設定する
                    If IsNothing(IteminfoV) = False Then
                        ' Reached with a value only on the case 10 pass.
                        Items(intCnt).ValueInfo = IteminfoV
                    End If

                    'カラム№カウントアップ
                    intDispNo += 1
                    ' Keeps intCnt and intDispNo equal, so ColNo matches the index.
                    intCnt += 1
                Loop
                ' Clears the helper reference after the last column. On an exception this line is
                ' skipped and Items keeps only the entries built so far.
                InfoItem = Nothing '明示的な廃棄
            Catch e As Exception
            End Try
        End Sub
#End Region

    End Class
#End Region

#Region "物品類タイプＥ情報インプット"
    ''' <summary>
    ''' Write table for type E with 13 entries, indices 0 to 12, one fewer than the output table
    ''' because the update date appears once.
    ''' </summary>
    <Serializable()> _
    Public Class CYRIBEXWrite_GoodsTypeEInfoInfo

        ''' <summary>
        ''' Items(n) holds the entry for case n after construction.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

#Region "New"
        Public Sub New()
            Try
                '-------------------------------------------------------------------
                'ﾃｰﾌﾞﾙ項目名設定
                '-------------------------------------------------------------------
                Dim intCnt As Integer = 0

                Do
                    Dim ItemInfo() As Object = Nothing
                    Select Case intCnt
                        Case 0
                            ' Rows differ only in their NSD_GoodsTypeEInfo_TextIndex member; every
                            ' other element matches the type C and goods write rows.
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_No, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_HinName, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_KataBan, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_Code, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_HatyuNo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_MeisaiCheck, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_MeisaiTekiyou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_Bikou, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_DGetCode, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_Memo, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_UseKind, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_LinkDataParentID, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            ' Final entry. With no case 13 the loop exits and Items keeps 13
                            ' entries.
                            ItemInfo = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_DataInputLastDay, 0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    'アイテム名情報データ用の領域追加
                    ReDim Preserve Items(intCnt)
                    'アイテム名データ領域にデータを設定
                    Items(intCnt) = New CYRIBEXSystemTable.NSDWrite_ItemName(ItemInfo)

                    'カウントアップ
                    intCnt += 1
                Loop
            Catch e As Exception
            End Try
        End Sub
#End Region

    End Class
#End Region

#Region "球技用品情報NSD"
    Partial Public Class CYRIBEXSearch_GoodsSportsInfo

    End Class
#End Region

End Class
