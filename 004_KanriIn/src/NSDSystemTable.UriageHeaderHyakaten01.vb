' Builds fixed column tables once, in constructors. One nested class fills Items with twelve write
' entries keyed by NSD_UriageCommonHeader_TextIndex values. Another fills its own Items with
' forty-three output columns, each pairing a header text with a record field name and display
' formats. Both constructors run the same loop: an index walks a Select Case, each case yields an
' Object array, that array goes to an item constructor, and the first index with no case ends the
' loop. The output table also numbers its columns in order and gives two of them a lookup into the
' customer common table. A third class only declares an Items array here.
Option Explicit On
Option Strict On

Imports SyneLin
Imports SyneLin.SyneLinOperate
Imports SyneLin.NSDValueConvert

Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDWrite_UriageCommonHeaderInfo
        
        ''' <summary>
        ''' Fills Items with twelve entries in case order, so the slot of each entry in Items equals
        ''' its case number: Txt_JisyaDenpyouNo is Items(0) and Txt_DataInputLastDay is Items(11).
        ''' Each entry comes from a seven-element Object array handed to NSDWrite_ItemName. The
        ''' elements carry no types, so the order and kind of the values must match what that
        ''' constructor reads from each position.
        ''' </summary>
        Public Sub New()
            ' Any exception raised while building an entry is caught and dropped, so the
            ' constructor still returns normally. Items then keeps only the entries added before
            ' the failure. Callers can tell a short table from a full one only by its length.
            Try
                Dim i As Integer
                Dim p As Integer
                Dim obj As NSDOut_ItemNameInfo

                ' i is both the case selector and the target slot in Items, so both start at 0 and
                ' advance together once per pass.
                i = 0
                p = 0

                obj = New NSDOut_ItemNameInfo

                ' The loop has no count of its own. It runs until i reaches a value with no
                ' matching case, here 12. A new entry must be the next consecutive case number,
                ' because a gap would end the loop at the gap and drop every case after it.
                While True
                    ' Declared inside the loop with an initial value of Nothing, so it is reset on
                    ' every pass and an array from the previous index is never carried forward.
                    Dim objItemInfo() As Object = Nothing

                    Select Case i
                        Case 0
                            ' Every write entry shares one layout: 100, then the text index, then
                            ' 0, the STYLE_NotChange text style, False and two -1 values. Across
                            ' the twelve cases only the second element differs.
                            objItemInfo = New Object() { _
                                100, _
                                NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_JisyaDenpyouNo, _
                                0, _
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                False, _
                                -1, _
                                -1 _
                            }
                        Case 1
                            objItemInfo = New Object() { _
                                100, _
                                NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_AitesakiDenpyouNo, _
                                0, _
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                False, _
                                -1, _
                                -1 _
                            }
                        Case 2
                            objItemInfo = New Object() { _
                                100, _
                                NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_AitesakiDenpyouNo2, _
                                0, _
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                False, _
                                -1, _
                                -1 _
                            }
                        ' Cases 3 and 4 use two distinct enum members, Txt_CustomerLinkNo and
                        ' Txt_Customer_LinkNo2, each spelled as the enum defines it.
                        Case 3
                            objItemInfo = New Object() { _
                                100, _
                                NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_CustomerLinkNo, _
                                0, _
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                False, _
                                -1, _
                                -1 _
                            }
                        Case 4
                            objItemInfo = New Object() { _
                                100, _
                                NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_Customer_LinkNo2, _
                                0, _
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                False, _
                                -1, _
                                -1 _
                            }
                        ' Cases 5 to 7 register the three day text indexes Txt_Day01, Txt_Day02
                        ' and Txt_Day3 in that order.
                        Case 5
                            objItemInfo = New Object() { _
                                100, _
                                NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_Day01, _
                                0, _
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                False, _
                                -1, _
                                -1 _
                            }
                        Case 6
                            objItemInfo = New Object() { _
                                100, _
                                NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_Day02, _
                                0, _
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                False, _
                                -1, _
                                -1 _
                            }
                        Case 7
                            objItemInfo = New Object() { _
                                100, _
                                NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_Day3, _
                                0, _
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                False, _
                                -1, _
                                -1 _
                            }
                        Case 8
                            objItemInfo = New Object() { _
                                100, _
                                NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_SeikyuDay, _
                                0, _
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                False, _
                                -1, _
                                -1 _
                            }
                        Case 9
                            objItemInfo = New Object() { _
                                100, _
                                NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_DenpyouPrint, _
                                0, _
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                False, _
                                -1, _
                                -1 _
                            }
                        Case 10
                            objItemInfo = New Object() { _
                                100, _
                                NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_DenpyouWriteStyle, _
                                0, _
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                False, _
                                -1, _
                                -1 _
                            }

                        ' Case 11 is the highest case, so a complete run leaves Items with twelve
                        ' elements, indexes 0 to 11.
                        Case 11
                            objItemInfo = New Object() { _
                                100, _
                                NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_DataInputLastDay, _
                                0, _
                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                False, _
                                -1, _
                                -1 _
                            }
                        ' First reached at i = 12. Leaving from here skips the ReDim below, so
                        ' Items gets no empty trailing slot.
                        Case Else
                            Exit While
                    End Select

                    ' ReDim Preserve reallocates Items one element larger on each pass and copies
                    ' the earlier entries across. At i = 0 it creates a single-element array;
                    ' after case 11 the array has twelve elements.
                    ReDim Preserve Items(i)
                    ' objItemInfo always holds an array here, because every path to this line
                    ' passes through a case that assigns it; the Case Else path leaves the loop
                    ' first.
                    Items(i) = New NSDWrite_ItemName(objItemInfo)

                    ' Moving to the next case number; once it reaches 12 the next pass exits.
                    i += 1
                End While

                obj = Nothing

            Catch ex As Exception

            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Describes forty-three output columns, one Items entry per column, all built in the
    ''' constructor. Entries are stored in display order, and each one carries its own position in
    ''' ColNo.
    ''' </summary>
    Public Class NSDOut_Uriage_Header_Hyakaten01_InfoInfo
        ''' <summary>
        ''' Stays Nothing until the constructor's first pass. After a complete run it holds indexes
        ''' 0 to 42, one NSDOut_ItemName per column.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' Walks cases 0 to 42 and turns each ten-element Object array into an NSDOut_ItemName. It
        ''' then sets what the array does not cover: a fallback display name, the column number from
        ''' a running counter, and, for two columns, a value source built alongside the array.
        ''' </summary>
        Public Sub New()
            ' An exception anywhere in the loop is caught and dropped. Items then holds only the
            ' columns finished before the failure, and the constructor still returns normally.
            Try
                Dim i As Integer
                Dim p As Integer
                Dim obj As NSDOut_ItemNameInfo

                ' i selects the case and the Items slot, and p counts columns. Both start at 0 and
                ' are incremented together at the end of each pass, so ColNo always equals the
                ' entry's index. For example, the Str_HyakatenCode column from case 8 lands in
                ' Items(8) with ColNo 8.
                i = 0
                p = 0

                obj = New NSDOut_ItemNameInfo

                ' Runs until i reaches 43, the first value with no case. A new column must take
                ' the next free case number, or every case after a gap is lost.
                While True
                    Dim objItemInfo() As Object = Nothing
                    ' Reset to Nothing on every pass, so only the cases that build one, 1 and 2,
                    ' attach a value source. Without the reset, the customer lookup from case 1
                    ' could carry into later columns.
                    Dim objValueInfo As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case i
                        Case 0
                            ' Ten-element layout shared by every column: header text, field name,
                            ' two -1 values, an empty string, the run style, 0, a display format,
                            ' a second format string and a flag. Text fields pass an empty display
                            ' format with "@" as the second string; date fields pass "yyyy/MM/dd"
                            ' with "yyyy/m/d".
                            objItemInfo = New Object() _
                                { _
                                    "自社伝票№", _
                                    "Str_JisyaDenpyouNo", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        ' The customer number column names Str_CustomerLinkNo as its field and
                        ' also carries the lookup built just below.
                        Case 1
                            objItemInfo = New Object() _
                                { _
                                    "得意先№", _
                                    "Str_CustomerLinkNo", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }

                            ' The value source is kept in objValueInfo until after the item is
                            ' created, because the item constructor takes only the Object array
                            ' and cannot receive it.
                            objValueInfo = New NSDOut_ItemName_ValueInfo
                            With objValueInfo
                                ' Value_GetLinkData is the style used by both lookups in this
                                ' table; it goes together with the table-and-column entry set up
                                ' below.
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                ' ValueCount sizes the entry array: ReDim with ValueCount - 1 as
                                ' upper bound gives exactly one slot, ValueEntry(0). Raising
                                ' ValueCount without filling the new slots would leave them
                                ' Nothing.
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' The entry's four values are two empty strings, the table
                                ' Tbl_CustomerCommonInfo and its column Str_No.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry( _
                                    New Object() _
                                    { _
                                        "", _
                                        "", _
                                        TableNo.Tbl_CustomerCommonInfo, _
                                        "Str_No" _
                                    } _
                                )
                                ' Group 0, the same group the case 2 lookup uses.
                                .Int_GroupNo = 0
                            End With
                        ' The customer name column repeats the lookup pattern of case 1 on the
                        ' same table.
                        Case 2
                            objItemInfo = New Object() _
                                { _
                                    "得意先名", _
                                    "Str_CustomerName", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                            objValueInfo = New NSDOut_ItemName_ValueInfo
                            With objValueInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' The only difference from the case 1 entry is the column read,
                                ' Str_RName instead of Str_No.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry( _
                                    New Object() _
                                    { _
                                        "", _
                                        "", _
                                        TableNo.Tbl_CustomerCommonInfo, _
                                        "Str_RName" _
                                    } _
                                 )
                                .Int_GroupNo = 0
                            End With
                        ' Cases 3 and 4 are plain text columns with no value source, so their
                        ' ValueInfo keeps whatever NSDOut_ItemName set.
                        Case 3
                            objItemInfo = New Object() _
                                { _
                                    "伝票種類", _
                                    "Str_DenpyouSubKind", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 4
                            objItemInfo = New Object() _
                                { _
                                    "伝票番号", _
                                    "Str_AitesakiDenpyouNo", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 5
                            ' Cases 5 to 7 are the only Date_ fields before case 41. Each shows as
                            ' yyyy/MM/dd with yyyy/m/d as its second format, so 2 March of a year
                            ' appears as "yyyy/03/02" under the first pattern and "yyyy/3/2" under
                            ' the second.
                            objItemInfo = New Object() _
                                { _
                                    "日付", _
                                    "Date_Day01", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "yyyy/MM/dd", _
                                    "yyyy/m/d", _
                                    True _
                                }
                        Case 6
                            objItemInfo = New Object() _
                                { _
                                    "納期", _
                                    "Date_Day02", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "yyyy/MM/dd", _
                                    "yyyy/m/d", _
                                    True _
                                }
                        Case 7
                            objItemInfo = New Object() _
                                { _
                                    "請求日", _
                                    "Date_SeikyuDay", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "yyyy/MM/dd", _
                                    "yyyy/m/d", _
                                    True _
                                }
                        Case 8
                            ' Cases 8 to 10 hold the Str_HyakatenCode, Str_MiseBetu and
                            ' Str_HyakatenName text columns, one after another in ColNo 8, 9 and
                            ' 10.
                            objItemInfo = New Object() _
                                { _
                                    "百貨店コード", _
                                    "Str_HyakatenCode", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 9
                            objItemInfo = New Object() _
                                { _
                                    "店別", _
                                    "Str_MiseBetu", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 10
                            objItemInfo = New Object() _
                                { _
                                    "百貨店名", _
                                    "Str_HyakatenName", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 11
                            objItemInfo = New Object() _
                                { _
                                    "品別番号", _
                                    "Str_HinbetuNo", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 12
                            objItemInfo = New Object() _
                                { _
                                    "税種", _
                                    "Str_TaxKind", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 13
                            ' Str_Syubetu1 and Str_Syubetu2 sit in consecutive columns, 13 and 14,
                            ' in that order.
                            objItemInfo = New Object() _
                                { _
                                    "種別(左)", _
                                    "Str_Syubetu1", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 14
                            objItemInfo = New Object() _
                                { _
                                    "種別(右)", _
                                    "Str_Syubetu2", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 15
                            ' The Str_Torihikisaki fields take columns 15 and 16, code before
                            ' name.
                            objItemInfo = New Object() _
                                { _
                                    "取引先コード", _
                                    "Str_TorihikisakiCode", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 16
                            objItemInfo = New Object() _
                                { _
                                    "取引先名", _
                                    "Str_TorihikisakiName", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 17
                            objItemInfo = New Object() _
                                { _
                                    "納品場所", _
                                    "Str_NouhinArea", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 18
                            objItemInfo = New Object() _
                                { _
                                    "店出場所", _
                                    "Str_MisedasiArea", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 19
                            objItemInfo = New Object() _
                                { _
                                    "売場名", _
                                    "Str_UribaArea", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 20
                            objItemInfo = New Object() _
                                { _
                                    "内線電話", _
                                    "Str_NaisenTEL", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 21
                            objItemInfo = New Object() _
                                { _
                                    "担当者", _
                                    "Str_Tantousya", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 22
                            ' Columns 22 to 24 hold the Str_Meisai_Field_A, Str_Field_B and
                            ' Str_Field_C text fields.
                            objItemInfo = New Object() _
                                { _
                                    "明細A欄", _
                                    "Str_Meisai_Field_A", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 23
                            objItemInfo = New Object() _
                                { _
                                    "B欄", _
                                    "Str_Field_B", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 24
                            objItemInfo = New Object() _
                                { _
                                    "C欄", _
                                    "Str_Field_C", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 25
                            objItemInfo = New Object() _
                                { _
                                    "摘要", _
                                    "Str_Tekiyo", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 26
                            ' The totals in cases 26 to 31 are Str_ fields and use the same "" and
                            ' "@" format pair as the other text columns, not a numeric pattern.
                            objItemInfo = New Object() _
                                { _
                                    "納品合計数", _
                                    "Str_TotalSuu", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 27
                            objItemInfo = New Object() _
                                { _
                                    "納品訂正合計数", _
                                    "Str_TeiseiTotalSuu", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 28
                            objItemInfo = New Object() _
                                { _
                                    "合計原価金額", _
                                    "Str_TotalGenka", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 29
                            objItemInfo = New Object() _
                                { _
                                    "合計訂正原価金額", _
                                    "Str_TeiseiTotalGenka", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 30
                            objItemInfo = New Object() _
                                { _
                                    "合計売価金額", _
                                    "Str_TotalBaika", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 31
                            objItemInfo = New Object() _
                                { _
                                    "合計訂正売価金額", _
                                    "Str_TeiseiTotalBaika", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 32
                            ' Cases 32 to 37 form two sets of three tax amounts, Str_TaxGenkaKin1
                            ' to 3 and then Str_TaxBaikaKin1 to 3, in ColNo 32 to 37.
                            objItemInfo = New Object() _
                                { _
                                    "原価又は訂正原価金額の外税額1", _
                                    "Str_TaxGenkaKin1", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 33
                            objItemInfo = New Object() _
                                { _
                                    "原価又は訂正原価金額の外税額2", _
                                    "Str_TaxGenkaKin2", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 34
                            objItemInfo = New Object() _
                                { _
                                    "原価又は訂正原価金額の外税額3", _
                                    "Str_TaxGenkaKin3", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 35
                            objItemInfo = New Object() _
                                { _
                                    "売価金額又は訂正売価金額の外税額1", _
                                    "Str_TaxBaikaKin1", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 36
                            objItemInfo = New Object() _
                                { _
                                    "売価金額又は訂正売価金額の外税額2", _
                                    "Str_TaxBaikaKin2", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 37
                            objItemInfo = New Object() _
                                { _
                                    "売価金額又は訂正売価金額の外税額3", _
                                    "Str_TaxBaikaKin3", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 38
                            objItemInfo = New Object() _
                                { _
                                    "発行フラグ", _
                                    "Str_DenpyouPrint", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 39
                            ' This Int_ field, like the Int64_ field in case 40, still uses the
                            ' text format pair "" and "@".
                            objItemInfo = New Object() _
                                { _
                                    "伝票の書き込みスタイル", _
                                    "Int_DenpyouWriteStyle", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 40
                            objItemInfo = New Object() _
                                { _
                                    "明細ID", _
                                    "Int64_MeisaiID", _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "", _
                                    "@", _
                                    True _
                                }
                        Case 41
                            ' Cases 41 and 42 read the same field, named through
                            ' StrPub_Field_Name_DataInputLastDay rather than a literal, so one
                            ' stored value appears in two columns. This one shows the date only.
                            objItemInfo = New Object() _
                                { _
                                    "更新日", _
                                    StrPub_Field_Name_DataInputLastDay, _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "yyyy/MM/dd", _
                                    "yyyy/m/d", _
                                    True _
                                }
                        Case 42
                            ' The second column adds time of day through yyyy/MM/dd HH:mm:ss with
                            ' yyyy/m/d h:mm:ss. Its flag is False, the only one of the forty-three
                            ' entries with that value.
                            objItemInfo = New Object() _
                                { _
                                    "更新日時", _
                                    StrPub_Field_Name_DataInputLastDay, _
                                    -1, _
                                    -1, _
                                    "", _
                                    NSD_OutItemRunStyle.Run_Normal, _
                                    0, _
                                    "yyyy/MM/dd HH:mm:ss", _
                                    "yyyy/m/d h:mm:ss", _
                                    False _
                                }
                        Case Else
                            ' First reached at i = 43. Exiting here adds no slot, so a full table
                            ' has 43 entries.
                            Exit While
                    End Select

                    ' Grows Items by one element per pass and keeps earlier entries, so
                    ' Items.Length equals i + 1 after this line and 43 after the last case.
                    ReDim Preserve Items(i)
                    Items(i) = New NSDOut_ItemName(objItemInfo)
                    ' If the item constructor leaves DispName empty, the field name in OutName is
                    ' used as the header, so the column still gets a title.
                    If String.IsNullOrEmpty(Items(i).DispName) Then
                        Items(i).DispName = Items(i).OutName
                    End If
                    ' Assigned after construction from the running counter, so the column order
                    ' comes from the case order rather than from any value in the Object array.
                    Items(i).ColNo = p
                    ' Only columns with a value source overwrite ValueInfo; for all others the
                    ' value set by NSDOut_ItemName stays as it is.
                    If Not objValueInfo Is Nothing Then
                        Items(i).ValueInfo = objValueInfo
                    End If
                    ' Advancing p and i together keeps ColNo equal to the slot index on the next
                    ' pass.
                    p += 1
                    i += 1
                End While

                obj = Nothing
            Catch ex As Exception
            End Try
        End Sub

    End Class

    Partial Public Class NSDOut_Uriage_Header_Hyakaten02_InfoInfo
        ''' <summary>
        ''' Same element type as the Hyakaten01 Items array. This declaration gives it no value, so
        ''' it starts as Nothing.
        ''' </summary>
        Public Items() As NSDOut_ItemName
    End Class

End Class
