' Builds fixed column tables, nested in NSDSystemTable, for customer common information (得意先) and
' the delivery-destination list (お届け先): output columns, write-side text bindings and search list
' columns. Each constructor starts an index at 0 and steps it through a Select Case. Each branch
' supplies a positional Object array, which is wrapped in the item type and appended to a public
' array that grows by one slot per pass, until the first index with no branch ends the loop. The
' output tables also number their columns in order, fall back from an empty display name to the
' output name, and attach the use-kind value info taken from one NSDOut_ItemNameInfo created per
' constructor. No constructor takes arguments, so every new instance rebuilds the same table into
' its own array.
Partial Public Class NSDSystemTable
    Implements IDisposable

    ''' <summary>得意先基本情報</summary>
    Partial Public Class CYRIBEXOut_CustomerCommonInfo
        ''' <summary>
        ''' Output column definitions in index order. The array is Nothing until the first row is
        ''' added and holds 37 rows (indices 0 to 36) after a complete build.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' If any step throws, the Catch ends the build without a message, so Items keeps only the
        ''' rows finished before the failure, or stays Nothing if none were.
        ''' </summary>
        Public Sub New()
            Try


                ' Serves as both the Select Case key and the array slot, so case numbers must run
                ' without gaps from 0. A gap would send that index to Case Else and drop every
                ' case after it.
                Dim i_Index As Integer = 0
                ' Advances in step with i_Index, so each row's ColNo equals its position. For
                ' example, 消費税率 at index 19 gets ColNo 19 and 更新日時 at index 36 gets ColNo 36.
                Dim i_Col As Integer = 0
                ' Created once before the loop, so the use-kind value info is requested from a
                ' single instance, which is released after the loop.
                Dim ItemNameInfo As New NSDOut_ItemNameInfo

                ' The loop has no condition of its own. It ends only through Exit Do in Case Else,
                ' or when an exception jumps to the Catch.
                Do
                    Dim ItemName() As Object = Nothing
                    ' The explicit = Nothing resets this on every pass. A VB local declared inside
                    ' a loop without an initializer keeps its previous value, which would carry
                    ' the use-kind ValueInfo into the rows after it.
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case i_Index
                        Case 0
                            ' The array is read by position in the NSDOut_ItemName constructor:
                            ' label, then field name, then trailing settings that are identical on
                            ' most rows (-1, -1, "", Run_Normal, 0, "", "@", True). Only the label
                            ' and field name change here.
                            ItemName = New Object() {"取引先№", StrPub_Field_Name_No, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ItemName = New Object() {"略称", "Str_RName", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            ItemName = New Object() {"フリガナ", "Str_Furigana", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            ItemName = New Object() {"郵便番号", "Str_ZipCode", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            ItemName = New Object() {"住所", "Str_Address", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ItemName = New Object() {"電話番号①", "Str_Tel_1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            ItemName = New Object() {"電話番号②", "Str_Tel_2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            ItemName = New Object() {"FAX番号", "Str_Tel_3", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            ' The label is 請求書名称, but the source field is the generic Str_Name.
                            ' The output pairs them exactly as written.
                            ItemName = New Object() {"請求書名称", "Str_Name", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            ItemName = New Object() {"〆日①", "Str_SimeDay1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            ItemName = New Object() {"請求月①", "Str_SeikyuMonth1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            ItemName = New Object() {"請求日①", "Str_SeikyuDay1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            ItemName = New Object() {"〆日②", "Str_SimeDay2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            ItemName = New Object() {"請求月②", "Str_SeikyuMonth2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            ItemName = New Object() {"請求日②", "Str_SeikyuDay2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            ItemName = New Object() {"〆日③", "Str_SimeDay3", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            ItemName = New Object() {"請求月③", "Str_SeikyuMonth3", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            ItemName = New Object() {"請求日③", "Str_SeikyuDay3", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            ' Int_, Sng_ and Int64_ fields use the same trailing settings ("" and
                            ' "@") as the string fields, so these rows are not formatted
                            ' differently by type.
                            ItemName = New Object() {"消費税区分", "Int_TaxKbn", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            ItemName = New Object() {"消費税率", "Sng_TaxRitu", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            ItemName = New Object() {"消費税端数処理", "Int_TaxHasuu", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            ItemName = New Object() {"請求書金額", "Int_SeikyuMoneyKbn", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22
                            ItemName = New Object() {"請求書種類", "Int_SeikyuKind", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23
                            ItemName = New Object() {"請求書の控え", "Int_SeikyuPrintHikae", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24
                            ItemName = New Object() {"グループ№", "Int_GroupNo", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 25
                            ItemName = New Object() {"データ取込コード", "Str_DataTrikomiCode", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 26
                            ItemName = New Object() {"レイアウト名", "Int_PrintPatternNo", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 27
                            ItemName = New Object() {"基準伝票スタイル", "Int_StdCustomerStyle", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 28
                            ItemName = New Object() {"備考1", "Str_Bikou1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 29
                            ItemName = New Object() {"備考2", "Str_Bikou2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 30
                            ItemName = New Object() {"ホームページアドレス", "Str_URL", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 31
                            ItemName = New Object() {"E-Mailアドレス", "Str_EMail", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 32
                            ' Shared field-name constants appear here and in the
                            ' delivery-destination tables, so changing one of them changes every
                            ' table that uses it.
                            ItemName = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 33
                            ItemName = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only the use-kind column gets a ValueInfo from the shared
                            ' NSDOut_ItemNameInfo. Every other row keeps whatever ValueInfo its
                            ' constructor left.
                            ValueInfo = ItemNameInfo.GetItemNameValueInfo_UseInfo
                        Case 34
                            ItemName = New Object() {"連動データID", "Int64_LinkDataID", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 35
                            ' Reads the same field as index 36. The two rows differ only in their
                            ' date patterns and in the final flag, so one source value becomes two
                            ' output columns: a date and a date-time.
                            ItemName = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 36
                            ' Last defined row. Its final element is False, while every other row
                            ' in this table has True.
                            ItemName = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        Case Else
                            ' Reached at index 37, before any ReDim on that pass, so no empty
                            ' trailing slot is ever added.
                            Exit Do
                    End Select
                    ' ReDim Preserve reallocates Items one slot larger on every pass and copies
                    ' the earlier rows over. Items is therefore sized exactly to the rows built so
                    ' far.
                    ReDim Preserve Items(i_Index)
                    Items(i_Index) = New NSDOut_ItemName(ItemName)
                    ' Runs after construction, so a row whose array gave no display name shows its
                    ' output name instead.
                    If String.IsNullOrEmpty(Items(i_Index).DispName) Then Items(i_Index).DispName = Items(i_Index).OutName
                    ' ColNo is set here and not taken from the array, so reordering cases
                    ' renumbers the columns automatically.
                    Items(i_Index).ColNo = i_Col
                    ' The guard leaves rows without a specific ValueInfo untouched instead of
                    ' overwriting theirs with Nothing.
                    If ValueInfo IsNot Nothing Then Items(i_Index).ValueInfo = ValueInfo

                    ' Kept separate from i_Index, but both increase together on every pass, so
                    ' they never diverge in this loop.
                    i_Col = i_Col + 1
                    i_Index = i_Index + 1
                Loop
                ' Drops the local reference once the table is built. The ValueInfo already
                ' assigned to a row stays held by that row.
                ItemNameInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class NSDWrite_CustomerCommonInfo
        ''' <summary>
        ''' Write-side bindings, 36 rows (indices 0 to 35) after a complete build. There is one row
        ''' for the last-update field, not two as in the output table.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' Uses the same append-until-Case-Else build as the output table, without column numbers,
        ''' display names or value info. An exception likewise leaves only the rows built so far.
        ''' </summary>
        Public Sub New()
            Try
                Dim i_Index As Integer = 0

                ' The loop ends only at Case Else, so the case numbers must stay contiguous here
                ' too.
                Do
                    Dim ItemName() As Object = Nothing
                    Select Case i_Index
                        Case 0
                            ' Every row repeats the same settings (100, 0, STYLE_NotChange, False,
                            ' -1, -1). Only the second element, a member of
                            ' NSD_CustomerCommonInfo_TextIndex, differs between rows.
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_RName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Furigana, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_ZipCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Address, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Tel_1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Tel_2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Tel_3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Name, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SimeDay1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuMonth1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuDay1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SimeDay2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuMonth2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuDay2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 15
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SimeDay3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 16
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuMonth3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 17
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuDay3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 18
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_TaxKbn, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 19
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_TaxRitu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 20
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_TaxHasuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 21
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuMoneyKbn, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 22
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 23
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuPrintHikae, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 24
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_GroupNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 25
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_DataTrikomiCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 26
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_StdCustomerStyle, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 27
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_PrintPatternNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 28
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Bikou1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 29
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Bikou2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 30
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_URL, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 31
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_EMail, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 32
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 33
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 34
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_LinkDataID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 35
                            ' Last write row. Its index 35 is one less than the output table's
                            ' 更新日時, because this table has no separate date-time entry.
                            ItemName = New Object() {100, NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            ' Reached at index 36, which ends the build with exactly 36 rows.
                            Exit Do
                    End Select


                    ' Grows Items by one slot per pass and preserves the earlier rows, like the
                    ' output table.
                    ReDim Preserve Items(i_Index)
                    ' The array is handed over as built. No post-processing follows, so anything a
                    ' write row needs must be in its Object array.
                    Items(i_Index) = New NSDWrite_ItemName(ItemName)

                    i_Index = i_Index + 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>お届け先一覧取得</summary>
    Partial Public Class NSDSearch_CustomerOtodokeListInfo
        ''' <summary>
        ''' Search list columns. This table names its array Item, in the singular, while the other
        ''' tables use Items, so callers must use the right name.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        ''' <summary>
        ''' Builds 5 rows with the same index-driven loop. An exception ends the build and keeps the
        ''' rows added so far.
        ''' </summary>
        Public Sub New()
            Try
                Dim i_Index As Integer = 0
                ' Style_All is given only to the number and update-day rows.
                Dim Style_List As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                ' Style_Unknown is given to the memo, use-kind and link-parent-ID rows. The two
                ' locals let each row pick its style by name instead of repeating the enum.
                Dim Style_Tyuusyutu As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_Unknown
                Do
                    Dim ItemName() As Object = Nothing
                    Select Case i_Index
                        Case 0
                            ' Positional array: label, field name, 100, two empty strings, then
                            ' the list style chosen above.
                            ItemName = New Object() {"取引先№", StrPub_Field_Name_No, 100, "", "", Style_List}
                        Case 1
                            ItemName = New Object() {"メモ", StrPub_Field_Name_Memo, 100, "", "", Style_Tyuusyutu}
                        Case 2
                            ItemName = New Object() {"使用種類", StrPub_Field_Name_UseKind, 100, "", "", Style_Tyuusyutu}
                        Case 3
                            ' Uses the parent link field Int64_LinkDataParentID, unlike the
                            ' customer common output table, which uses Int64_LinkDataID.
                            ItemName = New Object() {"連動親データID", "Int64_LinkDataParentID", 100, "", "", Style_Tyuusyutu}
                        Case 4
                            ' Reads the same last-update field as the output tables but appears
                            ' once here, with Style_All.
                            ItemName = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", Style_List}

                        Case Else
                            ' Reached at index 5, leaving Item with 5 rows.
                            Exit Do
                    End Select


                    ' Same one-slot ReDim Preserve growth, applied to the singular-named Item
                    ' array.
                    ReDim Preserve Item(i_Index)
                    Item(i_Index) = New NSDSearch_ItemName(ItemName)

                    i_Index = i_Index + 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>お届け先一覧取得</summary>
    Partial Public Class NSDOut_CustomerOtodokeListInfoInfo
        ''' <summary>
        ''' Output columns for the delivery-destination list: 7 rows (indices 0 to 6), with the
        ''' last-update field appearing twice.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' Follows the customer common output constructor step by step, including the shared
        ''' ValueInfo source, the display-name fallback and sequential ColNo.
        ''' </summary>
        Public Sub New()
            Try
                Dim i_Index As Integer = 0
                Dim i_Col As Integer = 0
                ' One instance serves the single use-kind row and is released after the loop.
                Dim ItemNameInfo As New NSDOut_ItemNameInfo

                Do
                    Dim ItemName() As Object = Nothing
                    ' Reset every pass by its initializer, so only index 3 gets a ValueInfo.
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case i_Index
                        Case 0
                            ' The first column is labelled 得意先№ here but 取引先№ in the search table,
                            ' though both read StrPub_Field_Name_No.
                            ItemName = New Object() {"得意先№", StrPub_Field_Name_No, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ' Str_OtodokeID is the only delivery-destination field in this table
                            ' that the customer common tables do not have.
                            ItemName = New Object() {"お届け先№", "Str_OtodokeID", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            ItemName = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            ItemName = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only index 3 gets ValueInfo, from the same method that the customer
                            ' common output table calls.
                            ValueInfo = ItemNameInfo.GetItemNameValueInfo_UseInfo
                        Case 4
                            ItemName = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ' Same date pattern pair as the customer common 更新日 row, so both
                            ' tables format the update day alike.
                            ItemName = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            ' Date-time pair with the final flag False, as in the customer common
                            ' table.
                            ItemName = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}


                        Case Else
                            ' Reached at index 7, leaving 7 rows with ColNo 0 through 6.
                            Exit Do
                    End Select
                    ' Grows Items by one slot per pass and preserves the earlier rows.
                    ReDim Preserve Items(i_Index)
                    Items(i_Index) = New NSDOut_ItemName(ItemName)
                    ' Same fallback: an empty display name takes the output name.
                    If String.IsNullOrEmpty(Items(i_Index).DispName) Then Items(i_Index).DispName = Items(i_Index).OutName
                    ' ColNo follows the order of the cases. For example, お届け先№ at index 1 gets
                    ' ColNo 1.
                    Items(i_Index).ColNo = i_Col
                    ' Keeps the existing ValueInfo when no case set one.
                    If ValueInfo IsNot Nothing Then Items(i_Index).ValueInfo = ValueInfo

                    i_Col = i_Col + 1
                    i_Index = i_Index + 1
                Loop
                ' Releases the local helper after the loop. Row ValueInfo assignments are
                ' unaffected.
                ItemNameInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class NSDWrite_CustomerOtodokeListInfoInfo
        ''' <summary>
        ''' Write bindings for the delivery-destination list: 6 rows (indices 0 to 5), one per
        ''' CYRIBEX_CustomerOtodokeListInfo_TextIndex member used below.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' Same build as the customer common write table, but keyed to a different text-index enum.
        ''' </summary>
        Public Sub New()
            Try
                Dim i_Index As Integer = 0

                Do
                    Dim ItemName() As Object = Nothing
                    Select Case i_Index
                        Case 0
                            ' Same fixed settings as every write row (100, 0, STYLE_NotChange,
                            ' False, -1, -1). Only the text index varies.
                            ItemName = New Object() {100, NSDSystemTableWrite.CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            ItemName = New Object() {100, NSDSystemTableWrite.CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_OtodokeID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            ItemName = New Object() {100, NSDSystemTableWrite.CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            ItemName = New Object() {100, NSDSystemTableWrite.CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            ' Binds the parent link ID, matching the field used by the search and
                            ' output tables of this list.
                            ItemName = New Object() {100, NSDSystemTableWrite.CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            ' One last-update row here, against two in the output table, so the
                            ' write table is one row shorter.
                            ItemName = New Object() {100, NSDSystemTableWrite.CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    ' One-slot ReDim Preserve growth, ending with exactly 6 rows after Case Else
                    ' at index 6.
                    ReDim Preserve Items(i_Index)
                    Items(i_Index) = New NSDWrite_ItemName(ItemName)

                    i_Index = i_Index + 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class

End Class
