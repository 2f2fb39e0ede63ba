Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class NSDSystemTableWrite
	Implements System.IDisposable
    ''' <summary>
    ''' Returns a fixed field count for one record table, picked by the kind of count asked for in
    ''' IntVal_MaxStyle. When IntVal_MaxStyle is left out, the Style_All count is returned.
    ''' IntVal_DataNo matters only for Tbl_UriageDenpyou and Tbl_UriageMeisai. Every other table
    ''' ignores it, so any value may be passed for them. All counts are literals, so a field added
    ''' to or removed from a table must be changed here by hand, in each of that table's three style
    ''' cases.
    ''' </summary>
    Public Function GetTableFieldMaxCount(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal IntVal_DataNo As Integer, Optional ByVal IntVal_MaxStyle As NSD_MAX_INDEX_STYLE = NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, Optional ByVal IntVal_HeaderFooter As NSD_HEADER_FOOTER_MAX_INDEX_STYLE = NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal) As Integer

        ' LIntOut_Max holds the one value the function returns. At most one assignment below runs
        ' per call. Each table case holds one inner Select on the style, or on the two sales
        ' tables a Select on the data kind and then one on the style. VB runs only the first
        ' matching Case of each Select and never falls through to the next one.
        Dim LIntOut_Max As Integer

        ' Zero is returned for a table with no case below, for a style other than the three
        ' listed, and for a data kind outside 0 to 9 on the two slip tables. Zero is also a real
        ' answer, since most tables give a check box count of 0. A caller cannot tell an unknown
        ' table from one with no check boxes by the result alone.
        LIntOut_Max = 0

        ' The Try covers the whole nested selection, so the final assignment to the function name
        ' is reached whether the selection ends normally or through the Catch. Each branch inside
        ' only stores an integer literal into LIntOut_Max. The value read at the end is therefore
        ' either one of these literals or the 0 set just above.
        Try

            ' Every branch keeps one rule: the text box count plus the check box count is one more
            ' than the Style_All count. For most tables the check box count is 0, so the text box
            ' count is simply one more than Style_All, as with 5 and 6 for
            ' Tbl_CustomerOtodokeListInfo. When one of a table's three values is changed, the
            ' other two should be checked against this rule.
            Select Case IntVal_TableNo

                ' This is one of only two tables with check boxes, and the only one with more than
                ' one. Its 37 text boxes plus 3 check boxes make 40, which is the Style_All count
                ' of 39 plus one. Here the text box count is below the Style_All count, unlike
                ' every other table. Callers should therefore ask for the style they need rather
                ' than work one count out from another.
                Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo

                    ' Asked for each style in turn, this branch gives 39, 37 and 3. A caller that
                    ' assumes the pattern of the other tables, with text boxes equal to Style_All
                    ' plus one and no check boxes, would expect 40 and 0 here instead of the real
                    ' 37 and 3.
                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 39

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 37

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 3

                    End Select

                ' From here on, except for Tbl_Tanka, no table has check boxes, and each text box
                ' count is exactly one more than its Style_All count, here 5 and 6.
                Case NSDSystemTable.TableNo.Tbl_CustomerOtodokeListInfo

                    ' Worked through: GetTableFieldMaxCount(Tbl_CustomerOtodokeListInfo, 99) with
                    ' the style left out takes the default Style_All and returns 5, and the 99 is
                    ' never read. The same 5 and 6 pair appears under Tbl_GoodsSeinouInfo,
                    ' Tbl_NyuukinStyle and Tbl_Bunrui, but each branch holds its own literals, so
                    ' editing one leaves the others unchanged.
                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 5

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 6

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' Tbl_CustomerHyakaten1Info gives 23 and 24, the same pair as Tbl_Saiken further
                ' down. Tbl_CustomerHyakaten02Info right after it gives 27 and 28, so the two
                ' Hyakaten customer tables cannot share one count.
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 23

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 24

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' Of the Tbl_Customer cases after Tbl_CustomerCommonInfo, this one has the largest
                ' counts: 27 for Style_All and 28 text boxes.
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 27

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 28

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' Tbl_CustomerKaguInfo and Tbl_CustomerSportsInfo both give 12 and 13, but their
                ' goods counterparts differ from each other: Tbl_GoodsKaguInfo gives 10 and 11,
                ' and Tbl_GoodsSportsInfo gives 16 and 17. This code does not keep a customer
                ' table and the goods table of the same name in step.
                Case NSDSystemTable.TableNo.Tbl_CustomerKaguInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 12

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 13

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' Tbl_CustomerKashiInfo, Tbl_CustomerGyousaiInfo, Tbl_CustomerTypeEInfo and
                ' Tbl_Bikou all return 14 and 15. A field change in one of these four tables must
                ' be made only in its own case, because the matching numbers elsewhere are
                ' separate literals.
                Case NSDSystemTable.TableNo.Tbl_CustomerKashiInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 14

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 15

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' With Style_CheckBoxCount this returns 0 like its neighbours. A Style_All of 14
                ' therefore means 15 text boxes and nothing else.
                Case NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 14

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 15

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' Tbl_CustomerTypeCInfo returns 8 and 9, the same as Tbl_Tantousya.
                ' Tbl_GoodsTypeCInfo below returns 9 and 10, one higher in each style.
                Case NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 8

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 9

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' Tbl_CustomerTypeEInfo gives 14 and 15, while Tbl_GoodsTypeEInfo gives 12 and 13.
                ' The Type E customer and goods tables differ by two in both styles.
                Case NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 14

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 15

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' Asked for Style_TextBoxCount, this returns 13, which is the Style_All count of
                ' 12 plus one.
                Case NSDSystemTable.TableNo.Tbl_CustomerSportsInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 12

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 13

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' With Style_TextBoxCount this returns 25, one more than the Style_All count of
                ' 24. Tbl_GoodsTurnaroundInfo returns only 12 and 13, so the two Turnaround tables
                ' share no values.
                Case NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 24

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 25

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' Tbl_GoodsCommonInfo has the largest counts of all the Tbl_Goods cases, 29 and
                ' 30. Unlike Tbl_CustomerCommonInfo it has no check boxes, so it keeps the
                ' one-more rule in its plain form: 30 text boxes plus 0 check boxes is 29 plus
                ' one.
                Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 29

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 30

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' The two Hyakaten goods tables share 11 and 12, while the matching customer
                ' tables give 23 and 27 for Style_All. Each of the four values is typed out
                ' separately.
                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 11

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 12

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' Worked through: a call for Tbl_GoodsHyakaten02Info with Style_CheckBoxCount
                ' returns 0, and with the default style returns 11.
                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 11

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 12

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' Tbl_GoodsKaguInfo gives 10 and 11, two below the 12 and 13 of
                ' Tbl_CustomerKaguInfo.
                Case NSDSystemTable.TableNo.Tbl_GoodsKaguInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 10

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 11

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' Tbl_GoodsKashiInfo gives 12 and 13, while Tbl_CustomerKashiInfo gives 14 and 15.
                Case NSDSystemTable.TableNo.Tbl_GoodsKashiInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 12

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 13

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' Tbl_GoodsGyousaiInfo and Tbl_GoodsTypeCInfo both return 9 and 10. Apart from the
                ' two sales tables, these are the smallest goods counts except for
                ' Tbl_GoodsSeinouInfo and Tbl_GoodsGALDENEXInfo.
                Case NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 9

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 10

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                Case NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 9

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 10

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' Tbl_GoodsTypeEInfo joins Tbl_GoodsKashiInfo, Tbl_GoodsTurnaroundInfo and
                ' Tbl_GoodsSagawaInfo in returning 12 and 13.
                Case NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 12

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 13

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' Tbl_GoodsSportsInfo gives 16 and 17, the second largest goods counts after
                ' Tbl_GoodsCommonInfo.
                Case NSDSystemTable.TableNo.Tbl_GoodsSportsInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 16

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 17

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                Case NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 12

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 13

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' Tbl_GoodsGALDENEXInfo returns 6 and 7. Among the goods tables only
                ' Tbl_GoodsSeinouInfo, at 5 and 6, is smaller.
                Case NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 6

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 7

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' Tbl_GoodsSagawaInfo returns 12 for Style_All and 13 for Style_TextBoxCount, the
                ' same values as three other goods tables.
                Case NSDSystemTable.TableNo.Tbl_GoodsSagawaInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 12

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 13

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' Tbl_GoodsSeinouInfo gives 5 and 6, the smallest of the goods tables.
                Case NSDSystemTable.TableNo.Tbl_GoodsSeinouInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 5

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 6

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select

                ' Tbl_GoodsYubinInfo gives 15 and 16. No other table in this function uses this
                ' pair.
                Case NSDSystemTable.TableNo.Tbl_GoodsYubinInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 15

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 16

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' Tbl_OtodokeInfo returns 11 and 12, while Tbl_CustomerOtodokeListInfo above
                ' returns 5 and 6. The two are separate cases and share no value.
                Case NSDSystemTable.TableNo.Tbl_OtodokeInfo

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 11

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 12

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' Tbl_Tantousya returns 8 and 9, the same pair as Tbl_CustomerTypeCInfo.
                Case NSDSystemTable.TableNo.Tbl_Tantousya

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 8

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 9

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' Tbl_Bikou gives 14 and 15 and, like every case here except the two sales tables,
                ' does not look at IntVal_DataNo.
                Case NSDSystemTable.TableNo.Tbl_Bikou

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 14

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 15

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' Tbl_NyuukinStyle returns 5 and 6. Its name is spelled differently from the two
                ' Tbl_Nyukin cases below, and each is its own TableNo member with its own
                ' literals.
                Case NSDSystemTable.TableNo.Tbl_NyuukinStyle

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 5

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 6

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' Tbl_NyukinDenpyou and Tbl_NyukinMeisai have fixed counts: 10 and 11 for this
                ' one, and 7 and 8 for the next. Unlike the two Uriage tables, neither reads
                ' IntVal_DataNo.
                Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 10

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 11

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' With Style_All this returns 7, so the text box count of 8 is 7 plus one, with no
                ' check boxes.
                Case NSDSystemTable.TableNo.Tbl_NyukinMeisai

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 7

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 8

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' Tbl_Saiken gives 23 and 24, the same pair as Tbl_CustomerHyakaten1Info.
                Case NSDSystemTable.TableNo.Tbl_Saiken

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 23

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 24

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' This is the other table with a check box, and it has just one. Its text box
                ' count equals its Style_All count, 28 and 28, and the single check box supplies
                ' the extra one: 28 + 1 = 28 + 1.
                Case NSDSystemTable.TableNo.Tbl_Tanka

                    ' Asked for each style in turn, this branch gives 28, 28 and 1. A caller that
                    ' adds 1 to the Style_All count to get the text box count, which works for
                    ' most tables, would get 29 here, one too many.
                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 28

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 28

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 1

                    End Select
                ' Tbl_Bunrui returns 5 and 6, among the smallest of the fixed tables.
                Case NSDSystemTable.TableNo.Tbl_Bunrui

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 5

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 6

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' Tbl_ZipCode gives 11 and 12, the same as Tbl_OtodokeInfo and the two Hyakaten
                ' goods tables.
                Case NSDSystemTable.TableNo.Tbl_ZipCode

                    Select Case IntVal_MaxStyle

                        Case NSD_MAX_INDEX_STYLE.Style_All

                            LIntOut_Max = 11

                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                            LIntOut_Max = 12

                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                            LIntOut_Max = 0

                    End Select
                ' The sales slip count also depends on IntVal_DataNo, which must lie in 0 to 9.
                ' Any other value matches no case, and the function then returns 0 for every
                ' style. No data kind on this table has check boxes, so each text box count is one
                ' more than its Style_All count.
                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou

                    ' IntVal_DataNo picks one of ten blocks. For example, IntVal_DataNo = 2 with
                    ' Style_TextBoxCount returns 47, while -1 or 10 matches no Case and leaves 0.
                    ' Each kind needs its own Case, and an unlisted kind cannot be told apart from
                    ' a kind with no fields.
                    Select Case IntVal_DataNo

                        ' Data kind 0 gives the slip table its smallest counts, 11 and 12. Every
                        ' other kind here has at least 24.
                        Case 0

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 11

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 12

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        ' Data kind 1 returns 41 for Style_All and 42 text boxes.
                        Case 1

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 41

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 42

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        ' Data kind 2 gives 46 and 47, one below the 47 and 48 of data kind 9. The
                        ' two must not be mixed up when either is edited.
                        Case 2

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 46

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 47

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        ' Data kind 3 returns 34 and 35.
                        Case 3

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 34

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 35

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        Case 4

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    ' Data kind 4 gives the largest counts anywhere in this
                                    ' function, 64 for Style_All and 65 text boxes.
                                    LIntOut_Max = 64

                                ' The text box count here, 65, is the largest value this function
                                ' can return for any table, kind or style.
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 65

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        ' Data kind 5 returns 38 and 39.
                        Case 5

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 38

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 39

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        ' Data kind 6 gives 24 and 25, the second smallest slip counts after data
                        ' kind 0.
                        Case 6

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 24

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 25

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        ' Data kinds 7 and 8 are close but not equal: 32 and 33 here, and 31 and
                        ' 32 for kind 8.
                        Case 7

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 32

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 33

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        Case 8

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 31

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 32

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        ' Data kind 9 is the last listed. Any IntVal_DataNo above it reaches End
                        ' Select with LIntOut_Max still 0.
                        Case 9

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 47

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 48

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select
                    End Select

                ' The sales detail table is keyed by the same IntVal_DataNo as the sales slip
                ' table above, with the same range of 0 to 9. A new data kind needs a case in both
                ' tables, or the table without it returns 0 for that kind. As on the slip table,
                ' no data kind here has check boxes.
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai

                    ' The detail counts for each data kind are not derived from the slip counts,
                    ' so both must be looked up. For data kind 4 the slip gives 64 and the detail
                    ' 40, and for data kind 0 they give 11 and 4.
                    Select Case IntVal_DataNo

                        ' Data kind 0 here gives 4 and 5. The 4 is the smallest nonzero Style_All
                        ' count anywhere in this function.
                        Case 0

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 4

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 5

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        ' Data kind 1 returns 24 and 25, and data kinds 2 and 3 below drop by one
                        ' each time to 23 and 22.
                        Case 1

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 24

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 25

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        Case 2

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 23

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 24

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        Case 3

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 22

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 23

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        ' Data kind 4 gives the detail table its largest counts, 40 and 41, just
                        ' as it gives the slip table its largest.
                        Case 4

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 40

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 41

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        ' Data kinds 5 and 7 share 19 and 20, with data kind 6 between them one
                        ' lower at 18 and 19.
                        Case 5

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 19

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 20

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        Case 6

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 18

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 19

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        Case 7

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 19

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 20

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select

                        ' Data kind 8 returns 27 and 28.
                        Case 8

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 27

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 28

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select
                        ' Data kind 9 returns 29 and 30. A data kind past 9 falls through both
                        ' inner Selects, and the function returns 0.
                        Case 9

                            Select Case IntVal_MaxStyle

                                Case NSD_MAX_INDEX_STYLE.Style_All

                                    LIntOut_Max = 29

                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount

                                    LIntOut_Max = 30

                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount

                                    LIntOut_Max = 0

                            End Select
                    End Select
            End Select
        Catch ex As Exception

        End Try

        ' Assigning to the function name sets the return value, and this is the only way out of
        ' the function. Every path therefore returns LIntOut_Max as last set, which is 0 unless a
        ' branch above assigned it. An exception inside the Try block is caught and not passed on,
        ' and the value held at that moment is returned.
        GetTableFieldMaxCount = LIntOut_Max

    End Function
End Class
