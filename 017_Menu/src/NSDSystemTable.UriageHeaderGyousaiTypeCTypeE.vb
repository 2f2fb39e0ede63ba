' Builds, inside NSDSystemTable, ordered column definitions for several sales-slip header exports,
' one nested class per layout. Each constructor walks a counter from 0 through a Select Case. Each
' matched case supplies a ten-value parameter array, which is wrapped in an NSDOut_ItemName and
' appended to Items. The first index with no case ends the list. Column numbers follow the case
' index, and the customer-number and customer-name columns carry a link-data value setting that
' points at Tbl_CustomerCommonInfo. The classes share no state: each instance builds its own Items
' array, and any exception during construction is caught and discarded.
Partial Public Class NSDSystemTable
    Implements System.IDisposable

#Region "疑似継承エミュレーション（VB.NET Ver.6.0 と同じ記述）"

    '------------------------------------------------------------------------------------
    '   出力項目の見出し一覧(業務CSV_売上1(Ver2))
    '------------------------------------------------------------------------------------
    Partial Class NSDOut_Uriage_Header_Gyousai_InfoInfo
        'コンストラクタ
        Public Sub New()
            ' Any exception raised while building an entry lands in the empty Catch below, so
            ' construction still completes and Items keeps the entries already built. If
            ' NSDOut_ItemName's constructor is the one that throws, the array has already been
            ' grown, so its last slot stays Nothing.
            Try
                ' Cnt does two jobs: it selects the Select Case branch and it is the index into
                ' Items.
                Dim Cnt As Integer = 0
                ' ColNo starts at 0 and is incremented together with Cnt once per appended entry,
                ' so in this loop it always equals Cnt (for example, the tenth entry gets ColNo
                ' 9).
                Dim ColNo As Integer = 0
                ' The loop has no condition; it ends only through the GoTo in Case Else or through
                ' an exception.
                Do
                    ' Every matched case assigns NSDOutParam, so the array from one pass never
                    ' reaches the next.
                    Dim NSDOutParam() As Object = Nothing
                    ' VB locals declared inside a loop body keep their value across iterations
                    ' unless initialized, so the explicit = Nothing matters. Without it, the
                    ' ValueInfo built for case 2 would also be attached to case 3 and every later
                    ' column.
                    Dim Value As NSDOut_ItemName_ValueInfo = Nothing

                    'Infoパラメータチェック
                    Select Case Cnt
                        ' Case order is column order. Because Cnt advances by one and an unmatched
                        ' index ends the list, a gap in the numbering silently drops every later
                        ' column, and inserting a column means renumbering all the cases after it.
                        Case 0
                            ' Each array holds ten values in a fixed order for NSDOut_ItemName's
                            ' constructor: a Japanese heading, a field name, -1, -1, an empty
                            ' string, the run style, 0, two format strings and a Boolean. Text
                            ' columns like this one pass "" and "@" as the two format strings.
                            NSDOutParam = {"自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            NSDOutParam = {"得意先№", "Str_CustomerLinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only the customer-number and customer-name columns get a ValueInfo.
                            ' Here it is a one-entry Value_GetLinkData setting whose entry names
                            ' table Tbl_CustomerCommonInfo and field Str_No.
                            Value = New NSDOut_ItemName_ValueInfo
                            With Value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' With ValueCount = 1 the upper bound is 1 - 1 = 0, giving a
                                ' one-slot array whose only index 0 is filled on the next line.
                                ' Changing ValueCount without adding entries would leave Nothing
                                ' slots.
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' The entry is built from a four-value array: two empty strings,
                                ' the table number and the field name within that table.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                ' Both link-data columns use group number 0.
                                .Int_GroupNo = 0
                            End With
                        Case 2
                            ' Inside NSDSystemTable, the qualified and unqualified spellings of
                            ' NSD_OutItemRunStyle name the same enum, so the mix across cases has
                            ' no effect on the result.
                            NSDOutParam = {"得意先名", "Str_CustomerName", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Value = New NSDOut_ItemName_ValueInfo
                            With Value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' Same link-data shape as case 1, but the entry reads field
                                ' Str_RName from Tbl_CustomerCommonInfo.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                .Int_GroupNo = 0
                            End With
                        Case 3
                            NSDOutParam = {"伝票種類", "Str_DenpyouSubKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            NSDOutParam = {"伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ' Date columns differ from text columns only in their format pair: a
                            ' zero-padded "yyyy/MM/dd" pattern first and an unpadded "yyyy/m/d"
                            ' pattern in place of "@".
                            NSDOutParam = {"発注日", "Date_Day01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            NSDOutParam = {"年月日", "Date_Day02", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 7
                            NSDOutParam = {"請求日", "Date_SeikyuDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 8
                            NSDOutParam = {"得意先", "Str_TokuisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            NSDOutParam = {"お届先コード", "Str_OtodokesakiCode", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            NSDOutParam = {"お届先名", "Str_OtodokesakiName", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            NSDOutParam = {"お届先住所", "Str_OtodokesakiAddress", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            NSDOutParam = {"取引先", "Str_TorihikisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            NSDOutParam = {"取引区分", "Str_TorihikisakiKbun", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            NSDOutParam = {"発注番号", "Str_OderNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            NSDOutParam = {"分類コード", "Str_BunruiCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            NSDOutParam = {"伝票区分", "Str_DenpyouKbn", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 17
                            NSDOutParam = {"取引先コード", "Str_TorihikisakiCode", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            NSDOutParam = {"実納品日", "Date_JitunouhinDay", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 19
                            NSDOutParam = {"明細備考名", "Str_MeisaiBikou", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            NSDOutParam = {"摘要", "Str_Tekiyo", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            NSDOutParam = {"合計ケース数", "Str_TotalCaseSuu", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22
                            NSDOutParam = {"合計数量", "Str_TotalSuu", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23
                            NSDOutParam = {"合計納品数量", "Str_TotalNouhinSuu", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24
                            NSDOutParam = {"合計金額", "Str_TotalKin", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 25
                            NSDOutParam = {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 26
                            NSDOutParam = {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 27
                            NSDOutParam = {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 28
                            NSDOutParam = {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 29
                            NSDOutParam = {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 30
                            NSDOutParam = {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 31
                            NSDOutParam = {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 32
                            ' Although the field names carry Int and Int64 prefixes, these two
                            ' columns use the same "" and "@" format pair as the text columns.
                            NSDOutParam = {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 33
                            NSDOutParam = {"明細ID", "Int64_MeisaiID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 34
                            ' This column and the next read the same field,
                            ' StrPub_Field_Name_DataInputLastDay, so one stored value yields two
                            ' output columns: a date-only one and a date-and-time one.
                            NSDOutParam = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 35
                            ' The time pattern uses 24-hour HH in the first format and unpadded h
                            ' in the second. This is the only entry whose last value is False;
                            ' every other column passes True.
                            NSDOutParam = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' The first unmatched index is 36, so the list ends with 36 entries at
                            ' indices 0 to 35.
                            GoTo Exit_Loop
                    End Select
                    'カラム定義追加
                    ReDim Preserve Items(Cnt)
                    ' The ReDim Preserve above grows Items by one slot per pass and keeps the
                    ' earlier entries. For example, at Cnt = 5 the upper bound becomes 5, giving
                    ' six slots, and slot 5 is filled here.
                    Items(Cnt) = New NSDOut_ItemName(NSDOutParam)
                    ' When the constructor leaves DispName empty, it falls back to OutName, so
                    ' every entry ends up with a non-empty display name whenever OutName has one.
                    If String.IsNullOrEmpty(Items(Cnt).DispName) Then Items(Cnt).DispName = Items(Cnt).OutName
                    ' The column number is assigned after construction, so it overrides anything
                    ' the constructor may have set for ColNo.
                    Items(Cnt).ColNo = ColNo

                    '値設定項目があった場合
                    If Value IsNot Nothing Then
                        ' Only cases 1 and 2 reach this branch; every other entry keeps whatever
                        ' ValueInfo NSDOut_ItemName's constructor gave it.
                        Items(Cnt).ValueInfo = Value
                    End If

                    ' The counters advance only after a successful append. The GoTo in Case Else
                    ' skips them, so neither counter runs past the last real column.
                    ColNo += 1
                    Cnt += 1
                Loop

' The label sits inside the Try, so jumping here simply ends the Try block normally and the
' constructor returns.
Exit_Loop:
            Catch ex As Exception
            End Try
        End Sub
    End Class

    '------------------------------------------------------------------------------------
    '   出力項目の見出し一覧(請求連動型データ)
    '------------------------------------------------------------------------------------
    Class NSDOut_Uriage_Header_TypeC_InfoInfo
        ''' <summary>
        ''' Holds this layout's column definitions once the constructor has run: 26 entries at
        ''' indices 0 to 25, each with ColNo equal to its index.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        'コンストラクタ
        Public Sub New()
            ' Same loop, exception handling and counter rules as the class above. Only the case
            ' list differs.
            Try
                Dim Cnt As Integer = 0
                Dim ColNo As Integer = 0
                Do
                    Dim NSDOutParam() As Object = Nothing
                    Dim Value As NSDOut_ItemName_ValueInfo = Nothing

                    'Infoパラメータチェック
                    Select Case Cnt
                        Case 0
                            ' The first five columns (cases 0 to 4) are identical in all three
                            ' layouts.
                            NSDOutParam = {"自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            NSDOutParam = {"得意先№", "Str_CustomerLinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Value = New NSDOut_ItemName_ValueInfo
                            With Value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                .Int_GroupNo = 0
                            End With
                        Case 2
                            NSDOutParam = {"得意先名", "Str_CustomerName", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Value = New NSDOut_ItemName_ValueInfo
                            With Value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                .Int_GroupNo = 0
                            End With
                        Case 3
                            NSDOutParam = {"伝票種類", "Str_DenpyouSubKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            NSDOutParam = {"伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ' The same Date_Day01 field is headed 年月日 here, 発注日 in the first
                            ' layout and 出荷日 in the last. Changing the heading does not change the
                            ' source field.
                            NSDOutParam = {"年月日", "Date_Day01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            NSDOutParam = {"請求日", "Date_SeikyuDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 7
                            NSDOutParam = {"お得意先", "Str_TokuisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            NSDOutParam = {"取引先", "Str_TorihikisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            NSDOutParam = {"分類コードA", "Str_BunruiCodeA", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            NSDOutParam = {"分類コードB", "Str_BunruiCodeB", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            NSDOutParam = {"摘要", "Str_Tekiyo", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            NSDOutParam = {"合計数量", "Str_TotalSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            ' The 合計金額 heading here reads Str_TotalGenka, whereas the other two
                            ' layouts fill 合計金額 from Str_TotalKin.
                            NSDOutParam = {"合計金額", "Str_TotalGenka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            ' This is the only layout with a separate selling-price total column,
                            ' sourced from Str_TotalBaika.
                            NSDOutParam = {"合計売価金額", "Str_TotalBaika", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            ' From here to the end, the eleven columns (six tax amounts, print
                            ' flag, write style, detail ID and the two update-time columns) match
                            ' the tail of the other two layouts field for field.
                            NSDOutParam = {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            NSDOutParam = {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            NSDOutParam = {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            NSDOutParam = {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            NSDOutParam = {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            NSDOutParam = {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            NSDOutParam = {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 22
                            NSDOutParam = {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23
                            NSDOutParam = {"明細ID", "Int64_MeisaiID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24
                            NSDOutParam = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 25
                            NSDOutParam = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' The first unmatched index is 26, leaving 26 entries.
                            GoTo Exit_Loop
                    End Select
                    'カラム定義追加
                    ReDim Preserve Items(Cnt)
                    Items(Cnt) = New NSDOut_ItemName(NSDOutParam)
                    If String.IsNullOrEmpty(Items(Cnt).DispName) Then Items(Cnt).DispName = Items(Cnt).OutName
                    Items(Cnt).ColNo = ColNo

                    '値設定項目があった場合
                    If Value IsNot Nothing Then
                        Items(Cnt).ValueInfo = Value
                    End If

                    ColNo += 1
                    Cnt += 1
                Loop

Exit_Loop:
            Catch ex As Exception
            End Try
        End Sub
    End Class

    '------------------------------------------------------------------------------------
    '   出力項目の見出し一覧(請求連動型データ)
    '------------------------------------------------------------------------------------
    Class NSDOut_Uriage_Header_TypeE_InfoInfo
        ''' <summary>
        ''' Holds this layout's column definitions once the constructor has run: 34 entries at
        ''' indices 0 to 33, each with ColNo equal to its index.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        'コンストラクタ
        Public Sub New()
            ' Same loop, exception handling and counter rules as the classes above. Only the case
            ' list differs.
            Try
                Dim Cnt As Integer = 0
                Dim ColNo As Integer = 0
                Do
                    Dim NSDOutParam() As Object = Nothing
                    Dim Value As NSDOut_ItemName_ValueInfo = Nothing

                    'Infoパラメータチェック
                    Select Case Cnt
                        Case 0
                            NSDOutParam = {"自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            NSDOutParam = {"得意先№", "Str_CustomerLinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Value = New NSDOut_ItemName_ValueInfo
                            With Value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                .Int_GroupNo = 0
                            End With
                        Case 2
                            NSDOutParam = {"得意先名", "Str_CustomerName", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Value = New NSDOut_ItemName_ValueInfo
                            With Value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                .Int_GroupNo = 0
                            End With
                        Case 3
                            NSDOutParam = {"伝票種類", "Str_DenpyouSubKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            NSDOutParam = {"伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ' Here Date_Day01 is headed 出荷日 (shipping date).
                            NSDOutParam = {"出荷日", "Date_Day01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            NSDOutParam = {"請求日", "Date_SeikyuDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 7
                            NSDOutParam = {"得意先", "Str_TokuisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            NSDOutParam = {"納品場所", "Str_NouhinArea", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            NSDOutParam = {"取引先コード", "Str_TorihikisakiCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            NSDOutParam = {"取引先", "Str_TorihikisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            ' Unlike the other date-like columns, the billing-month column uses
                            ' the text format pair "" and "@".
                            NSDOutParam = {"請求月", "Str_SeikyuMonth", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            NSDOutParam = {"発注者", "Str_OderName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            NSDOutParam = {"発注№", "Str_OderNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 14
                            NSDOutParam = {"納品区分", "Str_NouhinKbn", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            NSDOutParam = {"発注店コード", "Str_OderShopCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            NSDOutParam = {"発注店名", "Str_OderShopName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            ' The heading contains full-width parentheses; it is passed through
                            ' as-is, like every other heading.
                            NSDOutParam = {"CD(チェックデジット)", "Str_CD", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            NSDOutParam = {"摘要", "Str_Tekiyo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            NSDOutParam = {"合計数量", "Str_TotalSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            NSDOutParam = {"合計金額", "Str_TotalKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            NSDOutParam = {"受領確認コード", "Str_JuryoukakuninCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22
                            NSDOutParam = {"受領確認者", "Str_JuryoukakuninName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 23
                            NSDOutParam = {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24
                            NSDOutParam = {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 25
                            NSDOutParam = {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 26
                            NSDOutParam = {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 27
                            NSDOutParam = {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 28
                            NSDOutParam = {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 29
                            NSDOutParam = {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 30
                            NSDOutParam = {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 31
                            NSDOutParam = {"明細ID", "Int64_MeisaiID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 32
                            NSDOutParam = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 33
                            NSDOutParam = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' The first unmatched index is 34, leaving 34 entries.
                            GoTo Exit_Loop
                    End Select
                    'カラム定義追加
                    ReDim Preserve Items(Cnt)
                    Items(Cnt) = New NSDOut_ItemName(NSDOutParam)
                    If String.IsNullOrEmpty(Items(Cnt).DispName) Then Items(Cnt).DispName = Items(Cnt).OutName
                    Items(Cnt).ColNo = ColNo

                    '値設定項目があった場合
                    If Value IsNot Nothing Then
                        Items(Cnt).ValueInfo = Value
                    End If

                    ColNo += 1
                    Cnt += 1
                Loop

Exit_Loop:
            Catch ex As Exception
            End Try
        End Sub
    End Class

    '------------------------------------------------------------------------------------
    '   売上（スポーツデータプラス）
    '------------------------------------------------------------------------------------
    Partial Class NSDOut_Uriage_Header_Sport_InfoInfo
        ''' <summary>
        ''' Items uses the same NSDOut_ItemName element type as the three layouts above, so code
        ''' that reads Items from those classes can read this one the same way.
        ''' </summary>
        Public Items() As NSDOut_ItemName
    End Class

#End Region


End Class
