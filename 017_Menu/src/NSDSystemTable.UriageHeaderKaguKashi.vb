' Defines, inside NSDSystemTable, the fixed output column layouts for two kinds of sales header
' record, Kagu and Kashi, and an Items holder for a Gyousai layout. Each constructor moves a
' counter up from zero through a Select Case and builds one NSDOut_ItemName per case from a
' ten-value Object array. It then appends that item to the Items array and gives it a column
' number that matches its position. In both layouts the two customer columns also carry an
' NSDOut_ItemName_ValueInfo that points at a field of TableNo.Tbl_CustomerCommonInfo with the
' Value_GetLinkData style. The whole layout is built in the constructor, so a caller gets a filled
' Items array just by creating the object.
Option Strict Off
Option Explicit On
Imports SyneLin.NSD
Imports SyneLin.NSDClass

Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDOut_Uriage_Header_Kagu_InfoInfo
        ''' <summary>
        ''' Builds the Kagu layout into Items, one entry per pass of the loop below, with 36 entries
        ''' at indexes 0 to 35. The constructor takes no arguments, so every instance gets the same
        ''' layout.
        ''' </summary>
        Public Sub New()
            ' Any exception raised while an entry is built is caught by the empty handler at the
            ' end. Construction still succeeds, and Items holds only the entries that were
            ' appended before the exception.
            Try
                ' wPos chooses which Case runs on each pass and is also the Items index where that
                ' pass stores its entry.
                Dim wPos As Integer = 0
                ' wCol becomes each entry's ColNo. It starts at zero and moves together with wPos,
                ' so the entry built by Case 5 gets ColNo 5, and columns are numbered from zero.
                Dim wCol As Integer = 0
                ' The loop has no condition of its own. It ends only when wPos reaches a number
                ' that has no Case and Case Else exits.
                Do
                    ' Both locals are declared with an explicit = Nothing inside the loop, so they
                    ' are cleared on every pass. Without the initializer, Visual Basic keeps the
                    ' value from the previous pass, and the ValueInfo made for Case 1 would still
                    ' be in wItemValue when Case 3 runs, so Case 3 would receive it.
                    Dim wItemName As Object() = Nothing
                    Dim wItemValue As NSDOut_ItemName_ValueInfo = Nothing

                    ' Every Case fills wItemName in the same ten-value shape: two name strings,
                    ' -1, -1, an empty string, NSD_OutItemRunStyle.Run_Normal, 0, two format
                    ' strings and a Boolean. The NSDOut_ItemName constructor reads these values by
                    ' position, so keep this order when you add a column.
                    Select Case wPos
                        ' Case numbers must run from 0 with no gaps. The first missing number
                        ' falls to Case Else and stops the loop, so no Case after the gap is ever
                        ' reached. To insert a column, add a Case and renumber the ones after it,
                        ' which also moves their ColNo.
                        Case 0
                            ' Text columns put "" and "@" in the two format slots, and date
                            ' columns put "yyyy/MM/dd" and "yyyy/m/d" there. Copy the pair that
                            ' matches the kind of column you are adding.
                            wItemName = New Object() {"自社伝票№", "Str_JisyaDenpyouNo",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 1
                            ' 得意先№ is one of the two columns in this layout that get a ValueInfo,
                            ' so it carries link information in addition to its own field name.
                            wItemName = New Object() {"得意先№", "Str_CustomerLinkNo",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}
                            ' Each linked column gets its own new ValueInfo. If Cases 1 and 2
                            ' shared one object, a change to the entry of one column would also
                            ' change the other.
                            wItemValue = New NSDOut_ItemName_ValueInfo
                            With wItemValue
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                ' ValueCount must be set before the ReDim because the array is
                                ' sized from it. With ValueCount 1 the upper bound is 0, so
                                ' ValueEntry has exactly one slot, at index 0.
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' The single entry names TableNo.Tbl_CustomerCommonInfo and its
                                ' Str_No field, and passes two empty strings in the first two
                                ' positions.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(
                                                                New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                ' Both linked columns of this layout use group number 0.
                                .Int_GroupNo = 0
                            End With
                        Case 2
                            ' Uses the same link setup as Case 1 but reads Str_RName from the same
                            ' table, so both customer columns take their link data from one source
                            ' table.
                            wItemName = New Object() {"得意先名", "Str_CustomerName",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}
                            wItemValue = New NSDOut_ItemName_ValueInfo
                            With wItemValue
                                ' ValueStyle, ValueCount, the one-slot ReDim and the entry are set
                                ' in the same order as in Case 1. Keep that order, because the
                                ' ReDim depends on ValueCount.
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(
                                                                New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                .Int_GroupNo = 0
                            End With

                        Case 3
                            wItemName = New Object() {"伝票種類", "Str_DenpyouSubKind",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 4
                            wItemName = New Object() {"伝票番号", "Str_AitesakiDenpyouNo",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 5
                            ' 発行年月日 reads Date_Day01 with the date format pair. The Kashi layout
                            ' uses the same field under a different label.
                            wItemName = New Object() {"発行年月日", "Date_Day01",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            wItemName = New Object() {"請求日", "Date_SeikyuDay",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 7
                            ' 得意先名1 reads Str_CustomerName1 as a plain column with no link, unlike
                            ' the linked 得意先名 column in Case 2.
                            wItemName = New Object() {"得意先名1", "Str_CustomerName1",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 8
                            wItemName = New Object() {"営業所コード", "Str_EigyousyoCode",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}
                        Case 9
                            wItemName = New Object() {"営業所名", "Str_EigyousyoName",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 10
                            wItemName = New Object() {"取引区分", "Str_TorihikiKbun",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 11
                            wItemName = New Object() {"注文番号", "Str_OderNo",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 12
                            wItemName = New Object() {"ご注文者", "Str_OderName",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 13
                            wItemName = New Object() {"取引先コード", "Str_TorihikisakiCode",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 14
                            wItemName = New Object() {"取引先名", "Str_TorihikisakiName",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 15
                            wItemName = New Object() {"明細備考名", "Str_MeisaiBikou",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 16
                            wItemName = New Object() {"摘要1", "Str_Tekiyo1",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 17
                            wItemName = New Object() {"摘要2", "Str_Tekiyo2",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 18
                            ' The total columns from here through Case 23 use Str_-prefixed fields
                            ' and the text format pair, the same as the code and name columns
                            ' above them.
                            wItemName = New Object() {"数量合計", "Str_TotalSuu",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 19
                            wItemName = New Object() {"訂正数量合計", "Str_TotalTeiseiSuu",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 20
                            wItemName = New Object() {"金額合計", "Str_TotalGenka",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 21
                            wItemName = New Object() {"訂正金額合計", "Str_TotalTeiseiGenka",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 22
                            wItemName = New Object() {"売価金額合計", "Str_TotalBaika",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 23
                            wItemName = New Object() {"訂正売価金額合計", "Str_TotalTeiseiBaika",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 24
                            ' This is a date column on Date_JyuryouDay. Only the indentation of
                            ' its source lines differs from the other date cases; its values have
                            ' the same shape.
                            wItemName = New Object() {"受領年月日", "Date_JyuryouDay",
                                            -1, -1, "",
                                 NSD_OutItemRunStyle.Run_Normal,
                                                        0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 25
                            ' Cases 25 to 30 add three tax amount columns for cost
                            ' (Str_TaxGenkaKin1 to 3) and three for selling price
                            ' (Str_TaxBaikaKin1 to 3), all using the text format pair.
                            wItemName = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1",
                                                        -1, -1, "",
                                    NSD_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                        Case 26
                            wItemName = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2",
                                                        -1, -1, "",
                                    NSD_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                        Case 27
                            wItemName = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3",
                                                        -1, -1, "",
                                    NSD_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                        Case 28
                            wItemName = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1",
                                                        -1, -1, "",
                                    NSD_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                        Case 29
                            wItemName = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2",
                                                        -1, -1, "",
                                    NSD_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                        Case 30
                            wItemName = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3",
                                                        -1, -1, "",
                                    NSD_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}

                        Case 31
                            ' Str_DenpyouPrint and Int_DenpyouWriteStyle are added as text-format
                            ' columns. The Int_ prefix on the second field does not change the
                            ' format pair it uses.
                            wItemName = New Object() {"発行フラグ", "Str_DenpyouPrint",
                            -1, -1, "",
                           NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 32
                            wItemName = New Object() {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle",
                            -1, -1, "",
                           NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}
                        Case 33
                            ' Int64_MeisaiID also uses the text format pair, like the Str_
                            ' columns.
                            wItemName = New Object() {"明細ID", "Int64_MeisaiID",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 34
                            ' Cases 34 and 35 both read StrPub_Field_Name_DataInputLastDay, first
                            ' with a date-only format pair and then with a date-and-time pair. The
                            ' same stored value therefore appears as two columns.
                            wItemName = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay,
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 35
                            ' This last column passes False in the tenth position. Every other
                            ' column in this layout passes True there.
                            wItemName = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay,
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        ' This branch is reached when wPos is 36, one past the last defined
                        ' column. It exits before the append steps below, so Items ends with
                        ' exactly 36 entries.
                        Case Else
                            Exit Do
                    End Select

                    ' ReDim Preserve grows Items by one slot on each pass and keeps the entries
                    ' already stored. On the first pass Items is still Nothing, and the statement
                    ' creates a one-element array.
                    ReDim Preserve Items(wPos)
                    ' Every Case that lets control reach this line has set wItemName, so the
                    ' constructor never receives Nothing here.
                    Items(wPos) = New NSDOut_ItemName(wItemName)
                    ' If the ten values leave DispName empty, OutName is used as the display name.
                    ' Every entry then has a display name as long as its OutName is not empty.
                    If String.IsNullOrEmpty(Items(wPos).DispName) Then
                        Items(wPos).DispName = Items(wPos).OutName
                    End If
                    ' ColNo comes from the counter, so the position of a Case in the Select alone
                    ' decides which column it fills.
                    Items(wPos).ColNo = wCol

                    ' Only Cases 1 and 2 set wItemValue, so only those two entries get a ValueInfo
                    ' here. The other entries keep whatever ValueInfo the NSDOut_ItemName
                    ' constructor gave them.
                    If wItemValue IsNot Nothing Then
                        Items(wPos).ValueInfo = wItemValue
                    End If

                    '列位置ｎｏのカウント
                    wCol += 1
                    ' wPos is advanced last, so the next pass builds the next Case. If this step
                    ' were missing, the loop would rebuild Case 0 without ever ending.
                    wPos += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Holds the Kashi layout, which has 50 columns. It is built the same way as the Kagu layout
    ''' but adds more date, partner code, slip number and quantity total columns.
    ''' </summary>
    Public Class NSDOut_Uriage_Header_Kashi_InfoInfo
        ''' <summary>
        ''' Items is filled by New with indexes 0 to 49. It is a public array, so callers can read
        ''' or replace its entries directly.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' Runs the same loop as the Kagu constructor, with one Case per pass. An exception on any
        ''' pass is discarded, and Items keeps the entries built before it.
        ''' </summary>
        Public Sub New()
            Try
                ' wPos and wCol advance together, so each entry's ColNo equals its index. For
                ' example, 卸年月日 is built by Case 6 and gets ColNo 6.
                Dim wPos As Integer = 0
                Dim wCol As Integer = 0
                Do
                    ' Both locals are cleared on every pass by their = Nothing initializers. This
                    ' keeps a ValueInfo from Case 1 or 2 from being attached to a later column.
                    Dim wItemName As Object() = Nothing
                    Dim wItemValue As NSDOut_ItemName_ValueInfo = Nothing

                    ' Case numbers here must also run from 0 with no gaps, because the first
                    ' missing number reaches Case Else and ends the loop.
                    Select Case wPos
                        Case 0
                            wItemName = New Object() {"自社伝票№", "Str_JisyaDenpyouNo",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 1
                            ' As in the Kagu layout, Cases 1 and 2 are the only linked columns.
                            ' They point at Str_No and Str_RName of
                            ' TableNo.Tbl_CustomerCommonInfo, with group number 0.
                            wItemName = New Object() {"得意先№", "Str_CustomerLinkNo",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}
                            wItemValue = New NSDOut_ItemName_ValueInfo
                            With wItemValue
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' The array is sized from ValueCount, so ValueCount must already
                                ' be 1 when this ReDim runs. With ValueCount 1 it creates the
                                ' single slot at index 0.
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(
                                                                New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                .Int_GroupNo = 0
                            End With

                        Case 2
                            wItemName = New Object() {"得意先名", "Str_CustomerName",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}
                            wItemValue = New NSDOut_ItemName_ValueInfo
                            With wItemValue
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(
                                                                New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                .Int_GroupNo = 0
                            End With

                        Case 3
                            wItemName = New Object() {"伝票種類", "Str_DenpyouSubKind",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 4
                            wItemName = New Object() {"伝票番号", "Str_AitesakiDenpyouNo",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}


                        Case 5
                            ' Date_Day01 is labelled 仕入年月日 here but 発行年月日 in the Kagu layout. The
                            ' label comes from the Case, not from the field.
                            wItemName = New Object() {"仕入年月日", "Date_Day01",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "yyyy/MM/dd", "yyyy/m/d", True}


                        Case 6
                            ' Date_Day02 is used only in this layout. It is a date column like
                            ' Case 5.
                            wItemName = New Object() {"卸年月日", "Date_Day02",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 7
                            wItemName = New Object() {"請求日", "Date_SeikyuDay",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 8
                            ' This is a second column labelled 得意先名, this time on
                            ' Str_TokuisakiName and with no link. Two entries therefore share a
                            ' display name but read different fields.
                            wItemName = New Object() {"得意先名", "Str_TokuisakiName",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 9
                            wItemName = New Object() {"請求先", "Str_1Code",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 10
                            wItemName = New Object() {"三次店", "Str_3Code",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 11
                            wItemName = New Object() {"お届先", "Str_OtodokeCode",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}
                        Case 12
                            wItemName = New Object() {"チェーン店", "Str_ChainCode",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 13
                            wItemName = New Object() {"取引先コード", "Str_TorihikisakiCode",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 14
                            wItemName = New Object() {"取引先名", "Str_TorihikisakiName",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 15
                            wItemName = New Object() {"メーカーコード", "Str_MakerCode",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 16
                            wItemName = New Object() {"仕入先伝票№", "Str_ShiireDenpyouNo",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}
                        Case 17
                            wItemName = New Object() {"卸伝票№", "Str_OroshiDenpyouNo",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 18
                            ' This layout spells this field Str_TorihikiKbn and the memo fields
                            ' Str_Tekiyou1 and Str_Tekiyou2. The Kagu layout uses
                            ' Str_TorihikiKbun, Str_Tekiyo1 and Str_Tekiyo2, so check field names
                            ' before copying a Case from one layout to the other.
                            wItemName = New Object() {"取引区分", "Str_TorihikiKbn",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 19
                            ' The dedicated-slip date and number in Cases 19 and 20 are a date
                            ' column and a text column, following the same format rule as the rest
                            ' of the layout.
                            wItemName = New Object() {"専用伝票日付", "Date_SenyouDenpyoDay",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 20
                            wItemName = New Object() {"専用伝票№", "Str_SenyouDenpyoNo",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 21
                            wItemName = New Object() {"定番・特売区分", "Str_TeibanTokubaiKbn",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 22
                            ' Cases 22 to 25 pair a correction-origin date with a slip number,
                            ' first on the maker side and then on the wholesale side. Each date
                            ' uses the date format pair and each number uses the text pair.
                            wItemName = New Object() {"メーカー【仕入先】訂正元伝票日", "Date_MakerTeiseiDay",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 23
                            wItemName = New Object() {"メーカー【仕入先】訂正元伝票№", "Str_MakerTeiseiDNo",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}
                        Case 24
                            wItemName = New Object() {"卸【得意先】訂正元伝票日", "Date_OroshiTeiseiDay",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 25
                            wItemName = New Object() {"卸【得意先】訂正元伝票№", "Str_OroshiTeiseiDNo",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}
                        Case 26
                            wItemName = New Object() {"摘要1", "Str_Tekiyou1",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 27
                            wItemName = New Object() {"摘要2", "Str_Tekiyou2",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}


                        Case 28
                            ' The quantity totals from here through Case 32 are text-format
                            ' columns on Str_ fields.
                            wItemName = New Object() {"荷合包装合計数", "Str_TotalNiawaseCaseSuu",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}


                        Case 29
                            wItemName = New Object() {"ケース数合計", "Str_TotalCaseSuu",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 30
                            wItemName = New Object() {"荷合端数合計", "Str_TotalNiawaseBallSuu",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 31
                            wItemName = New Object() {"ボール数合計", "Str_TotalBallSuu",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 32
                            wItemName = New Object() {"バラ総数合計", "Str_TotalBaraSuu",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 33
                            ' The amount totals in Cases 33 to 38 alternate between the amount and
                            ' its tax, with the corrected values following in Cases 37 and 38.
                            wItemName = New Object() {"税別金額合計", "Str_TotalKin",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 34
                            wItemName = New Object() {"訂正税別金額合計", "Str_TotalTeiseiKin",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 35
                            wItemName = New Object() {"正味金額合計", "Str_TotalBakiaKin",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}


                        Case 36
                            wItemName = New Object() {"消費税額合計", "Str_TotalBakiaTax",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 37
                            wItemName = New Object() {"訂正正味金額合計", "Str_TotalTeiseiBakiaKin",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 38
                            wItemName = New Object() {"訂正消費税額合計", "Str_TotalTeiseiBakiaTax",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}
                        Case 39
                            ' The six tax columns in Cases 39 to 44 repeat Kagu Cases 25 to 30
                            ' field for field, only at later positions.
                            wItemName = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1",
                                                        -1, -1, "",
                                    NSD_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                        Case 40
                            wItemName = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2",
                                                        -1, -1, "",
                                    NSD_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                        Case 41
                            wItemName = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3",
                                                        -1, -1, "",
                                    NSD_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                        Case 42
                            wItemName = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1",
                                                        -1, -1, "",
                                    NSD_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                        Case 43
                            wItemName = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2",
                                                        -1, -1, "",
                                    NSD_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}
                        Case 44
                            wItemName = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3",
                                                        -1, -1, "",
                                    NSD_OutItemRunStyle.Run_Normal,
                                    0, "", "@", True}

                        Case 45
                            ' Str_DenpyouPrint, Int_DenpyouWriteStyle and Int64_MeisaiID in Cases
                            ' 45 to 47 match Kagu Cases 31 to 33, apart from their positions.
                            wItemName = New Object() {"発行フラグ", "Str_DenpyouPrint",
                            -1, -1, "",
                           NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 46
                            wItemName = New Object() {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle",
                            -1, -1, "",
                           NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 47
                            wItemName = New Object() {"明細ID", "Int64_MeisaiID",
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "", "@", True}

                        Case 48
                            ' Cases 48 and 49 again show StrPub_Field_Name_DataInputLastDay twice,
                            ' first as a date and then as a date and time. The second passes False
                            ' in the tenth position.
                            wItemName = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay,
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 49
                            wItemName = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay,
                                                        -1, -1, "",
                                                        NSD_OutItemRunStyle.Run_Normal,
                                                        0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        ' This branch is reached at wPos 50, so Items ends with 50 entries.
                        Case Else
                            Exit Do
                    End Select

                    ' Grows Items by one slot on each pass and keeps the earlier entries. On the
                    ' first pass it creates the array from Nothing.
                    ReDim Preserve Items(wPos)
                    Items(wPos) = New NSDOut_ItemName(wItemName)
                    ' An empty DispName falls back to OutName, the same as in the Kagu layout.
                    If String.IsNullOrEmpty(Items(wPos).DispName) Then
                        Items(wPos).DispName = Items(wPos).OutName
                    End If
                    ' The column number is the counter value, so the order of the Cases decides
                    ' the column order.
                    Items(wPos).ColNo = wCol

                    ' Only the two linked customer columns attach a ValueInfo here.
                    If wItemValue IsNot Nothing Then
                        Items(wPos).ValueInfo = wItemValue
                    End If

                    '列位置ｎｏのカウント
                    wCol += 1
                    ' Moves on to the next Case. Case Else ends the loop once wPos passes 49.
                    wPos += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class
    Partial Public Class NSDOut_Uriage_Header_Gyousai_InfoInfo
        ''' <summary>
        ''' Items array for the Gyousai layout. Unlike the two layouts above, no entries are built
        ''' for it here.
        ''' </summary>
        Public Items() As NSDOut_ItemName
    End Class
End Class
