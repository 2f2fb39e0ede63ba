Partial Public Class NSDSystemTableWrite
    Implements IDisposable


    ''' <summary>
    ''' テーブルデータの書き込み可能な項目数を返す
    ''' </summary>
    ''' <param name="IntVal_TableNo">テーブル№を指定</param>
    ''' <param name="IntVal_DataNo">データNoを指定(必要な時のみ指定)</param>
    ''' <param name="IntVal_MaxStyle">取得方法(NSD_MAX_INDEX_STYLE参照)</param>
    ''' <param name="IntVal_HeaderFooter">ヘッダーフッタ情報取得方法</param>
    ''' <returns>取得した最大数</returns>
    Public Function GetTableFieldMaxCount(ByVal IntVal_TableNo As NSDSystemTable.TableNo, _
                              ByVal IntVal_DataNo As Integer, _
                              Optional ByVal IntVal_MaxStyle As NSD_MAX_INDEX_STYLE = NSD_MAX_INDEX_STYLE.Style_All, _
                              Optional ByVal IntVal_HeaderFooter As NSD_HEADER_FOOTER_MAX_INDEX_STYLE = NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal _
                              ) As Integer
        ' Every count is a fixed number written into this method. Nothing is read from the table
        ' itself, so a field added to or removed from a record type must also be changed here by
        ' hand.
        Dim intRet As Integer

        '戻り値初期化
        intRet = 0
        ' No Case matches for a table number not listed below, a style other than the three
        ' handled, or a slip layout outside 0 to 9. The result then stays at the initial 0, so a
        ' caller that loops up to the returned count simply does no work.
        Try
            ' IntVal_DataNo is read only for the sales slip and slip-line tables. For every other
            ' table it is ignored, so any value may be passed.
            Select Case IntVal_TableNo
                ' The three styles are separate constants with no arithmetic between them.
                ' Changing one count does not adjust the others, so each must be kept in step with
                ' the record on its own.
                Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                    ' The style choice is repeated inside every table case. A new
                    ' NSD_MAX_INDEX_STYLE value must be added to each inner Select block, or it
                    ' yields 0 for every table where it is missing.
                    Select Case IntVal_MaxStyle
                        ' Style_All is the declared default of the optional argument, so a call
                        ' that passes only a table number and a data number lands on this Case.
                        ' For Tbl_CustomerCommonInfo it returns 39, the largest Style_All count of
                        ' any table handled outside the two sales slip tables.
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 39
                        ' Here the text-box count of 37 is two below the Style_All count of 39. In
                        ' most blocks further down it is one above, so no fixed offset between the
                        ' two styles holds across tables. Each style has to be read from its own
                        ' Case.
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 37
                        ' Only this table and the unit-price table report check-box fields; every
                        ' other table returns 0 for this style.
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            ' The Style_All value is not the sum of the other two styles for this
                            ' table. The text-box count of 37 plus the check-box count of 3 gives
                            ' 40, against the 39 returned by Style_All.
                            intRet = 3
                    End Select
                ' Worked example: GetTableFieldMaxCount(Tbl_CustomerOtodokeListInfo, 0) takes the
                ' default Style_All and returns 5, while passing Style_TextBoxCount returns 6.
                ' This is the pattern most blocks in this method follow, with the text-box count
                ' one above the Style_All count.
                Case NSDSystemTable.TableNo.Tbl_CustomerOtodokeListInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 5
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 6
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            ' Assigning 0 gives the same result as leaving this Case out, because
                            ' intRet already starts at 0. The explicit line keeps every table's
                            ' block listing all three styles in the same order.
                            intRet = 0
                    End Select
                ' The two tables whose names end in 1 and 02 do not share counts on the customer
                ' side. This block returns 23 and 24, and the next returns 27 and 28, so each
                ' needs its own figures.
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 23
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 24
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' For this table a caller that loops from 1 up to the returned count visits 27
                ' positions under Style_All and 28 under Style_TextBoxCount.
                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 27
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 28
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Tbl_CustomerKaguInfo returns 12 and 13, the same pair as Tbl_CustomerSportsInfo
                ' further down. The two blocks hold separate literals, so a change made to one
                ' leaves the other as it is.
                Case NSDSystemTable.TableNo.Tbl_CustomerKaguInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 12
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 13
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Tbl_CustomerKashiInfo, Tbl_CustomerGyousaiInfo and Tbl_CustomerTypeEInfo all
                ' return 14 under Style_All and 15 for text boxes. Each has its own block, so
                ' their counts can drift apart if only one is edited.
                Case NSDSystemTable.TableNo.Tbl_CustomerKashiInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 14
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 15
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                Case NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 14
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 15
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' After the delivery list table, this is the smallest customer table, with 8
                ' fields under Style_All and 9 text boxes.
                Case NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 8
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 9
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                Case NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 14
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 15
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' The sports customer table returns 12 and 13. These are the same values as the
                ' furniture-named Kagu block above, but they are kept in a separate Case.
                Case NSDSystemTable.TableNo.Tbl_CustomerSportsInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 12
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 13
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' At 24 and 25, the turnaround customer table is the third largest customer table
                ' here. It comes after the common table at 39 and the 02 table at 27.
                Case NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 24
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 25
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' The goods tables start here. Tbl_GoodsCommonInfo returns 29 and 30, the largest
                ' of them. The goods tables after it range under Style_All from 5 for
                ' Tbl_GoodsSeinouInfo to 16 for Tbl_GoodsSportsInfo.
                Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 29
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 30
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Unlike the two customer tables with the same suffixes, the goods tables numbered
                ' 1 and 02 return identical counts, 11 under Style_All and 12 for text boxes. Each
                ' block still holds its own literals.
                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 11
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 12
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 11
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 12
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Tbl_GoodsKaguInfo returns 10 and 11. This is two fewer in each style than the
                ' customer Kagu table above, so the two tables cannot share one count.
                Case NSDSystemTable.TableNo.Tbl_GoodsKaguInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 10
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 11
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Tbl_GoodsKashiInfo returns 12 and 13, which is two fewer in each style than the
                ' 14 and 15 returned for the customer Kashi table.
                Case NSDSystemTable.TableNo.Tbl_GoodsKashiInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 12
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 13
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Tbl_GoodsGyousaiInfo and Tbl_GoodsTypeCInfo both return 9 under Style_All and 10
                ' for text boxes. These are the smallest goods counts apart from the GALDENEX and
                ' Seinou tables.
                Case NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 9
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 10
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                Case NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 9
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 10
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                Case NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 12
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 13
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' At 16 and 17, the sports goods table is the largest goods table after
                ' Tbl_GoodsCommonInfo. This also sets the upper bound among the goods-specific
                ' tables.
                Case NSDSystemTable.TableNo.Tbl_GoodsSportsInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 16
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 17
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                Case NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 12
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 13
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Tbl_GoodsGALDENEXInfo has 6 fields under Style_All and 7 text boxes. It is one
                ' of the two smallest goods tables.
                Case NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 6
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 7
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                Case NSDSystemTable.TableNo.Tbl_GoodsSagawaInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 12
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 13
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Tbl_GoodsSeinouInfo returns 5 and 6, the smallest goods counts. The same pair is
                ' returned for Tbl_CustomerOtodokeListInfo, Tbl_NyuukinStyle and Tbl_Bunrui.
                Case NSDSystemTable.TableNo.Tbl_GoodsSeinouInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 5
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 6
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Tbl_GoodsYubinInfo returns 15 and 16, just below the sports goods table.
                Case NSDSystemTable.TableNo.Tbl_GoodsYubinInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 15
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 16
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' The tables from here to Tbl_ZipCode do not belong to the customer or goods
                ' groups. Each is still a fixed pair of counts that ignores IntVal_DataNo.
                Case NSDSystemTable.TableNo.Tbl_OtodokeInfo
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 11
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 12
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Tbl_Tantousya returns 8 under Style_All and 9 text boxes.
                Case NSDSystemTable.TableNo.Tbl_Tantousya
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 8
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 9
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Tbl_Bikou returns 14 and 15, the same pair as three of the customer tables
                ' above.
                Case NSDSystemTable.TableNo.Tbl_Bikou
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 14
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 15
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                Case NSDSystemTable.TableNo.Tbl_NyuukinStyle
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 5
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 6
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Tbl_NyukinDenpyou and Tbl_NyukinMeisai each return one fixed pair, 10 and 11
                ' here and 7 and 8 below. This differs from the two sales slip tables at the end
                ' of the method, whose counts depend on the layout number.
                Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 10
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 11
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                Case NSDSystemTable.TableNo.Tbl_NyukinMeisai
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 7
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 8
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Tbl_Saiken returns 23 and 24, the same values as Tbl_CustomerHyakaten1Info.
                Case NSDSystemTable.TableNo.Tbl_Saiken
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 23
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 24
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' For the unit-price table the check-box count of 1 is kept apart from the total
                ' of 28. A caller that needs both kinds of field asks for each style separately.
                Case NSDSystemTable.TableNo.Tbl_Tanka
                    ' This is the only table in the method where Style_All and Style_TextBoxCount
                    ' return the same value, 28 in both cases.
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 28
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 28
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 1
                    End Select
                Case NSDSystemTable.TableNo.Tbl_Bunrui
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 5
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 6
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select
                ' Tbl_ZipCode returns 11 and 12. It is the last fixed-count table before the
                ' layout-dependent slip tables.
                Case NSDSystemTable.TableNo.Tbl_ZipCode
                    Select Case IntVal_MaxStyle
                        Case NSD_MAX_INDEX_STYLE.Style_All
                            intRet = 11
                        Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                            intRet = 12
                        Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                            intRet = 0
                    End Select

                ' The sales slip has ten layouts, chosen by IntVal_DataNo from 0 to 9, and each
                ' has its own counts. Under Style_All they run from 11 for layout 0 up to 64 for
                ' layout 4.
                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    ' A layout number below 0 or above 9 matches no Case here and gives 0 for
                    ' every style.
                    Select Case IntVal_DataNo
                        ' Worked example: GetTableFieldMaxCount(Tbl_UriageDenpyou, 0) uses the
                        ' default style and returns 11, and the same call with Style_TextBoxCount
                        ' returns 12. Layout 0 is the smallest slip layout.
                        Case 0
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 11
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 12
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    ' Every slip layout from 0 to 9 returns 0 for the check-box
                                    ' style. This style therefore gives the same answer whichever
                                    ' layout number is passed for this table.
                                    intRet = 0
                            End Select
                        ' Layout 1 returns 41 and 42. Moving from layout 0 to layout 1 changes the
                        ' Style_All count from 11 to 41, so the layout number has a large effect
                        ' on the result.
                        Case 1
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 41
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 42
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        ' Layout 2 returns 46 and 47.
                        Case 2
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 46
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 47
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        ' Layout 3 returns 34 and 35.
                        Case 3
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 34
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 35
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        ' Layout 4 has the largest counts of any table in this method, 64 and 65,
                        ' so it bounds the size any caller needs when sizing arrays from these
                        ' values.
                        Case 4
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 64
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 65
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        ' Layout 5 returns 38 and 39.
                        Case 5
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 38
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 39
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        ' Layout 6 returns 24 and 25, the smallest slip counts after layout 0.
                        Case 6
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 24
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 25
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        ' Layouts 7 and 8 return 32 and 33, then 31 and 32. The two are close but
                        ' not equal, so they are kept as separate Cases.
                        Case 7
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 32
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 33
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        Case 8
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 31
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 32
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        ' Layout 9 returns 47 and 48. These are the second largest slip counts,
                        ' after layout 4.
                        Case 9
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 47
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 48
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                    End Select

                ' Slip lines use the same 0 to 9 layout numbers as the slip table above, but their
                ' counts differ. Under Style_All they run from 4 for layout 0 up to 40 for layout
                ' 4.
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                    ' As with the slip table, a layout number outside 0 to 9 gives 0 for every
                    ' style.
                    Select Case IntVal_DataNo
                        ' For each layout number from 0 to 9, the slip-line count under Style_All
                        ' is smaller than the slip count for the same layout. For example, layout
                        ' 0 gives 4 here against 11 for the slip, and layout 9 gives 29 against
                        ' 47.
                        Case 0
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 4
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 5
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        ' Layouts 1, 2 and 3 return 24, 23 and 22 under Style_All. Each is one
                        ' less than the layout before, with text-box counts one above in each
                        ' case.
                        Case 1
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 24
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 25
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        Case 2
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 23
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 24
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        Case 3
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 22
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 23
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        ' Layout 4 is also the widest slip-line layout, with 40 fields in total
                        ' and 41 text boxes.
                        Case 4
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 40
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 41
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        ' Layouts 5 and 7 both return 19 and 20, but they are separate Cases, so
                        ' either can change without touching the other.
                        Case 5
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 19
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 20
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        ' Layout 6 returns 18 and 19, the smallest slip-line counts apart from
                        ' layout 0.
                        Case 6
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 18
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 19
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        Case 7
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 19
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 20
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        ' Layout 8 returns 27 and 28. For this layout the slip line comes closest
                        ' to its slip counterpart, 27 against 31.
                        Case 8
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 27
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 28
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                        ' Layout 9 returns 29 and 30, the second largest slip-line counts after
                        ' layout 4. This matches the ordering seen for the slip table.
                        Case 9
                            Select Case IntVal_MaxStyle
                                Case NSD_MAX_INDEX_STYLE.Style_All
                                    intRet = 29
                                Case NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                                    intRet = 30
                                Case NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                                    intRet = 0
                            End Select
                    End Select
            End Select

        Catch ex As Exception

        End Try

        ' A result of 0 can mean two things. The table has no fields of the requested kind, as
        ' with most check-box counts, or the table, style or layout number was not recognised. The
        ' value alone does not tell these apart.
        Return intRet
    End Function



End Class
