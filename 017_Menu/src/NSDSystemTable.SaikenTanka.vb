' Builds, inside NSDSystemTable, fixed tables of column definitions for billing-period receivable
' records and for unit-price records: output columns, write-side text fields and search keys. Each
' constructor runs a Do loop whose counter i selects one Select Case branch. That branch packs its
' settings into an Object array, the public array grows by one slot with ReDim Preserve, and the
' Object array goes to the item type's constructor. The first case number with no branch reaches
' Case Else and ends the loop, so each array's length equals the number of consecutive cases
' starting at 0. Optional value-conversion settings are attached after each item is built. Any
' exception is caught and dropped, leaving whatever entries were built up to that point.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports NSD_Excel

Partial Public Class NSDSystemTable
    Implements IDisposable


#Region "インナークラス"

    Partial Public Class NSDOut_SaikenInfo '売上請求書

        ''' <summary>
        ''' Fills Items with 26 output column definitions for a billing record, indices 0 to 25, in
        ''' case-number order. A gap in the case numbers would stop the loop at the gap and drop
        ''' every later column without any error.
        ''' </summary>
        Public Sub New()
            Try

                ' i both selects which case runs and gives the slot in Items that receives the new
                ' entry.
                Dim i As Integer = 0
                Dim ColNo As Integer = 0

                ' Helper used only by case 23 to fetch the shared use-kind value conversion; it is
                ' released after the loop.
                Dim itemInfo As New NSDOut_ItemNameInfo

                Do
                    ' Both buffers are re-declared with an explicit Nothing on every pass, so a
                    ' ValueInfo built for one case can never carry over to the next item.
                    Dim buf As Object() = Nothing
                    Dim buf_value As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case i
                        Case 0
                            ' Columns 0 and 1 both read the stored Str_Seikyu_LinkNo.
                            ' Value_GetLinkData, with a table and column entry, makes the output
                            ' look up the linked record in Tbl_CustomerCommonInfo. Here that
                            ' record's Str_No is emitted, while case 1 emits Str_RName from the
                            ' same link.
                            buf = New Object() {"請求先№", "Str_Seikyu_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            buf_value = New NSDOut_ItemName_ValueInfo
                            With buf_value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' ValueEntry is sized from ValueCount, so a ValueCount of 1 gives
                                ' a single slot at index 0. Change the count and the entries
                                ' together.
                                ReDim .ValueEntry(.ValueCount - 1)

                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})

                                .Int_GroupNo = 0
                            End With

                        Case 1
                            buf = New Object() {"請求先名", "Str_Seikyu_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            buf_value = New NSDOut_ItemName_ValueInfo
                            With buf_value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)

                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})

                                .Int_GroupNo = 0
                            End With

                        Case 2
                            ' Date columns fill the eighth element with "yyyy/MM/dd" and the ninth
                            ' with "yyyy/m/d". Non-date columns leave the eighth empty and put "@"
                            ' or a number pattern in the ninth.
                            buf = New Object() {"請求〆始日", "Date_Seikyu_StartDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 3
                            buf = New Object() {"請求〆切日", "Date_Seikyu_EndDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 4
                            buf = New Object() {"請求処理日", "Date_Seikyu_ProcessDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 5
                            buf = New Object() {"売上伝票枚数", "Int_UriageCount", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 6
                            buf = New Object() {"入金伝票枚数", "Int_NyukinCount", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 7
                            buf = New Object() {"前回繰越金額", "Int_KurikosiMoney", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            ' Cases 8 through 14 pass False as the last element, unlike the count,
                            ' total and tax columns around them. Case 25 does the same. How this
                            ' flag is used is decided by NSDOut_ItemName.
                            buf = New Object() {"当回入金額1", "Int_NyuukinMoney1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 9
                            buf = New Object() {"当回入金額2", "Int_NyuukinMoney2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 10
                            buf = New Object() {"当回入金額3", "Int_NyuukinMoney3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 11
                            buf = New Object() {"当回売上金額1(外税1対象)", "Int_UriagekinMoney1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 12
                            buf = New Object() {"当回売上金額2(外税2対象)", "Int_UriagekinMoney2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 13
                            buf = New Object() {"当回売上金額3(外税3対象)", "Int_UriagekinMoney3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 14
                            buf = New Object() {"当回売上金額(内税・非課税)", "Int_UriagekinMoney4", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 15
                            buf = New Object() {"当回売上消費税", "Int_UriageTax", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            buf = New Object() {"当回売上消費税1", "Int_UriageTax1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            buf = New Object() {"当回売上消費税2", "Int_UriageTax2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            buf = New Object() {"当回売上消費税3", "Int_UriageTax3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            buf = New Object() {"当回合計入金額", "Int_TotalNyuukinMoney", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            buf = New Object() {"当回合計売上金額", "Int_TotalUriagekinMoney", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            buf = New Object() {"当回請求額", "Int_SeikyuMoney", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 22
                            ' Memo, use kind and update date take their field names from shared
                            ' constants rather than literals, so these columns follow whatever
                            ' names those constants hold.
                            buf = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 23
                            buf = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The ValueInfo comes from the shared helper instead of being built
                            ' inline, so the use-kind code-to-text mapping is the same one used by
                            ' case 27 of the unit-price table.
                            buf_value = itemInfo.GetItemNameValueInfo_UseInfo

                        Case 24
                            ' Cases 24 and 25 read the same field. Case 24 outputs the date only,
                            ' and case 25 outputs date and time.
                            buf = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 25
                            buf = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}



                        ' On the 27th pass i is 26, so the loop exits before any ReDim and Items
                        ' ends with Length 26.
                        Case Else
                            Exit Do
                    End Select

                    ' ReDim Preserve grows Items to i + 1 slots and keeps the earlier entries. It
                    ' runs once per pass, so each new column reallocates the array.
                    ReDim Preserve Items(i)
                    Items(i) = New NSDOut_ItemName(buf)

                    ' A blank display name falls back to the output name, so every column has a
                    ' label.
                    If String.IsNullOrEmpty(Items(i).DispName) = True Then Items(i).DispName = Items(i).OutName
                    ' ColNo is incremented alongside i and never skipped, so ColNo always equals the
                    ' item's own index in Items.
                    Items(i).ColNo = ColNo
                    ' Only cases that built or fetched a ValueInfo overwrite the item's ValueInfo;
                    ' the others keep whatever NSDOut_ItemName set.
                    If buf_value IsNot Nothing Then Items(i).ValueInfo = buf_value

                    ColNo += 1
                    i += 1
                Loop
                ' Drops the helper reference, which nothing uses after the loop.
                itemInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Write-side counterpart of the billing output table. Each entry binds one text box index from
    ''' NSD_Saiken_TextIndex.
    ''' </summary>
    Public Class NSDWrite_SaikenInfo
        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' Builds 24 write entries, indices 0 to 23, which do not line up with NSDOut_SaikenInfo.
        ''' There is no write entry for the billing-destination name or for the update date-time, so
        ''' write index n is not output column n. For example, write 4 is Txt_UriageCount but output
        ''' 5 is Int_UriageCount.
        ''' </summary>
        Public Sub New()
            Try
                Dim i As Integer = 0

                Do
                    Dim buf As Object() = Nothing
                    Select Case i
                        Case 0
                            ' Every entry passes the same values 100, 0, STYLE_NotChange, False,
                            ' -1, -1 and differs only in the text box index. A new field needs a
                            ' new case that names its own NSD_Saiken_TextIndex member.
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_Seikyu_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_Seikyu_StartDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 2
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_Seikyu_EndDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 3
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_Seikyu_ProcessDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 4
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriageCount, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 5
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_NyukinCount, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 6
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_KurikosiMoney, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 7
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_NyuukinMoney1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 8
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_NyuukinMoney2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 9
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_NyuukinMoney3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 10
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriagekinMoney1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 11
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriagekinMoney2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 12
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriagekinMoney3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 13
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriagekinMoney4, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 14
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriageTax, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 15
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriageTax1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 16
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriageTax2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 17
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UriageTax3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 18
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_TotalNyuukinMoney, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 19
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_TotalUriagekinMoney, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 20
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_SeikyuMoney, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 21
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 22
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 23
                            buf = New Object() {100, NSDSystemTableWrite.NSD_Saiken_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' When i reaches 24 the loop exits, leaving Items with 24 entries.
                        Case Else
                            Exit Do
                    End Select
                    ' Same growth pattern as the output tables. If the NSDWrite_ItemName
                    ' constructor throws, the Catch ends construction and the slot just added
                    ' stays Nothing.
                    ReDim Preserve Items(i)
                    Items(i) = New NSDWrite_ItemName(buf)
                    i += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Search key choices for unit-price records. Each entry gives a label and a field name, or a
    ''' "+"-joined compound of field names. The twelfth element gives one number per field, in the
    ''' same order.
    ''' </summary>
    Public Class NSDSearch_Tanka
        ''' <summary>
        ''' Starts as Nothing and stays Nothing if the constructor fails before the first ReDim.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        Public Sub New()

            Try

                Dim i As Integer = 0

                ' outstyle is never reassigned, so every search item receives Style_Unknown.
                Dim outstyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_Unknown

                Dim buf As Object()

                Do
                    buf = Nothing

                    Select Case i
                        Case 0
                            ' "Str_DataKbn+Str_CustomerID+Str_GoodsID" lists three fields and
                            ' "3+20+20" gives three numbers, one per field, so adding or removing
                            ' a field means editing both strings. Cases 0 and 1 hold the same
                            ' three fields and differ only in whether customer or goods comes
                            ' second.
                            buf = New Object() {"取引先商品", "Str_DataKbn+Str_CustomerID+Str_GoodsID", 100, "", "", outstyle, Nothing, NSDSystemTable.TableNo.Tbl_Unknown, Nothing, Nothing, NSDSystemTable.NSDOutDispStyle.Style_Normal, "3+20+20"}

                        Case 1
                            buf = New Object() {"商品取引先", "Str_DataKbn+Str_GoodsID+Str_CustomerID", 100, "", "", outstyle, Nothing, NSDSystemTable.TableNo.Tbl_Unknown, Nothing, Nothing, NSDSystemTable.NSDOutDispStyle.Style_Normal, "3+20+20"}

                        Case 2
                            buf = New Object() {"取引先", "Str_DataKbn+Str_CustomerID", 100, "", "", outstyle, Nothing, NSDSystemTable.TableNo.Tbl_Unknown, Nothing, Nothing, NSDSystemTable.NSDOutDispStyle.Style_Normal, "3+20"}

                        Case 3
                            buf = New Object() {"商品", "Str_DataKbn+Str_GoodsID", 100, "", "", outstyle, Nothing, NSDSystemTable.TableNo.Tbl_Unknown, Nothing, Nothing, NSDSystemTable.NSDOutDispStyle.Style_Normal, "3+20"}

                        Case 4
                            ' Case 4 uses Str_GoodsID alone, without Str_DataKbn, so its number
                            ' list is the single "20".
                            buf = New Object() {"商品1", "Str_GoodsID", 100, "", "", outstyle, Nothing, NSDSystemTable.TableNo.Tbl_Unknown, Nothing, Nothing, NSDSystemTable.NSDOutDispStyle.Style_Normal, "20"}

                        Case 5
                            ' Cases 5 and 6 pass only six elements, ending at outstyle, so
                            ' NSDSearch_ItemName receives a shorter array for these single-field
                            ' items.
                            buf = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, 100, "", "", outstyle}

                        Case 6
                            buf = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", outstyle}

                        ' When i reaches 7 the loop exits, so Item holds seven entries.
                        Case Else
                            Exit Do
                    End Select

                    ReDim Preserve Item(i)
                    Item(i) = New NSDSystemTable.NSDSearch_ItemName(buf)
                    i += 1
                Loop

            Catch ex As Exception

            End Try

        End Sub

    End Class


    ''' <summary>
    ''' Output column table for unit-price records, built by the same loop as NSDOut_SaikenInfo.
    ''' </summary>
    Public Class NSDOut_TankaInfo


        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' Fills Items with 30 columns, indices 0 to 29; column n is Items(n) because ColNo and i
        ''' rise together. Cases 9 to 23 repeat a Str_TankaN, Str_IrisuuN, Str_TankaIrisuuN triple
        ''' for N = 1 to 5, three consecutive cases per set.
        ''' </summary>
        Public Sub New()
            Try
                Dim i As Integer = 0
                Dim ColNo As Integer = 0

                Dim itemInfo As New NSDOut_ItemNameInfo

                Do
                    Dim buf As Object() = Nothing
                    Dim buf_value As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case i
                        Case 0
                            ' The first three columns (GKBN, GPNO, GPNAME) use Run_Fix, while
                            ' every later column uses Run_Normal.
                            buf = New Object() {"グループ区分", "GKBN", -1, -1, "", NSD_OutItemRunStyle.Run_Fix, 0, "", "@", True}

                        Case 1
                            buf = New Object() {"№", "GPNO", -1, -1, "", NSD_OutItemRunStyle.Run_Fix, 0, "", "@", True}

                        Case 2
                            buf = New Object() {"名前", "GPNAME", -1, -1, "", NSD_OutItemRunStyle.Run_Fix, 0, "", "@", True}

                        Case 3
                            ' Bln_GenkaTanka is shown through a lookup: the entries pair the text
                            ' "True" with "○" and "False" with "－".
                            buf = New Object() {"原単価設定有無", "Bln_GenkaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            buf_value = New NSDOut_ItemName_ValueInfo
                            With buf_value
                                .ValueStyle = NSD_OutItemValueStyle.Value_ChangeInsideNoToDispValue
                                .ValueCount = 2
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"True", "○"})
                                .ValueEntry(1) = New NSDOut_ItemName_ValueEntry(New Object() {"False", "－"})
                            End With
                        Case 4
                            buf = New Object() {"原単価①", "Str_GenkaTanka1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            buf = New Object() {"原単価②", "Str_GenkaTanka2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            buf = New Object() {"原単価③", "Str_GenkaTanka3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            buf = New Object() {"原単価④", "Str_GenkaTanka4", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            buf = New Object() {"原単価⑤", "Str_GenkaTanka5", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 9
                            ' Prices use "#,##0.00" and the two count fields "#,##0", where most
                            ' other columns pass "@". Under these patterns a price of 1234.5 reads
                            ' 1,234.50 and a count of 1200 reads 1,200.
                            buf = New Object() {"単価1", "Str_Tanka1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0.00", True}
                        Case 10
                            buf = New Object() {"入数1", "Str_Irisuu1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0", True}
                        Case 11
                            buf = New Object() {"単価入数1", "Str_TankaIrisuu1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0", True}
                        Case 12
                            buf = New Object() {"単価2", "Str_Tanka2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0.00", True}
                        Case 13
                            buf = New Object() {"入数2", "Str_Irisuu2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0", True}
                        Case 14
                            buf = New Object() {"単価入数2", "Str_TankaIrisuu2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0", True}
                        Case 15
                            buf = New Object() {"単価3", "Str_Tanka3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0.00", True}
                        Case 16
                            buf = New Object() {"入数3", "Str_Irisuu3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0", True}
                        Case 17
                            buf = New Object() {"単価入数3", "Str_TankaIrisuu3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0", True}
                        Case 18
                            buf = New Object() {"単価4", "Str_Tanka4", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0.00", True}
                        Case 19
                            buf = New Object() {"入数4", "Str_Irisuu4", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0", True}
                        Case 20
                            buf = New Object() {"単価入数4", "Str_TankaIrisuu4", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0", True}
                        Case 21
                            buf = New Object() {"単価5", "Str_Tanka5", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0.00", True}
                        Case 22
                            buf = New Object() {"入数5", "Str_Irisuu5", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0", True}
                        Case 23
                            buf = New Object() {"単価入数5", "Str_TankaIrisuu5", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "#,##0", True}

                        Case 24
                            ' Str_TaxKind maps a stored "0" to 税込 and "1" to 税抜. No entry exists
                            ' for any other stored value.
                            buf = New Object() {"税金区分", "Str_TaxKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            buf_value = New NSDOut_ItemName_ValueInfo
                            With buf_value
                                .ValueStyle = NSD_OutItemValueStyle.Value_ChangeInsideNoToDispValue
                                .ValueCount = 2
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"0", "税込"})
                                .ValueEntry(1) = New NSDOut_ItemName_ValueEntry(New Object() {"1", "税抜"})
                            End With

                        Case 25
                            ' From this column on, cases 25 to 29 pass False as the last element,
                            ' while cases 0 to 24 all pass True.
                            buf = New Object() {"掛け率", "Str_Rate", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 26

                            buf = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}

                        Case 27
                            buf = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}

                            ' Same shared use-kind mapping as case 23 of the billing table.
                            buf_value = itemInfo.GetItemNameValueInfo_UseInfo

                        Case 28
                            buf = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", False}

                        Case 29
                            ' Case 29 is the last; at i = 30 the loop exits with Items.Length 30.
                            buf = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}


                        Case Else
                            Exit Do
                    End Select

                    ' Same grow, construct and label sequence as the billing table. The DispName
                    ' fallback and ValueInfo attachment happen only after the item exists.
                    ReDim Preserve Items(i)
                    Items(i) = New NSDOut_ItemName(buf)

                    If String.IsNullOrEmpty(Items(i).DispName) = True Then Items(i).DispName = Items(i).OutName
                    Items(i).ColNo = ColNo
                    If buf_value IsNot Nothing Then Items(i).ValueInfo = buf_value

                    ColNo += 1
                    i += 1
                Loop
                ' Drops the helper reference once all columns are built.
                itemInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class

    Partial Public Class NSDWrite_TankaInfo
        ''' <summary>
        ''' Declared without an initializer, so it is Nothing until something assigns it.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
    End Class

#End Region


End Class
