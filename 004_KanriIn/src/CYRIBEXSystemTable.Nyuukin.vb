' Defines the column layouts for payment slips in four classes: report columns for a slip header
' plus its detail grid, the header text fields a slip writes, the searchable detail fields, and
' report columns for detail rows on their own. Each constructor counts an index up from 0 through
' a Select Case that returns one Object array per column. It grows its array by one with ReDim
' Preserve and passes the Object array to the item class constructor. The first index with no Case
' ends the loop, so array order always equals case order. The two report layouts then set a
' default display name and a running column number on each item, and the header report attaches a
' link-lookup description to columns that show data from another table.
Option Strict Off
Option Explicit On

Imports SyneLin

Partial Public Class CYRIBEXSystemTable
    Implements IDisposable

#Region "システム台帳定義"

#Region "出力帳票定義"
    Partial Public Class CYRIBEXOut_NyuukinDenpyouInfo
        ''' <summary>
        ''' Filled by the constructor with 20 columns at indexes 0 to 19. Indexes 0 to 10 are header
        ''' columns. Indexes 11 to 19 are detail-grid columns whose arrays end with
        ''' TableNo.Tbl_NyukinMeisai.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName
        '-----------------------------------------------------------------------
        ' 機能 : コンストラクタ
        '        各項目の定義
        '
        ' 引数 : 
        ' 
        ' 戻り : なし
        '-----------------------------------------------------------------------
        Public Sub New()

            ' Serves both as the Select Case key and as the slot in Items that the built column
            ' goes into.
            Dim cnt1 As Integer
            ' Running column number handed to each item's ColNo; it rises once per built column.
            Dim HaitiCol As Integer

            ' Any exception from an item constructor is caught and dropped, so Items keeps only
            ' the columns built before the failing one.
            Try
                cnt1 = 0
                HaitiCol = 0

                Dim w_OutItemInfo As New CYRIBEXOut_ItemNameInfo


                ' The loop leaves only through Exit Do in Case Else, so case numbers must stay
                ' consecutive; a gap would end the list there and silently drop every later case.
                Do

                    ' Declared inside the loop and reset to Nothing each pass, so no column's
                    ' array can leak into the next one.
                    Dim ItemData() As Object = Nothing
                    ' The explicit "= Nothing" matters: a VB local declared in a loop without an
                    ' initializer keeps its value between passes, so the 入金先 lookup from case 3
                    ' would otherwise be attached to case 4 as well.
                    Dim p_Value As CYRIBEXOut_ItemName_ValueInfo = Nothing

                    Select Case cnt1

                        Case 0 '伝票№
                            ' Header columns use a ten-element array whose second element is a
                            ' field name such as Str_JisyaDenpyouNo; apart from the names, only
                            ' the two format strings and the final Boolean vary between header
                            ' entries.
                            ItemData = New Object() {"伝票№", "Str_JisyaDenpyouNo", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True}
                        Case 1 '入金日
                            ' Date columns carry the .NET format "yyyy/MM/dd" followed by
                            ' "yyyy/m/d", where text columns carry "" and "@".
                            ItemData = New Object() {"入金日", "Date_NyukinDay", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 2 '入金処理日
                            ItemData = New Object() {"入金処理日", "Date_NyukinProcessDay", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 3 '入金先
                            ' 入金先 is one of the columns that gets a link lookup: the stored
                            ' Str_Nyukin_LinkNo is resolved against another table instead of being
                            ' shown as is.
                            ItemData = New Object() {"入金先", _
                                                     "Str_Nyukin_LinkNo", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True}
                            p_Value = New CYRIBEXOut_ItemName_ValueInfo
                            With p_Value
                                .ValueStyle = CYRIBEX_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' ReDim to ValueCount - 1 gives an upper bound of 0, i.e. exactly
                                ' one slot, matching ValueCount = 1.
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' The single entry points to Tbl_CustomerCommonInfo and its Str_No
                                ' field; the first two elements are empty strings.
                                .ValueEntry(0) = New CYRIBEXOut_ItemName_ValueEntry( _
                                    New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                ' Group 0 is used by this lookup alone; the other lookups use
                                ' groups 1 and 2.
                                .Int_GroupNo = 0
                            End With
                        Case 4 '入金先の名称
                            ' Reads its own field Str_NyukinName directly, with no lookup, unlike
                            ' 担当者名, which resolves its name through Tbl_Tantousya.
                            ItemData = New Object() {"入金先の名称", "Str_NyukinName", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True}

                        Case 5 '担当者№
                            ' Cases 5 and 6 both read Str_NyukinTantousya_LinkNo and differ only
                            ' in the looked-up field: Str_No here, Str_PersonalName in case 6.
                            ItemData = New Object() {"担当者№", "Str_NyukinTantousya_LinkNo", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True}
                            p_Value = New CYRIBEXOut_ItemName_ValueInfo
                            With p_Value
                                .ValueStyle = CYRIBEX_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New CYRIBEXOut_ItemName_ValueEntry( _
                                    New Object() {"", "", TableNo.Tbl_Tantousya, "Str_No"})
                                ' Shares group 1 with case 6, the other lookup into Tbl_Tantousya
                                ' from the same link field.
                                .Int_GroupNo = 1
                            End With
                        Case 6 '担当者名
                            ItemData = New Object() {"担当者名", "Str_NyukinTantousya_LinkNo", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True}
                            p_Value = New CYRIBEXOut_ItemName_ValueInfo
                            With p_Value
                                .ValueStyle = CYRIBEX_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New CYRIBEXOut_ItemName_ValueEntry( _
                                    New Object() {"", "", TableNo.Tbl_Tantousya, "Str_PersonalName"})
                                .Int_GroupNo = 1
                            End With
                        Case 7 '頭書メモ
                            ' Uses the shared StrPub_Field_Name_Memo constant; case 17 uses the
                            ' same constant but is tagged with the detail table.
                            ItemData = New Object() {"頭書メモ", StrPub_Field_Name_Memo, -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True}
                        Case 8 '入金合計額
                            ' A money total, yet it uses the text pair "" and "@" like the plain
                            ' text columns, not a numeric format.
                            ItemData = New Object() {"入金合計額", "Int_NyukinTotalMoney", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True}

                        Case 9 '頭書更新日
                            ' Cases 9 and 10 read the same StrPub_Field_Name_DataInputLastDay
                            ' field and differ only in format and flag.
                            ItemData = New Object() {"頭書更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 10 '頭書更新日時
                            ' The full timestamp variant: "yyyy/MM/dd HH:mm:ss" with "yyyy/m/d
                            ' h:mm:ss". Its final flag is False, where the date-only case 9 has
                            ' True.
                            ItemData = New Object() {"頭書更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}


                        '''''''''''''''''''''''''''
                        'Grid
                        '''''''''''''''''''''''''''
                        Case 11 '入金伝票ID
                            ' Grid columns extend the array to fourteen elements: three empty
                            ' strings, then TableNo.Tbl_NyukinMeisai. Of the grid columns, this
                            ' one and cases 18 and 19 carry False as the tenth element.
                            ItemData = New Object() {"入金伝票ID", _
                                                     "Str_DAtamagaki_LinkNo", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", False, _
                                                     "", "", "", TableNo.Tbl_NyukinMeisai}
                        Case 12 '行番号
                            ' Every grid column repeats the same four trailing elements; a new
                            ' grid column needs them too in order to carry the detail-table
                            ' marker.
                            ItemData = New Object() {"行番号", "Str_GyouNo", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True, _
                                                     "", "", "", TableNo.Tbl_NyukinMeisai}
                        Case 13 '入金区分№
                            ' Cases 13 and 14 both read Str_NyukinStyle_LinkNo and resolve it
                            ' through Tbl_NyuukinStyle, to Str_No here and to Str_Name in case 14.
                            ItemData = New Object() {"入金区分№", "Str_NyukinStyle_LinkNo", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True, _
                                                     "", "", "", TableNo.Tbl_NyukinMeisai}
                            p_Value = New CYRIBEXOut_ItemName_ValueInfo
                            With p_Value
                                .ValueStyle = CYRIBEX_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New CYRIBEXOut_ItemName_ValueEntry( _
                                    New Object() {"", "", TableNo.Tbl_NyuukinStyle, "Str_No"})
                                ' Group 2 is shared only by cases 13 and 14, the two lookups into
                                ' Tbl_NyuukinStyle.
                                .Int_GroupNo = 2
                            End With
                        Case 14 '入金区分名
                            ItemData = New Object() {"入金区分名", "Str_NyukinStyle_LinkNo", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True, _
                                                     "", "", "", TableNo.Tbl_NyukinMeisai}
                            p_Value = New CYRIBEXOut_ItemName_ValueInfo
                            With p_Value
                                .ValueStyle = CYRIBEX_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New CYRIBEXOut_ItemName_ValueEntry( _
                                    New Object() {"", "", TableNo.Tbl_NyuukinStyle, "Str_Name"})
                                .Int_GroupNo = 2
                            End With

                        Case 15 '金額
                            ' The detail amount reads Str_NyukinMoney with the text pair "" and
                            ' "@".
                            ItemData = New Object() {"金額", "Str_NyukinMoney", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True, _
                                                     "", "", "", TableNo.Tbl_NyukinMeisai}

                        Case 16 '期日
                            ' The only detail date column with a True flag; the two update-date
                            ' columns after it use False.
                            ItemData = New Object() {"期日", "Date_Day", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "yyyy/MM/dd", "yyyy/m/d", True, _
                                                     "", "", "", TableNo.Tbl_NyukinMeisai}

                        Case 17 '明細メモ
                            ItemData = New Object() {"明細メモ", StrPub_Field_Name_Memo, -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True, _
                                                     "", "", "", TableNo.Tbl_NyukinMeisai}

                        Case 18 '明細更新日
                            ' Unlike its header counterpart at case 9, this date-only column
                            ' carries False.
                            ItemData = New Object() {"明細更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "yyyy/MM/dd", "yyyy/m/d", False, _
                                                     "", "", "", TableNo.Tbl_NyukinMeisai}
                        Case 19 '明細更新日時
                            ItemData = New Object() {"明細更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False, _
                                                     "", "", "", TableNo.Tbl_NyukinMeisai}


                        Case Else
                            ' Exits before the ReDim below, so no empty entry is appended. With
                            ' cases 0 to 19 defined, Items ends with an upper bound of 19.
                            Exit Do
                    End Select

                    '---------------------------------------------------------------------------------'
                    ReDim Preserve Items(cnt1)
                    ' Hands the whole Object array to the CYRIBEXOut_ItemName constructor, which
                    ' turns the positional values into the item's properties.
                    Me.Items(cnt1) = New CYRIBEXOut_ItemName(ItemData)

                    ' A column whose DispName comes out empty after construction is given OutName
                    ' as its display name.
                    With Items(cnt1)
                        '項目名設定
                        If String.IsNullOrEmpty(.DispName) Then .DispName = .OutName

                        ' HaitiCol and cnt1 both rise once per pass, so ColNo equals the array
                        ' index. For example, 入金処理日 at index 2 gets ColNo 2, and the first grid
                        ' column, 入金伝票ID, gets ColNo 11.
                        .ColNo = HaitiCol
                        ' Only columns that built a p_Value overwrite ValueInfo; the rest keep
                        ' whatever the item constructor set.
                        If p_Value IsNot Nothing Then
                            .ValueInfo = p_Value
                        End If

                        ' Incremented inside the With block, once per built column, which keeps
                        ' ColNo aligned with the index.
                        HaitiCol += 1
                    End With
                    '---------------------------------------------------------------------------------'

                    cnt1 += 1
                Loop

                w_OutItemInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class


    ''' <summary>
    ''' Lists 9 header entries, indexes 0 to 8, each built from a seven-element array in which only
    ''' the second element, a CYRIBEX_NyuukinDenpyou_TextIndex value, changes. Its order differs
    ''' from the report's: it has no 担当者名 or 頭書更新日時 entry, so 頭書メモ sits at index 6 here but at index
    ''' 7 in the report.
    ''' </summary>
    Public Class CYRIBEXWrite_NyuukinDenpyouInfo

        '項目
        Public Items() As CYRIBEXWrite_ItemName

#Region "New"
        '-----------------------------------------------------------------------
        ' 機能 : コンストラクタ
        '        各項目の定義
        '
        ' 引数 : 
        ' 
        ' 戻り : なし
        '-----------------------------------------------------------------------
        Public Sub New()

            ' Both the Select Case key and the slot in Items, as in the report constructor.
            Dim cnt1 As Integer
            Dim HaitiCol As Integer

            ' Exceptions are caught and dropped here too, leaving Items with only the entries
            ' built before the failure.
            Try
                cnt1 = 0
                HaitiCol = 0

                Dim w_OutItemInfo As New CYRIBEXOut_ItemNameInfo

                Do

                    ' Reset to Nothing on every pass, for the same reason as the other
                    ' constructors.
                    Dim ItemData() As Object = Nothing

                    Select Case cnt1
                        Case 0 '伝票№
                            ' Every entry shares 100, 0, STYLE_NotChange, False and the two
                            ' trailing -1 values; only the text index enum picks which text field
                            ' the entry maps to.
                            ItemData = New Object() {100, _
                                                     CYRIBEXSystemTableWrite.CYRIBEX_NyuukinDenpyou_TextIndex.Txt_JisyaDenpyouNo, _
                                                     0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, _
                                                     -1, -1}
                        Case 1 '入金日
                            ItemData = New Object() {100, _
                                                     CYRIBEXSystemTableWrite.CYRIBEX_NyuukinDenpyou_TextIndex.Txt_NyukinDay, _
                                                     0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, _
                                                     -1, -1}
                        Case 2 '入金処理日
                            ItemData = New Object() {100, _
                                                     CYRIBEXSystemTableWrite.CYRIBEX_NyuukinDenpyou_TextIndex.Txt_NyukinProcessDay, _
                                                     0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, _
                                                     -1, -1}

                        Case 3 '相手先№
                            ' The display comment says 相手先№, while the text index is
                            ' Txt_Nyukin_LinkNo, the same link field the report calls 入金先.
                            ItemData = New Object() {100, _
                                                     CYRIBEXSystemTableWrite.CYRIBEX_NyuukinDenpyou_TextIndex.Txt_Nyukin_LinkNo, _
                                                     0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, _
                                                     -1, -1}
                        Case 4 '相手先の名称
                            ItemData = New Object() {100, _
                                                     CYRIBEXSystemTableWrite.CYRIBEX_NyuukinDenpyou_TextIndex.Txt_NyukinName, _
                                                     0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, _
                                                     -1, -1}
                        Case 5 '担当者№
                            ItemData = New Object() {100, _
                                                     CYRIBEXSystemTableWrite.CYRIBEX_NyuukinDenpyou_TextIndex.Txt_NyukinTantousya_LinkNo, _
                                                     0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, _
                                                     -1, -1}

                        Case 6 '頭書メモ
                            ItemData = New Object() {100, _
                                                     CYRIBEXSystemTableWrite.CYRIBEX_NyuukinDenpyou_TextIndex.Txt_Memo, _
                                                     0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, _
                                                     -1, -1}
                        Case 7 '入金合計額
                            ' Maps the header total to its text field; no lookup or format applies
                            ' here, since write entries carry none.
                            ItemData = New Object() {100, _
                                                     CYRIBEXSystemTableWrite.CYRIBEX_NyuukinDenpyou_TextIndex.Txt_NyukinTotalMoney, _
                                                     0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, _
                                                     -1, -1}
                        Case 8 '頭書更新日
                            ItemData = New Object() {100, _
                                                     CYRIBEXSystemTableWrite.CYRIBEX_NyuukinDenpyou_TextIndex.Txt_DataInputLastDay, _
                                                     0, CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, _
                                                     -1, -1}

                        Case Else
                            ' Ends the list after index 8, so Items holds nine entries.
                            Exit Do
                    End Select

                    '---------------------------------------------------------------------------------'
                    ReDim Preserve Items(cnt1)
                    ' No display-name default or column numbering follows; write entries are used
                    ' exactly as their constructor builds them.
                    Me.Items(cnt1) = New CYRIBEXWrite_ItemName(ItemData)

                    '---------------------------------------------------------------------------------'
                    cnt1 += 1
                Loop

                w_OutItemInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub
#End Region

    End Class


    '-----------------------------------------------------------------------
    ' 入金伝票明細内容の定義
    '-----------------------------------------------------------------------
    Public Class CYRIBEXSearch_NyuukinMeisai
        ''' <summary>
        ''' Holds 7 search entries at indexes 0 to 6 for the detail rows, one per detail field.
        ''' </summary>
        Public Item() As CYRIBEXSystemTable.CYRIBEXSearch_ItemName = Nothing

        '-----------------------------------------------------------------------
        ' 機能 : コンストラクタ
        '        各項目の定義
        '
        ' 引数 : 
        ' 
        ' 戻り : なし
        '-----------------------------------------------------------------------
        Public Sub New()
            Dim cnt1 As Integer

            Try
                cnt1 = 0

                ' Computed once and shared, so every search entry gets Style_All.
                Dim DispListStyle = CYRIBEXSystemTable.CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All
                '---------------------------------------------------------------------------------------------------'
                Do
                    Dim Buf_ItemData() As Object = Nothing

                    Select Case cnt1
                        Case 0 '入金伝票ID
                            ' Search entries use a six-element array: display name, field name,
                            ' 100, two empty strings, then the list style.
                            Buf_ItemData = New Object() {"入金伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", DispListStyle}
                        Case 1 '行番号
                            Buf_ItemData = New Object() {"行番号", "Str_GyouNo", 100, "", "", DispListStyle}
                        Case 2 '入金区分「ID」
                            ' Searches the raw Str_NyukinStyle_LinkNo; this list has no separate
                            ' entry for the style's name.
                            Buf_ItemData = New Object() {"入金区分のID", "Str_NyukinStyle_LinkNo", 100, "", "", DispListStyle}
                        Case 3 '金額
                            Buf_ItemData = New Object() {"金額", "Str_NyukinMoney", 100, "", "", DispListStyle}
                        Case 4 '期日
                            Buf_ItemData = New Object() {"期日", "Date_Day", 100, "", "", DispListStyle}
                        Case 5 'メモ
                            ' Qualified here as Mdl_Common.StrPub_Field_Name_Memo, while the
                            ' report classes refer to StrPub_Field_Name_Memo unqualified.
                            Buf_ItemData = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, 100, "", "", DispListStyle}
                        Case 6 '更新日
                            Buf_ItemData = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}

                        ' Index 7 has no case, so the loop ends with Item's upper bound at 6.
                        Case Else
                            Exit Do
                    End Select

                    ' Grows Item by one slot per pass while keeping the entries already built.
                    ReDim Preserve Item(cnt1)
                    Item(cnt1) = New CYRIBEXSystemTable.CYRIBEXSearch_ItemName(Buf_ItemData)
                    cnt1 += 1
                Loop
                '---------------------------------------------------------------------------------------------------'

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Report columns for detail rows alone, 8 entries at indexes 0 to 7. They use the ten-element
    ''' header shape without the TableNo marker and shorter display names such as メモ and 更新日.
    ''' </summary>
    Public Class CYRIBEXOut_NyuukinMeisaiInfo
        Public Items() As CYRIBEXOut_ItemName
        '-----------------------------------------------------------------------
        ' 機能 : コンストラクタ
        '        各項目の定義
        '
        ' 引数 : 
        ' 
        ' 戻り : なし
        '-----------------------------------------------------------------------
        Public Sub New()

            Dim cnt1 As Integer
            Dim HaitiCol As Integer

            ' Any exception is caught and dropped, leaving Items with the columns built before it.
            Try
                cnt1 = 0

                HaitiCol = 0

                Dim w_OutItemInfo As New CYRIBEXOut_ItemNameInfo


                Do

                    Dim ItemData() As Object = Nothing
                    ' No case in this constructor assigns p_Value, so no column gets a lookup,
                    ' unlike header indexes 13 and 14.
                    Dim p_Value As CYRIBEXOut_ItemName_ValueInfo = Nothing

                    Select Case cnt1

                        '''''''''''''''''''''''''''
                        'Grid
                        '''''''''''''''''''''''''''
                        Case 0 '入金伝票ID
                            ItemData = New Object() {"入金伝票ID", _
                                                     "Str_DAtamagaki_LinkNo", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True}
                        Case 1 '行番号
                            ItemData = New Object() {"行番号", "Str_GyouNo", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True}
                        Case 2 '入金区分№
                            ' The display name is 入金区分のID, matching the search list rather than
                            ' the header report's 入金区分№.
                            ItemData = New Object() {"入金区分のID", "Str_NyukinStyle_LinkNo", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True}

                        Case 3 '金額
                            ItemData = New Object() {"金額", "Str_NyukinMoney", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True}

                        Case 4 '期日
                            ItemData = New Object() {"期日", "Date_Day", -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 5 '明細メモ
                            ItemData = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "", "@", True}

                        Case 6 '明細更新日
                            ' Date-only update column with a True flag; the timestamp variant at
                            ' case 7 is the only column here with False.
                            ItemData = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 7 '明細更新日時
                            ItemData = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, _
                                                     "", _
                                                     CYRIBEX_OutItemRunStyle.Run_Normal, 0, _
                                                     "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}


                        Case Else
                            ' Index 8 has no case, so Items ends with an upper bound of 7.
                            Exit Do
                    End Select

                    '---------------------------------------------------------------------------------'
                    ReDim Preserve Items(cnt1)
                    Me.Items(cnt1) = New CYRIBEXOut_ItemName(ItemData)

                    ' Same display-name default as the header report: an empty DispName falls back
                    ' to OutName.
                    With Items(cnt1)
                        '項目名設定
                        If String.IsNullOrEmpty(.DispName) Then .DispName = .OutName

                        ' ColNo again equals the index, so 金額 at index 3 gets ColNo 3 and 更新日時 at
                        ' index 7 gets ColNo 7.
                        .ColNo = HaitiCol
                        If p_Value IsNot Nothing Then
                            .ValueInfo = p_Value
                        End If

                        HaitiCol += 1
                    End With
                    '---------------------------------------------------------------------------------'

                    cnt1 += 1
                Loop

                w_OutItemInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class CYRIBEXWrite_NyuukinMeisaiInfo

        '項目
        Public Items() As CYRIBEXWrite_ItemName

    End Class

#End Region

#End Region

End Class
