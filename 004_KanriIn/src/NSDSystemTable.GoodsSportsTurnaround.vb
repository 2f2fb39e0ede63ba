' Builds fixed column-definition tables for two product tables, sports product info and product
' turnaround info, as classes nested in NSDSystemTable. Each constructor steps an integer counter
' through a Select Case, packs one Object array per column, and appends an NSDSearch_ItemName,
' NSDOut_ItemName or NSDWrite_ItemName built from that array, stopping at the first counter value
' that has no Case. For the sports table, the output and write lists follow the same field order
' for their first seventeen entries, and the output list adds a second date column. Callers
' construct a class and then read its Item or Items array.
Option Strict Off
Option Explicit On

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "商品スポーツ情報表(GoodsSportsInfo) 変換テーブル"

    ''' <summary>
    ''' 商品スポーツ情報表(GoodsSportsInfo) 検索用変換 Class
    ''' </summary>
    Partial Public Class NSDSearch_GoodsSportsInfo

        ''' <summary>
        ''' Each value is both a Case label and the array position of its entry, so the values must
        ''' run without gaps from 0. The loop stops at the first counter with no Case, and because
        ''' Index_DGetCode = 9 is the last value, counter 10 exits and Item ends with 10 entries (0
        ''' to 9).
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_No = 0
            Index_HinName = 1
            Index_Hinban = 2
            Index_Kikaku = 3
            Index_Size1 = 4
            Index_Size2 = 5
            Index_Size3 = 6
            Index_Size4 = 7
            Index_Tani = 8
            Index_DGetCode = 9
        End Enum

        ''' <summary>
        ''' Fills Me.Item with one search entry per enum value, in enum order. Each Info holds six
        ''' values: heading text, field name, 100, two empty strings and the display-list flag, and
        ''' NSDSearch_ItemName's constructor reads them.
        ''' </summary>
        Public Sub New()
            ' Any exception in the loop is caught and discarded, so Me.Item keeps only the entries
            ' built before the failure and the caller is not told.
            Try
                Dim Info() As Object
                Dim ADDFlag As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle
                Dim LoopCount_ As Integer

                LoopCount_ = 0
                ' The same Style_All flag is given to every entry in this list.
                ADDFlag = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                ' The loop has no condition of its own and ends only through Case Else.
                While True
                    Info = Nothing

                    Select Case LoopCount_
                        Case NSD_SearchIndexNo.Index_No
                            ' The 商品№ field name comes from a shared Mdl_Common constant, while
                            ' every other field name here is a literal.
                            Info = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_HinName
                            Info = New Object() {"品名", "Str_HinName", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_Hinban
                            Info = New Object() {"品番", "Str_Hinban", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_Kikaku
                            Info = New Object() {"規格", "Str_Kikaku", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_Size1
                            Info = New Object() {"サイズ①", "Str_Size1", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_Size2
                            Info = New Object() {"サイズ②", "Str_Size2", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_Size3
                            Info = New Object() {"サイズ③", "Str_Size3", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_Size4
                            Info = New Object() {"サイズ④", "Str_Size4", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_Tani
                            Info = New Object() {"単位", "Str_Tani", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_DGetCode
                            Info = New Object() {"データ取込コード", "Str_DGetCode", 100, "", "", ADDFlag}
                        Case Else
                            Exit While
                    End Select

                    ' ReDim Preserve grows the array by one and keeps the earlier entries, so
                    ' after pass n the upper bound is n and the length is n+1.
                    ReDim Preserve Me.Item(LoopCount_)
                    Me.Item(LoopCount_) = New NSDSystemTable.NSDSearch_ItemName(Info)

                    LoopCount_ += 1
                End While
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' 商品スポーツ情報表(GoodsSportsInfo) 出力用変換 Class
    ''' </summary>
    Public Class NSDOut_GoodsSportsInfoInfo

        ''' <summary>
        ''' Output column definitions, where each entry's ColNo equals its array position.
        ''' </summary>
        Public Items() As NSDSystemTable.NSDOut_ItemName

        ''' <summary>
        ''' Builds eighteen output entries for counter values 0 through 17, and counter 18 exits.
        ''' Each Info holds ten values: heading, field name, -1, -1, an empty string, Run_Normal, 0,
        ''' a format string that is empty except on the date entries, "@", and a Boolean that is
        ''' True on every entry except 更新日時.
        ''' </summary>
        Public Sub New()
            Try
                Dim Info() As Object
                Dim ValueInfo As NSDSystemTable.NSDOut_ItemName_ValueInfo
                Dim LoopCount_ As Integer
                Dim ColIndex As Integer
                ' InfoTable is used only to fetch the value info for the 使用種類 entry.
                Dim InfoTable As New NSDSystemTable.NSDOut_ItemNameInfo

                ColIndex = 0
                LoopCount_ = 0

                While True
                    Info = Nothing
                    ' ValueInfo is reset on each pass so that only the entry that assigns it
                    ' receives one. Without the reset, the 使用種類 lookup would carry over into
                    ' entries 15 through 17.
                    ValueInfo = Nothing

                    Select Case LoopCount_
                        Case 0
                            Info = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Info = New Object() {"品名", "Str_HinName", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Info = New Object() {"品番", "Str_Hinban", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            Info = New Object() {"規格", "Str_Kikaku", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Info = New Object() {"サイズ①", "Str_Size1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            Info = New Object() {"サイズ②", "Str_Size2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            Info = New Object() {"サイズ③", "Str_Size3", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            Info = New Object() {"サイズ④", "Str_Size4", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            Info = New Object() {"単位", "Str_Tani", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            ' 空欄, 明細備考 and 備考 appear in the output and write lists but not in the
                            ' search list.
                            Info = New Object() {"空欄", "Str_Kuran", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            Info = New Object() {"明細備考", "Str_MeisaiBikou", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            Info = New Object() {"備考", "Str_Bikou", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            Info = New Object() {"データ取込コード", "Str_DGetCode", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 13
                            Info = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            Info = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' This is the only entry that gets a ValueInfo, and it comes from the
                            ' UseInfo table of NSDOut_ItemNameInfo.
                            ValueInfo = InfoTable.GetItemNameValueInfo_UseInfo
                        Case 15
                            Info = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 16
                            ' Entries 16 and 17 read the same DataInputLastDay field. Entry 16
                            ' outputs the date alone and entry 17 outputs date and time, and entry
                            ' 17 is the only one whose last value is False.
                            Info = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 17
                            Info = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Me.Items(LoopCount_)
                    Me.Items(LoopCount_) = New NSDSystemTable.NSDOut_ItemName(Info)
                    ' If the NSDOut_ItemName built from Info has an empty DispName, it takes
                    ' OutName instead, so every column ends up with a display name.
                    If (String.IsNullOrEmpty(Me.Items(LoopCount_).DispName) = True) Then Me.Items(LoopCount_).DispName = Me.Items(LoopCount_).OutName
                    ' ColIndex is incremented in step with LoopCount_, so ColNo always equals the
                    ' array position. For example, 更新日 at position 16 gets ColNo 16.
                    Items(LoopCount_).ColNo = ColIndex

                    ' The Nothing check means entries without a lookup keep whatever ValueInfo
                    ' NSDOut_ItemName's constructor set.
                    If (ValueInfo IsNot Nothing) Then
                        Items(LoopCount_).ValueInfo = ValueInfo
                    End If

                    ColIndex += 1
                    LoopCount_ += 1
                End While
                ' Drops the local reference after the loop and before leaving the Try block.
                InfoTable = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' 商品スポーツ情報表(GoodsSportsInfo) データ登録用変換 Class
    ''' </summary>
    Public Class NSDWrite_GoodsSportsInfoInfo

        ''' <summary>
        ''' Write definitions, where position n matches output position n for 0 through 16.
        ''' </summary>
        Public Items() As NSDSystemTable.NSDWrite_ItemName

        ''' <summary>
        ''' Builds seventeen write entries for counter values 0 through 16. There is no entry for
        ''' the output list's 更新日時, so counter 17 exits. Each Info holds seven values: 100, a text
        ''' index from NSD_GoodsSportsInfo_TextIndex, 0, STYLE_NotChange, False, -1 and -1.
        ''' </summary>
        Public Sub New()
            ' As in the other constructors, an exception ends filling silently and leaves Items
            ' with the entries built so far.
            Try
                Dim InfoTable As New NSDSystemTable.NSDOut_ItemNameInfo
                Dim Info() As Object
                Dim LoopCount_ As Integer
                Dim Index As Integer
                LoopCount_ = 0
                Index = 0

                While True
                    Info = Nothing
                    Select Case LoopCount_
                        Case 0
                            ' The second value links this write entry to its text box index, so
                            ' the order of the Cases here must match the field order of the output
                            ' list.
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Hinban, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Kikaku, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Size1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Size2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Size3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Size4, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Tani, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Kuran, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_MeisaiBikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_DGetCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 13
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 16
                            ' The data input date appears once here, while the output list has two
                            ' columns for it.
                            Info = New Object() {100, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case Else
                            Exit While
                    End Select
                    ' Items grows by one each pass in the same way as the search and output lists,
                    ' so its length equals the number of Cases matched.
                    ReDim Preserve Me.Items(LoopCount_)
                    Me.Items(LoopCount_) = New NSDSystemTable.NSDWrite_ItemName(Info)
                    LoopCount_ += 1
                End While
                InfoTable = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class
#End Region

#Region "商品回転情報表(GoodsTurnaroundInfo) 変換テーブル"

    ''' <summary>
    ''' 商品回転情報表(GoodsTurnaroundInfo) 検索用変換 Class
    ''' </summary>
    Public Class NSDSearch_GoodsTurnaroundInfo

        ''' <summary>
        ''' Eight values ending at Index_DGetCode = 7, so Item gets 8 entries. Index_SCode,
        ''' Index_Color and Index_Size replace the sports table's Index_Hinban and the four size
        ''' values, and shared names sit at different positions (Index_Kikaku is 2 here but 3 in the
        ''' sports enum), so code that indexes Item must use this class's enum.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_No = 0
            Index_HinName = 1
            Index_Kikaku = 2
            Index_SCode = 3
            Index_Color = 4
            Index_Size = 5
            Index_Tani = 6
            Index_DGetCode = 7
        End Enum

        ''' <summary>
        ''' Starts as Nothing and stays Nothing if the first entry throws before ReDim runs.
        ''' </summary>
        Public Item() As NSDSystemTable.NSDSearch_ItemName = Nothing ' 検索用 商品回転情報

        ''' <summary>
        ''' Follows the same pattern as the sports search constructor: six values per entry,
        ''' Style_All for every entry, the array grown by one per pass, and any exception discarded.
        ''' </summary>
        Public Sub New()
            Try
                Dim Info() As Object
                Dim ADDFlag As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle
                Dim LoopCount_ As Integer

                LoopCount_ = 0
                ADDFlag = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                While True
                    Info = Nothing

                    Select Case LoopCount_
                        Case NSD_SearchIndexNo.Index_No
                            Info = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_HinName
                            Info = New Object() {"品名", "Str_HinName", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_Kikaku
                            Info = New Object() {"規格", "Str_Kikaku", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_SCode
                            ' 商品コード, 色 and サイズ are search fields that only the turnaround table
                            ' has.
                            Info = New Object() {"商品コード", "Str_SCode", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_Color
                            Info = New Object() {"色", "Str_Color", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_Size
                            Info = New Object() {"サイズ", "Str_Size", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_Tani
                            Info = New Object() {"単位", "Str_Tani", 100, "", "", ADDFlag}
                        Case NSD_SearchIndexNo.Index_DGetCode
                            Info = New Object() {"データ取込コード", "Str_DGetCode", 100, "", "", ADDFlag}
                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Me.Item(LoopCount_)
                    Me.Item(LoopCount_) = New NSDSystemTable.NSDSearch_ItemName(Info)

                    LoopCount_ += 1
                End While
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' 商品回転情報表(GoodsTurnaroundInfo) 出力用変換 Class
    ''' </summary>
    Partial Public Class NSDOut_GoodsTurnaroundInfoInfo

        ''' <summary>
        ''' Declared without an initializer, so Items is Nothing until something assigns it.
        ''' </summary>
        Public Items() As NSDSystemTable.NSDOut_ItemName

    End Class
#End Region

End Class
