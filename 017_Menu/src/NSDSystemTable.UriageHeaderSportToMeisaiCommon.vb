' Builds ordered arrays of field descriptors for sales-slip header and detail tables: display
' name, stored field name and formatting options for each column. Each nested class's constructor
' runs a counting loop. Its Select Case supplies one descriptor per index and exits at the first
' index with no case, and each pass grows the array with ReDim Preserve. For output descriptors,
' each pass also sets a column number equal to the index and can attach a linked-value lookup. The
' two header classes and the detail output class share this loop and end with two columns on the
' last-update field. The search class uses a shorter descriptor with no column number, and the
' write class only declares its Items array here.
Imports SyneLin.DataCtrl.UtilClass
Imports SyneLin.DBCtrl.UtilClass
Imports SyneLin.ShopSearchCalss
Imports DBAccess

Partial Public Class NSDSystemTable
    Implements IDisposable

    '**************************************************************************************************
    '* クラス        : NSDOut_Uriage_Header_Sport_InfoInfo
    '* 機能          : NSDOut_Uriage_Header_Sport_Infoテーブルのフィールド情報を保存するクラス
    '* 機能詳細      : NSDOut_Uriage_Header_Sport_Infoテーブルのフィールド情報を保存する
    '**************************************************************************************************
    Partial Public Class NSDOut_Uriage_Header_Sport_InfoInfo


        ''' <summary>
        ''' Fills the class's Items array with 33 output descriptors, indices 0 to 32, for the sport
        ''' header table. The array is complete as soon as New returns.
        ''' </summary>
        Public Sub New()

            ' The Catch block is empty, so if any descriptor constructor throws, New still returns
            ' normally and Items holds only the entries appended before the failing one.
            Try
                ' Array_No is both the Select Case selector and the Items index. ColNo is the
                ' output column, and both are advanced together on every pass, so they always hold
                ' the same value.
                Dim Array_No As Integer = 0
                Dim ColNo As Integer = 0

                ' The loop ends only through Exit Do in Case Else. Cases must stay numbered 0, 1,
                ' 2 and so on with no gap, because a missing number hits Case Else and silently
                ' drops every case after it.
                Do
                    ' Item and ValueInfo are declared inside the loop and reset to Nothing on each
                    ' pass, so a lookup built for one case can never carry into the next column.
                    Dim Item() As Object = Nothing
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case Array_No
                        Case 0
                            ' Each descriptor row holds a display name, a field name, two -1
                            ' values, an empty string, a run style, 0, a display pattern, a second
                            ' format string and a final flag. Text columns use "" and "@" in the
                            ' two format slots.
                            Item = New Object() {"自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Item = New Object() {"得意先№", "Str_CustomerLinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' A ValueInfo makes this column take its value as linked data instead
                            ' of a plain field. Its single entry names table
                            ' Tbl_CustomerCommonInfo and field Str_No.
                            ValueInfo = New NSDOut_ItemName_ValueInfo

                            With ValueInfo
                                Dim Value_No As Integer = 0

                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                ' ValueCount sizes the ReDim below: 1 gives ValueEntry an upper
                                ' bound of 0, so Value_No 0 is the only slot. Raising the count
                                ' means every added slot must also be filled.
                                .ValueCount = 1

                                ReDim .ValueEntry(.ValueCount - 1)

                                ' The entry's object array has two empty strings, then the table
                                ' number, then the field name to read from that table.
                                .ValueEntry(Value_No) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})

                                ' Both customer lookups, in cases 1 and 2, use group number 0.
                                .Int_GroupNo = 0

                            End With

                        Case 2
                            ' Same lookup shape as case 1, but reads Str_RName from the same
                            ' customer table, so the number and name columns both resolve from one
                            ' table.
                            Item = New Object() {"得意先名", "Str_CustomerName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ValueInfo = New NSDOut_ItemName_ValueInfo

                            With ValueInfo
                                Dim Value_No As Integer = 0

                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1

                                ReDim .ValueEntry(.ValueCount - 1)

                                .ValueEntry(Value_No) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})

                                .Int_GroupNo = 0

                            End With

                        Case 3
                            Item = New Object() {"伝票種類", "Str_DenpyouSubKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Item = New Object() {"伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ' Date columns put "yyyy/MM/dd" and "yyyy/m/d" in the two format slots
                            ' where text columns have "" and "@". Case 6 uses the same pair.
                            Item = New Object() {"年月日", "Date_Day01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            Item = New Object() {"請求日", "Date_SeikyuDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 7
                            Item = New Object() {"お得意先", "Str_TokuisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            Item = New Object() {"a欄のタイトル", "Str_Title_Field_A", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            Item = New Object() {"a欄の内容", "Str_Contens_Field_A", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            Item = New Object() {"取引先コード", "Str_TorihikisakiCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            Item = New Object() {"取引先", "Str_TorihikisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            Item = New Object() {"送り先・備考", "Str_OkuriBikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            Item = New Object() {"運送方法", "Str_UnsouHouhou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            Item = New Object() {"d欄", "Str_Field_d", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            Item = New Object() {"諸掛", "Str_Syogakari", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            ' Quantity, freight and money columns (cases 16 to 27) are set up with
                            ' "@" like plain text, not with a numeric format.
                            Item = New Object() {"個数", "Str_TotalSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            Item = New Object() {"運賃", "Str_Untin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            Item = New Object() {"運賃区分", "Str_UntinKbn", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            Item = New Object() {"品代合計", "Str_TotalKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            Item = New Object() {"消費税等", "Str_TotalTax", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            Item = New Object() {"総合計", "Str_Total", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22
                            ' Cases 22 to 27 form two sets of three tax amounts numbered 1 to 3,
                            ' one set based on cost and one on selling price. Their column numbers
                            ' follow this order.
                            Item = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23
                            Item = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24
                            Item = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 25
                            Item = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 26
                            Item = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 27
                            Item = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 28
                            Item = New Object() {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 29
                            ' Integer-typed fields such as Int_DenpyouWriteStyle and
                            ' Int64_MeisaiID also use the text format pair.
                            Item = New Object() {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 30
                            Item = New Object() {"明細ID", "Int64_MeisaiID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 31
                            ' Cases 31 and 32 both name StrPub_Field_Name_DataInputLastDay, so the
                            ' same stored value appears in two columns: date only here, then date
                            ' and time.
                            Item = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 32
                            ' This date-and-time column uses "yyyy/MM/dd HH:mm:ss" and is the only
                            ' entry in the class whose last element is False.
                            Item = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' Reached when Array_No is 33, so the loop leaves Items with 33
                            ' descriptors.
                            Exit Do
                    End Select

                    ' ReDim Preserve grows Items by one slot each pass and keeps the earlier
                    ' descriptors. Its upper bound equals Array_No, so Items(Array_No) is always
                    ' the new last slot.
                    ReDim Preserve Items(Array_No)
                    Items(Array_No) = New NSDOut_ItemName(Item)
                    ' If the descriptor has an empty display name, it falls back to OutName. Every
                    ' entry then has a non-empty DispName whenever its OutName is non-empty.
                    If (Items(Array_No).DispName = "") Then
                        Items(Array_No).DispName = Items(Array_No).OutName
                    End If
                    ' ColNo equals Array_No here. For example, case 5 (年月日) becomes column 5, and
                    ' inserting a case shifts the column of every later entry.
                    Items(Array_No).ColNo = ColNo

                    ' Only cases 1 and 2 build a ValueInfo. Every other entry keeps the ValueInfo
                    ' its NSDOut_ItemName constructor produced.
                    If ValueInfo IsNot Nothing Then
                        Items(Array_No).ValueInfo = ValueInfo
                    End If

                    ' Both counters advance once per appended descriptor, which is what keeps the
                    ' column number equal to the array index.
                    ColNo += 1

                    Array_No += 1

                Loop

            Catch ex As Exception

            End Try

        End Sub


    End Class

    '**************************************************************************************************
    '* クラス        : NSDOut_Uriage_Header_Turnaround_InfoInfo
    '* 機能          : NSDOut_Uriage_Header_Turnaround_Infoテーブルのフィールド情報を保存するクラス
    '* 機能詳細      : NSDOut_Uriage_Header_Turnaround_Infoテーブルのフィールド情報を保存する
    '**************************************************************************************************
    Public Class NSDOut_Uriage_Header_Turnaround_InfoInfo

        ''' <summary>
        ''' Holds the turnaround header's output descriptors, filled by New with 49 entries, indices
        ''' 0 to 48.
        ''' </summary>
        Public Items() As NSDOut_ItemName


        ''' <summary>
        ''' Uses the same loop, fallback and column numbering as the sport header. The column set
        ''' differs: order, delivery and actual-delivery dates, shop and classification codes,
        ''' correction flags and lettered fields.
        ''' </summary>
        Public Sub New()

            Try
                Dim Array_No As Integer = 0
                Dim ColNo As Integer = 0

                ' As in the sport header, only Case Else ends the loop, so case numbers must stay
                ' consecutive from 0.
                Do
                    Dim Item() As Object = Nothing
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case Array_No
                        Case 0
                            Item = New Object() {"自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Item = New Object() {"得意先№", "Str_CustomerLinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Same customer lookup as the sport header: one linked entry to
                            ' Tbl_CustomerCommonInfo field Str_No in group 0.
                            ValueInfo = New NSDOut_ItemName_ValueInfo

                            With ValueInfo
                                Dim Value_No As Integer = 0

                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1

                                ReDim .ValueEntry(.ValueCount - 1)

                                .ValueEntry(Value_No) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})

                                .Int_GroupNo = 0

                            End With

                        Case 2
                            Item = New Object() {"得意先名", "Str_CustomerName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The name column reads Str_RName from the same customer table through
                            ' a one-entry lookup.
                            ValueInfo = New NSDOut_ItemName_ValueInfo

                            With ValueInfo
                                Dim Value_No As Integer = 0

                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1

                                ReDim .ValueEntry(.ValueCount - 1)

                                .ValueEntry(Value_No) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})

                                .Int_GroupNo = 0

                            End With

                        Case 3
                            Item = New Object() {"伝票種類", "Str_DenpyouSubKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Item = New Object() {"伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ' This table has two leading dates, Date_Day01 and Date_Day02, both
                            ' with the date format pair.
                            Item = New Object() {"発注日", "Date_Day01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            Item = New Object() {"納品日", "Date_Day02", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 7
                            Item = New Object() {"請求日", "Date_SeikyuDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 8
                            Item = New Object() {"社名", "Str_SyaName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            Item = New Object() {"店コード", "Str_ShopCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            Item = New Object() {"店名", "Str_ShopName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            Item = New Object() {"分類コード", "Str_BunruiCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            Item = New Object() {"伝票区分", "Str_DenpyoKbn", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            Item = New Object() {"取引先コード", "Str_TorihikisakiCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            Item = New Object() {"取引先名", "Str_TorihikisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            ' Date_JituNouhinDay is the third date column in the middle of the
                            ' table and uses the same format pair.
                            Item = New Object() {"実納品日", "Date_JituNouhinDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 16
                            ' Correction with and without are two separate text columns, 16 and
                            ' 17, not one coded value.
                            Item = New Object() {"訂正区分(有)", "Str_TeiseiAri", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            Item = New Object() {"訂正区分(無)", "Str_TeiseiNothing", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            Item = New Object() {"便", "Str_Bin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            ' Totals and corrected totals (cases 19 to 25) are all declared with
                            ' the text format "@".
                            Item = New Object() {"数量合計", "Str_TotalSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            Item = New Object() {"ケース数量合計", "Str_TotalCaseSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            Item = New Object() {"原価金額合計", "Str_TotalGenka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22
                            Item = New Object() {"売価金額合計", "Str_TotalSellPrice", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23
                            Item = New Object() {"訂正後数量合計欄", "Str_TotalTeiseiSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24
                            Item = New Object() {"訂正後原価金額合計", "Str_TotalTeiseiGenka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 25
                            Item = New Object() {"訂正後売価金額合計", "Str_TotalTeiseiSellPrice", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 26
                            ' Lettered columns follow case order, not the alphabet. K欄 is case 33,
                            ' ahead of H欄 at 34, so columns 26 to 37 read A to G, then K, H, I, J,
                            ' L.
                            Item = New Object() {"A欄", "Str_Field_A", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 27
                            Item = New Object() {"B欄", "Str_Field_B", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 28
                            Item = New Object() {"C欄", "Str_Field_C", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 29
                            Item = New Object() {"D欄", "Str_Field_D", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 30
                            Item = New Object() {"E欄", "Str_Field_E", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 31
                            Item = New Object() {"F欄", "Str_Field_F", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 32
                            Item = New Object() {"G欄", "Str_Field_G", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 33
                            Item = New Object() {"K欄", "Str_Field_K", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 34
                            Item = New Object() {"H欄", "Str_Field_H", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 35
                            Item = New Object() {"I欄", "Str_Field_I", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 36
                            Item = New Object() {"J欄", "Str_Field_J", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 37
                            Item = New Object() {"L欄", "Str_Field_L", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 38
                            ' Cases 38 to 43 hold the same six tax-amount fields as the sport
                            ' header, here at higher column numbers.
                            Item = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 39
                            Item = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 40
                            Item = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 41
                            Item = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 42
                            Item = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 43
                            Item = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 44
                            Item = New Object() {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 45
                            Item = New Object() {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 46
                            Item = New Object() {"明細ID", "Int64_MeisaiID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 47
                            ' As in the sport header, the last-update field appears twice: date
                            ' only at 47, and date and time at 48 with a False last element.
                            Item = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 48
                            Item = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' Reached when Array_No is 49, leaving 49 descriptors in Items.
                            Exit Do
                    End Select

                    ' Grows Items by one slot per pass while keeping the entries already built.
                    ReDim Preserve Items(Array_No)
                    Items(Array_No) = New NSDOut_ItemName(Item)
                    ' An empty display name falls back to OutName, as in the other output classes.
                    If (Items(Array_No).DispName = "") Then
                        Items(Array_No).DispName = Items(Array_No).OutName
                    End If
                    ' The column number equals the index, so K欄 lands in column 33 and L欄 in 37.
                    Items(Array_No).ColNo = ColNo

                    ' Only the two customer columns, cases 1 and 2, get a ValueInfo assigned here.
                    If ValueInfo IsNot Nothing Then
                        Items(Array_No).ValueInfo = ValueInfo
                    End If

                    ColNo += 1

                    Array_No += 1

                Loop

            Catch ex As Exception

            End Try

        End Sub


    End Class

    '**************************************************************************************************
    '* クラス        : NSDSearch_Uriage_Meisai_Common_Info
    '* 機能          : NSDSearch_Uriage_Meisai_Common_Infoテーブルのフィールド情報を保存するクラス
    '* 機能詳細      : NSDSearch_Uriage_Meisai_Common_Infoテーブルのフィールド情報を保存する
    '**************************************************************************************************
    Public Class NSDSearch_Uriage_Meisai_Common_Info

        ''' <summary>
        ''' Search descriptors for the sales detail table. The field stays Nothing until the
        ''' constructor appends its five entries.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing


        ''' <summary>
        ''' Builds five search descriptors. Unlike the output classes, there is no column number, no
        ''' display-name fallback and no lookup.
        ''' </summary>
        Public Sub New()

            Try
                Dim Array_No As Integer = 0
                ' ListStyle is set once to Style_All and passed to every entry, so all five share
                ' that style. A per-entry style would need its own assignment inside a case.
                Dim ListStyle As NSDSearch_ItemName.NSDDispListStyle

                ListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All

                Do
                    ' This local Item array has the same name as the field Item, so inside the
                    ' loop a bare Item refers to the local object array.
                    Dim Item() As Object = Nothing

                    Select Case Array_No
                        Case 0
                            ' Each search row holds a display name, a field name, 100, two empty
                            ' strings and the shared list style.
                            Item = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", ListStyle}

                        Case 1
                            Item = New Object() {"行番号", "Str_GyouNo", 100, "", "", ListStyle}

                        Case 2
                            Item = New Object() {"商品№のID", "Str_Goods_LinkNo", 100, "", "", ListStyle}

                        Case 3
                            ' Memo and last-update use the shared name constants instead of
                            ' literal field names, as the output classes do for last-update.
                            Item = New Object() {"メモ", StrPub_Field_Name_Memo, 100, "", "", ListStyle}

                        Case 4
                            Item = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", ListStyle}

                        Case Else
                            ' Reached when Array_No is 5, ending with indices 0 to 4 filled.
                            Exit Do
                    End Select

                    ' Me. is needed to reach the field. Without it, ReDim Preserve would resize
                    ' the local object array and the field would stay Nothing.
                    ReDim Preserve Me.Item(Array_No)
                    ' The unqualified Item passed here is the local object array for the current
                    ' case.
                    Me.Item(Array_No) = New NSDSearch_ItemName(Item)

                    Array_No += 1


                Loop

            Catch ex As Exception

            End Try

        End Sub

    End Class

    '**************************************************************************************************
    '* クラス        : NSDOut_Uriage_Meisai_Common_InfoInfo
    '* 機能          : NSDOut_Uriage_Meisai_Common_Infoテーブルのフィールド情報を保存するクラス
    '* 機能詳細      : NSDOut_Uriage_Meisai_Common_Infoテーブルのフィールド情報を保存する
    '**************************************************************************************************
    Public Class NSDOut_Uriage_Meisai_Common_InfoInfo

        ''' <summary>
        ''' Output descriptors for the sales detail table, filled by New with six entries, indices 0
        ''' to 5.
        ''' </summary>
        Public Items() As NSDOut_ItemName


        ''' <summary>
        ''' Uses the same loop as the header output classes. Cases 0 to 4 repeat the search class's
        ''' fields in the same order, and case 5 adds the date-and-time last-update column.
        ''' </summary>
        Public Sub New()

            Try
                Dim Array_No As Integer = 0
                Dim ColNo As Integer = 0

                Do
                    Dim Item() As Object = Nothing
                    ' No case in this class assigns ValueInfo, so every column here is a plain
                    ' field with no linked lookup.
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case Array_No
                        Case 0
                            ' The slip ID column comes first, followed by line number and goods
                            ' link, matching the search class's order.
                            Item = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Item = New Object() {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            Item = New Object() {"商品№のID", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            Item = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            ' Cases 4 and 5 both use StrPub_Field_Name_DataInputLastDay, first
                            ' date only, then date and time.
                            Item = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 5
                            ' As in the header classes, the date-and-time column is the one entry
                            ' with False as its last element.
                            Item = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        Case Else
                            ' Reached when Array_No is 6, leaving six descriptors.
                            Exit Do
                    End Select

                    ' Grows Items by one slot per pass, keeping the existing entries.
                    ReDim Preserve Items(Array_No)
                    Items(Array_No) = New NSDOut_ItemName(Item)
                    If (Items(Array_No).DispName = "") Then
                        Items(Array_No).DispName = Items(Array_No).OutName
                    End If
                    ' The column number equals the index, running 0 to 5 in case order.
                    Items(Array_No).ColNo = ColNo

                    ' Always Nothing in this class, so the assignment never happens and each entry
                    ' keeps the ValueInfo from its own constructor.
                    If ValueInfo IsNot Nothing Then
                        Items(Array_No).ValueInfo = ValueInfo
                    End If

                    ColNo += 1

                    Array_No += 1

                Loop

            Catch ex As Exception

            End Try

        End Sub


    End Class

    '**************************************************************************************************
    '* クラス        : NSDWrite_Uriage_Meisai_Common_InfoInfo
    '* 機能          : NSDWrite_Uriage_Meisai_Common_Infoテーブルのフィールド情報を保存するクラス
    '* 機能詳細      : NSDWrite_Uriage_Meisai_Common_Infoテーブルのフィールド情報を保存する
    '**************************************************************************************************
    Partial Public Class NSDWrite_Uriage_Meisai_Common_InfoInfo

        ''' <summary>
        ''' Write descriptors for the sales detail table. Nothing in this part of the class assigns
        ''' the array, so it stays Nothing until other code fills it.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

    End Class

End Class
