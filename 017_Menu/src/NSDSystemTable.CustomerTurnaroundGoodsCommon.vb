Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "CSV出力"

    Partial Public Class NSDOut_CustomerTurnaroundInfo
        ''' <summary>
        ''' Builds Items from a fixed table of 26 columns. Case order fixes both the array order and
        ''' ColNo.
        ''' </summary>
        Public Sub New()
            ' Any exception raised while the list is built lands in the empty Catch at the end, so
            ' New returns normally. ReDim Preserve runs before NSDOut_ItemName is constructed, so
            ' a throw on pass k leaves Items with k + 1 slots, and the last slot holds Nothing. A
            ' caller sees no error, only a shorter list.
            Try
                ' ItemCounter does two jobs: it picks the Select Case branch and it is the index
                ' written into Items, so a case number and its array position are always the same
                ' value.
                Dim ItemCounter As Integer = 0
                Dim ColNoCounter As Integer = 0

                ' Created once before the loop, so every pass shares this one instance. It is
                ' cleared only after the loop ends through Case Else.
                Dim OutItemNameInfo As New NSDOut_ItemNameInfo()
                ' The Do has no condition. The only ways out are Exit Do in Case Else and an
                ' exception jumping to Catch.
                Do
                    ' Each matched case assigns a fresh array here. Case Else exits before this
                    ' Nothing could reach NSDOut_ItemName.
                    Dim ItemInfo() As Object = Nothing
                    ' Both locals are reset on every pass because they have initializers. Without
                    ' "= Nothing", VB keeps a loop-local Dim's value from the previous pass, so
                    ' the 使用種類 value info would carry over to every later column.
                    Dim ItemNameValueInfo As NSDOut_ItemName_ValueInfo = Nothing

                    ' Every case builds a ten-element Object array in the same layout: header
                    ' text, source field name, -1, -1, an empty string, Run_Normal, 0, two format
                    ' strings and a Boolean. Only the first two elements vary, except in the two
                    ' date columns at the end, which change the format strings and, for 更新日時, the
                    ' final flag.
                    Select Case ItemCounter
                        ' The header is 取引先№, but the field comes from the shared constant
                        ' StrPub_Field_Name_No. The goods export and the goods search use the same
                        ' constant under the header 商品№.
                        Case 0
                            'No
                            ItemInfo = {"取引先№", _
                                        StrPub_Field_Name_No, _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' From here to case 20, and again at 23, the field name is a string
                        ' literal. Only cases 0, 21, 22, 24 and 25 take their field name from a
                        ' StrPub_ constant.
                        Case 1
                            '社名
                            ItemInfo = {"社名", _
                                        "Str_SyaName", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Pairs with Txt_TenName at import position 2, as 社名 pairs with
                        ' Txt_SyaName at 1.
                        Case 2
                            '店名
                            ItemInfo = {"店名", _
                                        "Str_TenName", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            '店コード
                            ItemInfo = {"店コード", _
                                        "Str_MiseCode", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' 分類コード reads the single field Str_BunruiCode, while the goods lists carry
                        ' three separate 分類 fields, Str_Bunrui1ID to Str_Bunrui3ID.
                        Case 4
                            '分類コード
                            ItemInfo = {"分類コード", _
                                        "Str_BunruiCode", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' 伝票区分 (Str_DKbn) and 伝票種類 at case 7 are separate columns with separate
                        ' fields. The import keeps them at the same positions, 5 and 7, with
                        ' 取引先コード between them at 6 in both lists.
                        Case 5
                            '伝票区分
                            ItemInfo = {"伝票区分", _
                                        "Str_DKbn", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 6
                            '取引先コード
                            ItemInfo = {"取引先コード", _
                                        "Str_TCode", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' The field name begins with Int_ rather than Str_, yet the entry carries
                        ' the same "@" format string and True flag as the text columns around it.
                        Case 7
                            '伝票種類
                            ItemInfo = {"伝票種類", _
                                        "Int_Denpyou_Style", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' A欄 to G欄 take cases 8 to 14 in letter order, so the case number is 8
                        ' plus the letter's offset from A. For example, E欄 is 8 + 4 = 12.
                        Case 8
                            'A欄
                            ItemInfo = {"A欄", _
                                        "Str_Field_A", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 9
                            'B欄
                            ItemInfo = {"B欄", _
                                        "Str_Field_B", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 10
                            'C欄
                            ItemInfo = {"C欄", _
                                        "Str_Field_C", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 11
                            'D欄
                            ItemInfo = {"D欄", _
                                        "Str_Field_D", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 12
                            'E欄
                            ItemInfo = {"E欄", _
                                        "Str_Field_E", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 13
                            'F欄
                            ItemInfo = {"F欄", _
                                        "Str_Field_F", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 14
                            'G欄
                            ItemInfo = {"G欄", _
                                        "Str_Field_G", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' K欄 sits at 15, before H欄, I欄 and J欄, so these columns are not in letter
                        ' order. The import list in NSDWrite_CustomerTurnaroundInfo uses the same
                        ' sequence at the same positions.
                        Case 15
                            'K欄
                            ItemInfo = {"K欄", _
                                        "Str_Field_K", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' H欄, I欄 and J欄 take cases 16 to 18, one place later than letter order
                        ' would put them, because K欄 already holds 15.
                        Case 16
                            'H欄
                            ItemInfo = {"H欄", _
                                        "Str_Field_H", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 17
                            'I欄
                            ItemInfo = {"I欄", _
                                        "Str_Field_I", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 18
                            'J欄
                            ItemInfo = {"J欄", _
                                        "Str_Field_J", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' L欄 follows J欄 directly at 19, so K欄 is the only letter out of order in
                        ' the run.
                        Case 19
                            'L欄
                            ItemInfo = {"L欄", _
                                         "Str_Field_L", _
                                         -1, -1, "", _
                                         NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' 取引先名 (Str_TName) is separated from 取引先コード at case 6 by 伝票種類 and the
                        ' twelve 欄 columns. The import pairs it with Txt_TName at the same
                        ' position, 20.
                        Case 20
                            '取引先名
                            ItemInfo = {"取引先名", _
                                        "Str_TName", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' StrPub_Field_Name_Memo is the same constant used by goods export case 26
                        ' and goods search case 5.
                        Case 21
                            'メモ
                            ItemInfo = {"メモ", _
                                        StrPub_Field_Name_Memo, _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 22
                            '使用種類
                            ItemInfo = {"使用種類", _
                                        StrPub_Field_Name_UseKind, _
                                        -1, -1, "", _
                                       NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only the 使用種類 column gets a value info object. OutItemNameInfo is
                            ' created solely to supply it.
                            ItemNameValueInfo = OutItemNameInfo.GetItemNameValueInfo_UseInfo()
                        ' Int64_LinkDataParentID is the second field name here without a Str_
                        ' prefix, after Int_Denpyou_Style at case 7. The import pairs it with
                        ' Txt_LinkDataParentID at position 23.
                        Case 23
                            '連動親データID
                            ItemInfo = {"連動親データID", _
                                        "Int64_LinkDataParentID", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' Cases 24 and 25 read the same field, StrPub_Field_Name_DataInputLastDay.
                        ' They differ only in their two format strings and the final flag, which
                        ' is True here and False for the date-time column.
                        Case 24
                            ' 更新日
                            ItemInfo = {"更新日", _
                                        StrPub_Field_Name_DataInputLastDay, _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        ' This date-time column is the last export column and has no entry in
                        ' NSDWrite_CustomerTurnaroundInfo, whose list ends with 更新日 at position
                        ' 24.
                        Case 25
                            ' 更新日時
                            ItemInfo = {"更新日時", _
                                        StrPub_Field_Name_DataInputLastDay, _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        ' ItemInfo and ItemNameValueInfo from this last pass are dropped, and
                        ' nothing after End Select runs for it.
                        Case Else
                            ' Stops at the first ItemCounter without a case, before any slot is
                            ' added for it.
                            Exit Do
                    End Select

                    ' Items grows by one slot per pass, so when Case Else exits it holds exactly
                    ' one entry per matched case: 26 here, 0 to 25. Case numbers must stay
                    ' consecutive from 0, or Case Else stops the loop at the gap and every later
                    ' column is lost.
                    ReDim Preserve Items(ItemCounter)
                    ' NSDOut_ItemName takes the whole array. The checks below read DispName and
                    ' OutName back from the new object, so they depend on what that constructor
                    ' sets from ItemInfo.
                    Items(ItemCounter) = New NSDOut_ItemName(ItemInfo)
                    ' An entry whose DispName is empty or Nothing takes its OutName instead.
                    If String.IsNullOrEmpty(Items(ItemCounter).DispName) = True Then
                        ' The fallback copies OutName into DispName before ColNo and ValueInfo are
                        ' set. It touches only the entry just created.
                        Items(ItemCounter).DispName = Items(ItemCounter).OutName
                    End If
                    ' ColNoCounter advances in step with ItemCounter, so ColNo always equals the
                    ' array index here, 0 to 25.
                    Items(ItemCounter).ColNo = ColNoCounter
                    ' Columns other than 使用種類 leave ValueInfo as NSDOut_ItemName set it.
                    If ItemNameValueInfo IsNot Nothing Then
                        ' Because this runs after construction, it replaces whatever ValueInfo the
                        ' NSDOut_ItemName constructor gave the 使用種類 entry.
                        Items(ItemCounter).ValueInfo = ItemNameValueInfo
                    End If
                    ' Both counters rise only after the entry is fully set up. An exception
                    ' earlier in the pass skips them, and the Catch then ends construction.
                    ColNoCounter += 1

                    ' Advancing last means the next Select Case sees the next case number. After
                    ' the pass for case 25 it becomes 26, and Case Else ends the loop.
                    ItemCounter += 1
                Loop
                ' Reached only when the loop ends through Case Else.
                OutItemNameInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class
#End Region

#Region "CSV入力"
    ''' <summary>
    ''' Import column list whose 25 entries follow the first 25 export columns of
    ''' NSDOut_CustomerTurnaroundInfo position for position. Each entry ties a position to a
    ''' NSD_CustomerTurnaroundInfo_TextIndex member.
    ''' </summary>
    Public Class NSDWrite_CustomerTurnaroundInfo
        ''' <summary>
        ''' Filled only by the constructor below. After a normal run its upper bound is 24, one less
        ''' than the export list's upper bound of 25.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' As in the export constructor, the empty Catch hides any failure. A throw inside
            ' NSDWrite_ItemName on pass k leaves Items with k + 1 slots and Nothing in the last
            ' one.
            Try
                ' A single counter both picks the case and indexes Items, so the entry for case n
                ' is always Items(n).
                Dim ItemCounter As Integer = 0

                ' The import constructor builds its list from ItemInfo alone and sets no ColNo,
                ' DispName or ValueInfo.
                Do
                    ' Set to Nothing at the start of each pass. Case Else leaves before this
                    ' Nothing could reach NSDWrite_ItemName.
                    Dim ItemInfo() As Object = Nothing

                    ' Same rule as the export: Case Else ends the loop, so Items holds 25 entries,
                    ' 0 to 24, and a gap in the case numbers would drop every later entry.
                    Select Case ItemCounter
                        ' Each matched case assigns a seven-element Object array: 100, a
                        ' NSD_CustomerTurnaroundInfo_TextIndex member, 0, STYLE_NotChange, False,
                        ' -1, -1. Only the TextIndex member changes from entry to entry.
                        Case 0
                            'No
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_No, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        Case 1
                            '社名
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_SyaName, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}
                        ' Positions 1 to 4 (Txt_SyaName, Txt_TenName, Txt_MiseCode,
                        ' Txt_BunruiCode) follow the export's 社名, 店名, 店コード and 分類コード one for one.
                        Case 2
                            '店名
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_TenName, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        Case 3
                            '店コード
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_MiseCode, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        Case 4
                            '分類コード
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_BunruiCode, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        ' Txt_DKbn at 5, Txt_TCode at 6 and Txt_Denpyou_Style at 7 match the
                        ' export's 伝票区分, 取引先コード and 伝票種類 at the same positions.
                        Case 5
                            '伝票区分
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_DKbn, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}
                        Case 6
                            '取引先コード
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_TCode, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}
                        Case 7
                            '伝票種類
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Denpyou_Style, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        ' Txt_Field_A to Txt_Field_G take positions 8 to 14, the same positions as
                        ' A欄 to G欄 in the export.
                        Case 8
                            'A欄
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_A, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        Case 9
                            'B欄
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_B, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}
                        Case 10
                            'C欄
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_C, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        Case 11
                            'D欄
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_D, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        Case 12
                            'E欄
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_E, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}
                        Case 13
                            'F欄
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_F, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        Case 14
                            'G欄
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_G, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        ' K欄 keeps position 15 as in the export, so import and export positions
                        ' still line up.
                        Case 15
                            'K欄
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_K, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        ' Txt_Field_H, Txt_Field_I and Txt_Field_J follow K at 16 to 18, matching
                        ' the export's order.
                        Case 16
                            'H欄
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_H, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}
                        Case 17
                            'I欄
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_I, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        Case 18
                            'J欄
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_J, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}
                        ' Txt_Field_L at 19 closes the 欄 run, as L欄 does in the export.
                        Case 19
                            'L欄
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_L, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        Case 20
                            '取引先名
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_TName, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}
                        ' Txt_Memo, Txt_UseKind and Txt_LinkDataParentID at 21 to 23 pair with the
                        ' export's メモ, 使用種類 and 連動親データID.
                        Case 21
                            'メモ
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Memo, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        Case 22
                            '使用種類
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_UseKind, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        Case 23
                            '連動親データID
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_LinkDataParentID, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}

                        ' Last import entry. The export's 更新日時 column (export case 25) has nothing
                        ' matching here.
                        Case 24
                            '更新日
                            ItemInfo = {100, _
                                        NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_DataInputLastDay, _
                                        0, _
                                        NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                        False, -1, -1}
                        Case Else
                            ' First reached at ItemCounter = 25. That pass adds nothing to Items.
                            Exit Do
                    End Select

                    ' Grows one slot per case, as in the export list.
                    ReDim Preserve Items(ItemCounter)
                    ' The entry is stored straight into Items(ItemCounter) from the array built in
                    ' this pass.
                    Items(ItemCounter) = New NSDWrite_ItemName(ItemInfo)

                    ' This is the only step after the entry is stored. Moving from 24 to 25 sends
                    ' the next pass to Case Else.
                    ItemCounter += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class

#End Region

#Region "検索"
    ''' <summary>
    ''' Search-list columns for goods. Each NSD_SearchIndexNo member is the position of its column
    ''' in Item.
    ''' </summary>
    Public Class NSDSearch_GoodsCommonInfo
        ''' <summary>
        ''' Members run 0 to 7 in the same order as the cases in New, so Item(Index_Memo) is the メモ
        ''' column. Adding, removing or reordering a case shifts every index after it unless this
        ''' enum changes the same way.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            ''' <summary>
            ''' No member has an explicit value, so VB numbers them from 0 in declaration order:
            ''' Index_No = 0 and Index_RName = 1.
            ''' </summary>
            Index_No
            Index_RName
            Index_Bunrui1ID
            ''' <summary>
            ''' Index_Bunrui2ID = 3, so Item(NSD_SearchIndexNo.Index_Bunrui2ID) is the 分類2 entry
            ''' built by case 3.
            ''' </summary>
            Index_Bunrui2ID
            Index_Bunrui3ID
            Index_Memo
            ''' <summary>
            ''' Index_UseKind = 6 selects the 使用種類 entry, one of the two columns built with NotDisp.
            ''' </summary>
            Index_UseKind
            ''' <summary>
            ''' The last member has the value 7, which is also the upper bound of Item after a full
            ''' run.
            ''' </summary>
            Index_DataInputLastDay

        End Enum
        ''' <summary>
        ''' Starts as Nothing and only New fills it. Code that indexes it through NSD_SearchIndexNo
        ''' expects all 8 entries, and an exception during New would leave fewer. Unlike the other
        ''' classes here, it is named Item, not Items.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        Public Sub New()
            ' Same empty Catch as the other constructors, so a failure leaves Item partly built
            ' and raises no error.
            Try
                Dim ItemCounter As Integer = 0

                ' Both style values are read once, before the loop. Each case array then states
                ' its column's list style with a single short name.
                Dim DispAll As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                ' メモ and 使用種類 (cases 5 and 6) take Style_Unknown through NotDisp, while every
                ' other search column takes Style_All.
                Dim NotDisp As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_Unknown

                ' The loop ends only through Case Else at ItemCounter = 8 or through an exception.
                Do
                    ' Reset each pass. Each search case builds a six-element array: header, field
                    ' name, 100, two empty strings, then a list style.
                    Dim ItemInfo() As Object = Nothing
                    Select Case ItemCounter
                        Case 0
                            ' 商品№ uses StrPub_Field_Name_No with the same header as goods export
                            ' column 0.
                            ItemInfo = {"商品№", StrPub_Field_Name_No, 100, "", "", DispAll}
                        Case 1
                            ' 略称 reads Str_RName, the same field as goods export column 1.
                            ItemInfo = {"略称", "Str_RName", 100, "", "", DispAll}
                        Case 2
                            ' The three 分類 columns read Str_Bunrui1ID to Str_Bunrui3ID, the same
                            ' fields as goods export cases 23 to 25.
                            ItemInfo = {"分類1", "Str_Bunrui1ID", 100, "", "", DispAll}
                        Case 3
                            ItemInfo = {"分類2", "Str_Bunrui2ID", 100, "", "", DispAll}
                        Case 4
                            ItemInfo = {"分類3", "Str_Bunrui3ID", 100, "", "", DispAll}
                        Case 5
                            ItemInfo = {"メモ", StrPub_Field_Name_Memo, 100, "", "", NotDisp}
                        Case 6
                            ItemInfo = {"使用種類", StrPub_Field_Name_UseKind, 100, "", "", NotDisp}
                        Case 7
                            ' The search 更新日 entry leaves both strings after 100 empty. The
                            ' export's 更新日 column instead carries date format strings in its own
                            ' layout.
                            ItemInfo = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispAll}
                        Case Else
                            ' Reached at ItemCounter = 8, after the 8 search columns.
                            Exit Do
                    End Select

                    ' Ends with one entry per case, 8 here, matching the 8 members of
                    ' NSD_SearchIndexNo.
                    ReDim Preserve Item(ItemCounter)
                    ' NSDSearch_ItemName receives the six-element array directly, and nothing is
                    ' set on the entry afterwards.
                    Item(ItemCounter) = New NSDSearch_ItemName(ItemInfo)

                    ItemCounter += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class
#End Region

#Region "CSV出力"
    ''' <summary>
    ''' Export column list for goods master data, 31 columns from 0 to 30, built the same way as the
    ''' customer export.
    ''' </summary>
    Public Class NSDOut_GoodsCommonInfoInfo
        ''' <summary>
        ''' Declared without an initializer, so it is Nothing until the first ReDim Preserve in New.
        ''' A full run leaves an upper bound of 30.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        Public Sub New()
            ' Failure handling matches the customer export: any exception ends construction
            ' silently, and Items holds only what was added before it.
            Try
                ' Selects the case and indexes Items, so the 31 cases, 0 to 30, map one for one
                ' onto positions.
                Dim ItemCounter As Integer = 0
                Dim ColNoCounter As Integer = 0

                ' Shared by every pass, used only at case 27, and cleared after the loop exits
                ' normally.
                Dim OutItemNameInfo As New NSDOut_ItemNameInfo()
                ' An unconditional loop that Case Else ends at ItemCounter = 31.
                Do
                    Dim ItemInfo() As Object = Nothing
                    ' Reset every pass for the same reason as in the customer export: without the
                    ' initializer a loop-local Dim keeps its previous value.
                    Dim ItemNameValueInfo As NSDOut_ItemName_ValueInfo = Nothing

                    ' Same ten-element array layout as the customer export. All columns except the
                    ' last two differ only in header and field name.
                    Select Case ItemCounter
                        ' StrPub_Field_Name_No is the same constant the customer export uses under
                        ' 取引先№ and the search list uses under 商品№.
                        Case 0
                            'No
                            ItemInfo = {"商品№", _
                                        StrPub_Field_Name_No, _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            '略称
                            ItemInfo = {"略称", _
                                        "Str_RName", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' 原単価1 to 原単価5 take cases 2 to 6, ahead of every 単価 group.
                        Case 2
                            '原単価1
                            ItemInfo = {"原単価1", _
                                        "Str_GenkaTanka1", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            '原単価2
                            ItemInfo = {"原単価2", _
                                        "Str_GenkaTanka2", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            '原単価3
                            ItemInfo = {"原単価3", _
                                        "Str_GenkaTanka3", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            '原単価4
                            ItemInfo = {"原単価4", _
                                        "Str_GenkaTanka4", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' 原単価5 at 6 is the last 原単価 column. Case 7 starts the first 単価 group.
                        Case 6
                            '原単価5
                            ItemInfo = {"原単価5", _
                                        "Str_GenkaTanka5", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Cases 7 to 21 repeat in groups of three, 単価n, 入数n and 単価入数n, for n = 1
                        ' to 5. Tier n starts at 7 + 3 × (n − 1). For example, 入数3 is 7 + 6 + 1 =
                        ' 14 and 単価入数5 is 7 + 12 + 2 = 21.
                        Case 7
                            '単価1
                            ItemInfo = {"単価1", _
                                        "Str_Tanka1", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Within each group the offset is 0 for 単価, 1 for 入数 and 2 for 単価入数. For
                        ' example, 入数1 is 7 + 0 + 1 = 8.
                        Case 8
                            '入数1
                            ItemInfo = {"入数1", _
                                        "Str_Irisuu1", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            '単価入数1
                            ItemInfo = {"単価入数1", _
                                        "Str_TankaIrisuu1", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            '単価2
                            ItemInfo = {"単価2", _
                                        "Str_Tanka2", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            '入数2
                            ItemInfo = {"入数2", _
                                        "Str_Irisuu2", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            '単価入数2
                            ItemInfo = {"単価入数2", _
                                        "Str_TankaIrisuu2", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' 単価3 starts tier 3 at 7 + 3 × 2 = 13.
                        Case 13
                            '単価3
                            ItemInfo = {"単価3", _
                                        "Str_Tanka3", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            '入数3
                            ItemInfo = {"入数3", _
                                        "Str_Irisuu3", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            '単価入数3
                            ItemInfo = {"単価入数3", _
                                        "Str_TankaIrisuu3", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            '単価4
                            ItemInfo = {"単価4", _
                                        "Str_Tanka4", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            '入数4
                            ItemInfo = {"入数4", _
                                        "Str_Irisuu4", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            '単価入数4
                            ItemInfo = {"単価入数4", _
                                        "Str_TankaIrisuu4", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Tier 5 starts at 7 + 3 × 4 = 19, and its 単価入数5 at 21 is the last case of
                        ' the repeating block.
                        Case 19
                            '単価5
                            ItemInfo = {"単価5", _
                                        "Str_Tanka5", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            '入数5
                            ItemInfo = {"入数5", _
                                        "Str_Irisuu5", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            '単価入数5
                            ItemInfo = {"単価入数5", _
                                        "Str_TankaIrisuu5", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' 税金区分 comes after the last 単価入数 column and before the three 分類 columns.
                        Case 22
                            '税金区分
                            ItemInfo = {"税金区分", _
                                        "Str_TaxKind", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' 分類1 to 分類3 sit at 23 to 25 and read Str_Bunrui1ID to Str_Bunrui3ID. The
                        ' search list holds the same fields at its positions 2 to 4.
                        Case 23
                            '分類1
                            ItemInfo = {"分類1", _
                                        "Str_Bunrui1ID", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24
                            '分類2
                            ItemInfo = {"分類2", _
                                        "Str_Bunrui2ID", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 25
                            '分類3
                            ItemInfo = {"分類3", _
                                        "Str_Bunrui3ID", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' メモ, 使用種類 and 連動データID at 26 to 28 come in the same order as the customer
                        ' list's メモ, 使用種類 and 連動親データID at 21 to 23.
                        Case 26
                            'メモ
                            ItemInfo = {"メモ", _
                                        StrPub_Field_Name_Memo, _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 27
                            '使用種類
                            ItemInfo = {"使用種類", _
                                        StrPub_Field_Name_UseKind, _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' As in the customer export, 使用種類 is the only column given a value
                            ' info object.
                            ItemNameValueInfo = OutItemNameInfo.GetItemNameValueInfo_UseInfo()

                        ' This list exports Int64_LinkDataID, whereas the customer list exports
                        ' Int64_LinkDataParentID at its position 23.
                        Case 28
                            '連動データID
                            ItemInfo = {"連動データID", _
                                        "Int64_LinkDataID", _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Both format strings here are date-only, while 更新日時 at 30 uses
                        ' date-and-time patterns for the same field.
                        Case 29
                            ' 更新日
                            ItemInfo = {"更新日", _
                                        StrPub_Field_Name_DataInputLastDay, _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        ' Like the customer export, 更新日 and 更新日時 both read
                        ' StrPub_Field_Name_DataInputLastDay. The date-time column comes last and
                        ' its final flag is False.
                        Case 30
                            ' 更新日時
                            ItemInfo = {"更新日時", _
                                        StrPub_Field_Name_DataInputLastDay, _
                                        -1, -1, "", _
                                        NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        ' First reached at ItemCounter = 31, one past the last case.
                        Case Else
                            Exit Do
                    End Select

                    ' One slot per case, so Items ends with 31 entries and ColNo equals the index.
                    ReDim Preserve Items(ItemCounter)
                    ' Each entry is built from its array and then finished in the same three steps
                    ' as the customer export: the DispName fallback, ColNo, and ValueInfo for 使用種類
                    ' only.
                    Items(ItemCounter) = New NSDOut_ItemName(ItemInfo)
                    ' If DispName comes back empty or Nothing, it takes the OutName value instead.
                    If String.IsNullOrEmpty(Items(ItemCounter).DispName) = True Then
                        Items(ItemCounter).DispName = Items(ItemCounter).OutName
                    End If
                    Items(ItemCounter).ColNo = ColNoCounter
                    ' ItemNameValueInfo is non-Nothing only on the case 27 pass, because it is
                    ' reset to Nothing at the top of every pass.
                    If ItemNameValueInfo IsNot Nothing Then
                        Items(ItemCounter).ValueInfo = ItemNameValueInfo
                    End If

                    ColNoCounter += 1

                    ' ItemCounter advances last, so after case 30 the next pass reaches Case Else.
                    ItemCounter += 1
                Loop
                ' Drops the reference once the 使用種類 value info has been taken. An exception skips
                ' this line.
                OutItemNameInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class
#End Region

#Region "CSV入力"
    Partial Public Class NSDWrite_GoodsCommonInfoInfo
        ''' <summary>
        ''' This part only declares Items and contains nothing that fills it.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
    End Class
#End Region

End Class
