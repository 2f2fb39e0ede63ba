' Classifies item numbers from old-format slip files. It assigns a header, detail or footer style
' to each item of a sports slip, and it reports whether an item holds a numeric value for each
' slip genre. Each lookup is a fixed Select Case table keyed by item index. An index the table
' does not list falls through to a default: Style_Nothing for styles and False for numeric checks.
' IsOldDataNumeric reads the header kind and slip style from the passed read-data info and sends
' the index to the matching per-genre table. Every method catches and discards exceptions, so each
' one returns its default rather than throwing.
Partial Public Class NSD_OLD_FILE_CONVERT
    Implements System.IDisposable

#Region "ヘッダースタイル変換"

#Region "Sportsジャンル"


    ''' <summary>
    ''' スポーツ用ヘッダースタイル取得
    ''' </summary>
    ''' <param name="IntVal_Style">伝票スタイルNo</param>
    ''' <param name="IntVal_No">項目番号</param>
    ''' <returns>項目スタイル</returns>
    Private Function GetOldDataHeaderStyle_Sports(IntVal_Style As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO, IntVal_No As Integer) As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE
        ' Starts as Style_Nothing. It stays that way for any style other than the two handled
        ' below, and for any index outside that style's table, such as a negative index or 45
        ' under D_Unknown.
        Dim IntRtn As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing

        ' Any exception inside is swallowed by the empty Catch, and the current IntRtn (normally
        ' Style_Nothing) is returned.
        Try
            ' Only two slip styles have tables here. Any other NSD_DENPYOU_KIND_STYLE_NO value
            ' matches no Case and yields Style_Nothing.
            Select Case IntVal_Style

                ' Layout for the unknown style: items 0–17 are header, 18–29 are detail (Meisai),
                ' 30–42 are footer, 43 is detail again and 44 is footer. The table ends at 44.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Unknown
                    ' Select Case takes the first matching branch. Moving an index means editing
                    ' its existing Case, not adding a duplicate later one, because a later Case
                    ' for the same number is never reached.
                    Select Case IntVal_No
                        ' The single-value Cases and ranges from 0 to 17 all give Style_Header.
                        ' The split into many branches changes nothing about the result.
                        Case 0
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 1 To 6
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 7
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 8
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 9
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 10 To 15
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 16
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 17
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                        ' The detail block starts at 18. Example: index 22 matches this Case group
                        ' and returns Style_Meisai.
                        Case 18
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 19
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 20
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 21
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 22
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 23
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                        Case 24 To 25
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 26
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                        Case 27
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 28 To 29
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                        ' The footer block begins at 30 and runs through 42, apart from the
                        ' exception at 43 below.
                        Case 30 To 33
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 34
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 35
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 36
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 37
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 38
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 39
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 40
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 41
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 42
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        ' Index 43 lies between footer items but is classified as a detail item.
                        ' Example: 42 gives Style_Footer, 43 gives Style_Meisai and 44 gives
                        ' Style_Footer.
                        Case 43
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        ' 44 is the last index this style knows. Index 45 or higher matches
                        ' nothing, so the function returns Style_Nothing.
                        Case 44
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                    End Select

                ' The five-line layout has a longer detail block than D_Unknown: items 0–17 are
                ' header, 18–35 are detail, 36–48 are footer, 49 is detail and 50 is footer.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_5Line

                    ' Same first-match rule as above. Each index from 0 to 50 appears in exactly
                    ' one Case.
                    Select Case IntVal_No
                        Case 0
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 1 To 6
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 7
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 8
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 9
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 10 To 15
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 16
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                        Case 17
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                        ' Detail items 18 through 35 are spread over single values and short
                        ' ranges (30–31, 34–35). All of them map to Style_Meisai.
                        Case 18
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 19
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 20
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 21
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 22
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 23
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 24
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 25
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 26
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 27
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 28
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 29
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 30 To 31
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 32
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 33
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 34 To 35
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                        ' The footer starts at 36 here, six items later than in D_Unknown, because
                        ' the detail block is six items longer.
                        Case 36 To 39
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 40
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 41
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 42
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 43
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 44
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 45
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 46
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 47
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Case 48
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        ' As in D_Unknown, one index near the end of the footer block (49 here) is
                        ' classified as detail. Index 50 returns to footer, and 51 or higher
                        ' returns Style_Nothing.
                        Case 49
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Case 50
                            IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                    End Select

            End Select

        Catch ex As Exception

        Finally

        End Try

        ' The result is always returned from here, including after a swallowed exception.
        Return IntRtn

    End Function

#End Region

#End Region

#Region "Number:項目の値が数値の場合True"

    ''' <summary>
    ''' 数字項目か？
    ''' </summary>
    Private Function IsOldDataNumeric(ByVal ClsVal_Info As NSD_Denpyo_ReadData_Info, ByVal IntVal_No As Integer) As Boolean

        ' False is both the default answer and the result for any header kind or index that no
        ' table marks as numeric.
        Dim BlnRtn As Boolean = False

        ' ClsVal_Info or its Cls_Csv_Info being Nothing raises inside the Try. The empty Catch
        ' turns that into a False result instead of an error.
        Try
            ' Dispatches on the slip header kind stored in the CSV info. Header kinds not listed
            ' here match no Case and give False.
            Select Case ClsVal_Info.Cls_Csv_Info.Int_DenpyouHeaderKind

                ' Each genre table takes only the item index. Indices are genre-specific, so the
                ' same number can be numeric in one genre and not in another. For example, 31 is
                ' numeric for Hyakaten01 but not for Hyakaten02.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    BlnRtn = IsOldDataNumeric_Hyakaten01(IntVal_No)

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    BlnRtn = IsOldDataNumeric_Hyakaten02(IntVal_No)

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    BlnRtn = IsOldDataNumeric_Kagu(IntVal_No)

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    BlnRtn = IsOldDataNumeric_Kashi(IntVal_No)

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    BlnRtn = IsOldDataNumeric_Gyousai(IntVal_No)

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    BlnRtn = IsOldDataNumeric_TypeC(IntVal_No)

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    BlnRtn = IsOldDataNumeric_TypeE(IntVal_No)

                ' Sports is the only genre whose check also takes the slip style
                ' (Int_DenpyouStyle). It is not a single table per genre, so it gets the style as
                ' well as the index.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    BlnRtn = IsOldDataNumeric_Sports(ClsVal_Info.Cls_Csv_Info.Int_DenpyouStyle, IntVal_No)

            End Select

        Catch ex As Exception

        Finally

        End Try

        ' Whatever the genre method returned, or False after an exception, is passed back
        ' unchanged.
        Return BlnRtn

    End Function

#Region "ジャンル毎"

#Region "ジャンル：百貨店01"

    ''' <summary>
    ''' Numeric-item table for the first department-store genre. True only for indices 31–33, 35–37,
    ''' 40–42 and 53–58. Every other listed index (0–64) has an empty branch and stays False, and
    ''' indices outside 0–64 match nothing and are also False.
    ''' </summary>
    Private Function IsOldDataNumeric_Hyakaten01(IntVal_No As Integer) As Boolean
        Dim BlnRtn As Boolean = False

        Try
            ' The empty Cases are not redundant. Because Select Case stops at the first match, an
            ' index listed in an empty branch cannot be made True by a later Case. To change an
            ' index, edit its own branch.
            Select Case IntVal_No
                Case 0
                Case 1 To 2
                Case 3 To 4
                Case 5 To 6
                Case 7 To 8
                Case 9 To 10
                Case 11 To 12
                Case 13 To 15
                Case 16
                Case 17 To 18

                Case 19 To 20
                Case 21
                Case 22
                Case 23
                Case 24
                Case 25
                Case 26

                ' 27–30 and 34 sit among the numeric items but have empty branches, so they report
                ' False. Example: 33 gives True, 34 gives False and 35 gives True.
                Case 27 To 28
                Case 29 To 30
                Case 31
                    BlnRtn = True
                Case 32
                    BlnRtn = True
                Case 33
                    BlnRtn = True
                Case 34
                Case 35
                    BlnRtn = True
                Case 36
                    BlnRtn = True
                Case 37
                    BlnRtn = True
                Case 38 To 39
                Case 40
                    BlnRtn = True
                Case 41
                    BlnRtn = True
                Case 42
                    BlnRtn = True
                Case 43 To 44

                Case 45 To 48

                ' 53–58 form the second run of numeric items. The trailing indices 59–64 have
                ' empty branches and return False.
                Case 49 To 52
                Case 53
                    BlnRtn = True
                Case 54
                    BlnRtn = True
                Case 55
                    BlnRtn = True
                Case 56
                    BlnRtn = True
                Case 57
                    BlnRtn = True
                Case 58
                    BlnRtn = True
                Case 59 To 62

                Case 63

                Case 64

            End Select

        Catch ex As Exception

        Finally

        End Try

        Return BlnRtn

    End Function

#End Region

#Region "ジャンル：百貨店02"

    ''' <summary>
    ''' Numeric-item table for the second department-store genre, covering indices 0–71. True only
    ''' for 38, 40, 42–47 and 62–69. All other indices, including 70–71 and anything outside the
    ''' table, return False.
    ''' </summary>
    Private Function IsOldDataNumeric_Hyakaten02(IntVal_No As Integer) As Boolean
        Dim BlnRtn As Boolean = False

        Try
            Select Case IntVal_No
                Case 0
                Case 1 To 2
                Case 3 To 4
                Case 5 To 6
                Case 7 To 8
                Case 9 To 10
                Case 11 To 12
                Case 13 To 14
                Case 15 To 16
                Case 17 To 18

                Case 19
                Case 20

                Case 21 To 22
                Case 23 To 24
                Case 25 To 26

                Case 27
                Case 28
                Case 29
                Case 30
                Case 31
                Case 32
                Case 33
                ' 39 and 41 are deliberately left between numeric items with empty branches.
                ' Example: 38 gives True, 39 gives False, 40 gives True, 41 gives False and 42
                ' gives True.
                Case 34 To 35
                Case 36 To 37
                Case 38
                    BlnRtn = True
                Case 39
                Case 40
                    BlnRtn = True
                Case 41
                Case 42
                    BlnRtn = True
                Case 43
                    BlnRtn = True
                Case 44
                    BlnRtn = True
                Case 45
                    BlnRtn = True
                Case 46
                    BlnRtn = True
                Case 47
                    BlnRtn = True
                ' 48–61 are all non-numeric. The second numeric run starts only at 62.
                Case 48 To 49

                Case 50 To 54
                Case 55 To 57
                Case 58 To 61
                Case 62
                    BlnRtn = True
                Case 63
                    BlnRtn = True
                Case 64
                    BlnRtn = True
                Case 65
                    BlnRtn = True
                Case 66
                    BlnRtn = True
                Case 67
                    BlnRtn = True
                Case 68
                    BlnRtn = True
                Case 69
                    BlnRtn = True
                Case 70
                Case 71

            End Select

        Catch ex As Exception

        Finally

        End Try

        Return BlnRtn

    End Function

#End Region

#Region "ジャンル：家具"

    ''' <summary>
    ''' Numeric-item table for the furniture genre, covering indices 0–44. True only for 20–21,
    ''' 24–29 and 36–41. Indices 22–23 and 30–35 break up the numeric runs and return False, as do
    ''' 42–44 and anything unlisted.
    ''' </summary>
    Private Function IsOldDataNumeric_Kagu(IntVal_No As Integer) As Boolean
        Dim BlnRtn As Boolean = False

        Try
            Select Case IntVal_No
                Case 0
                Case 1 To 4
                Case 5
                Case 6 To 7
                Case 8
                Case 9 To 11
                Case 12
                Case 13
                Case 14
                Case 15
                Case 16
                Case 17
                Case 18
                Case 19
                Case 20
                    BlnRtn = True
                Case 21
                    BlnRtn = True
                ' 22–23 fall inside the first numeric stretch but report False. Example: 21 gives
                ' True, 22 gives False and 24 gives True.
                Case 22 To 23
                Case 24
                    BlnRtn = True
                Case 25
                    BlnRtn = True
                Case 26
                    BlnRtn = True
                Case 27
                    BlnRtn = True
                Case 28
                    BlnRtn = True
                Case 29
                    BlnRtn = True
                Case 30 To 31

                Case 32 To 33
                Case 34 To 35
                Case 36
                    BlnRtn = True
                Case 37
                    BlnRtn = True
                Case 38
                    BlnRtn = True
                Case 39
                    BlnRtn = True
                Case 40
                    BlnRtn = True
                Case 41
                    BlnRtn = True
                Case 42
                Case 43
                Case 44

            End Select

        Catch ex As Exception

        Finally

        End Try

        Return BlnRtn

    End Function

#End Region

#Region "ジャンル：貸紙"

    ''' <summary>
    ''' Numeric-item table for the Kashi genre, covering indices 0–49. True only for 23–28, 31–33
    ''' and 43–47. 29–30 and 34–42 sit between these runs and return False, as do 48–49 and indices
    ''' outside the table.
    ''' </summary>
    Private Function IsOldDataNumeric_Kashi(IntVal_No As Integer) As Boolean
        Dim BlnRtn As Boolean = False

        Try
            Select Case IntVal_No
                Case 0
                Case 1 To 3
                Case 4
                Case 5
                Case 6 To 7
                Case 8
                Case 9 To 11
                Case 12
                Case 13
                Case 14
                Case 15
                Case 16
                Case 17 To 18
                Case 19 To 20
                Case 21 To 22
                Case 23
                    BlnRtn = True
                Case 24
                    BlnRtn = True
                Case 25
                    BlnRtn = True
                Case 26
                    BlnRtn = True
                Case 27
                    BlnRtn = True
                Case 28
                    BlnRtn = True
                Case 29 To 30

                Case 31
                    BlnRtn = True
                Case 32
                    BlnRtn = True
                Case 33
                    BlnRtn = True
                Case 34 To 35

                ' 36 through 42 each have their own empty branch, so they all return False. The
                ' final numeric run starts at 43.
                Case 36
                Case 37
                Case 38
                Case 39
                Case 40
                Case 41
                Case 42
                Case 43
                    BlnRtn = True
                Case 44
                    BlnRtn = True
                Case 45
                    BlnRtn = True
                Case 46
                    BlnRtn = True
                Case 47
                    BlnRtn = True
                Case 48
                Case 49

            End Select

        Catch ex As Exception

        Finally

        End Try

        Return BlnRtn

    End Function

#End Region

#Region "ジャンル：行催(案内状)"

    ''' <summary>
    ''' Numeric-item table for the Gyousai genre, covering indices 0–39. True only for 22–25, 27–28
    ''' and 34–37. Index 26 interrupts the first run, and 29–33, 38–39 and unlisted indices return
    ''' False.
    ''' </summary>
    Private Function IsOldDataNumeric_Gyousai(IntVal_No As Integer) As Boolean
        Dim BlnRtn As Boolean = False

        Try
            Select Case IntVal_No
                Case 0
                Case 1 To 2
                Case 3
                Case 4
                Case 5 To 6
                Case 7 To 9
                Case 10
                Case 11
                Case 12
                Case 13
                Case 14
                Case 15
                Case 16
                Case 17
                Case 18
                Case 19
                Case 20 To 21

                Case 22
                    BlnRtn = True
                Case 23
                    BlnRtn = True
                Case 24
                    BlnRtn = True
                Case 25
                    BlnRtn = True
                ' 26 is the one non-numeric index inside the 22–28 stretch. Example: 25 gives
                ' True, 26 gives False and 27 gives True.
                Case 26
                Case 27
                    BlnRtn = True
                Case 28
                    BlnRtn = True
                Case 29 To 30

                Case 31 To 33

                Case 34
                    BlnRtn = True
                Case 35
                    BlnRtn = True
                Case 36
                    BlnRtn = True
                Case 37
                    BlnRtn = True
                Case 38
                Case 39

            End Select

        Catch ex As Exception

        Finally

        End Try

        Return BlnRtn

    End Function

#End Region

#Region "ジャンル：TYPEC"

    ''' <summary>
    ''' Numeric-item table for genre Type C, covering indices 0–35. True only for 18, 21–24 and
    ''' 31–33. The gap 19–20 separates 18 from the next run, and 25–30 and 34–35 return False, as
    ''' does anything outside the table.
    ''' </summary>
    Private Function IsOldDataNumeric_TypeC(IntVal_No As Integer) As Boolean
        Dim BlnRtn As Boolean = False

        Try
            Select Case IntVal_No
                Case 0
                Case 1 To 6
                Case 7 To 11
                Case 12
                Case 13
                Case 14
                Case 15
                Case 16 To 17
                Case 18
                    BlnRtn = True
                ' 19–20 share one empty branch, so both return False even though 18 and 21 are
                ' numeric.
                Case 19 To 20
                Case 21
                    BlnRtn = True
                Case 22
                    BlnRtn = True
                Case 23
                    BlnRtn = True
                Case 24
                    BlnRtn = True
                Case 25 To 26

                Case 27 To 30
                Case 31
                    BlnRtn = True
                Case 32
                    BlnRtn = True
                Case 33
                    BlnRtn = True


                ' 34–35 close the table with no assignment. Indices 36 and above match no Case and
                ' also give False.
                Case 34 To 35

            End Select

        Catch ex As Exception

        Finally

        End Try

        Return BlnRtn

    End Function

#End Region

#Region "ジャンル：TYPEE"

    ''' <summary>
    ''' Numeric-item table for genre Type E, covering indices 0–42. It has the fewest numeric items
    ''' of the genres here: only 25–27 and 37–38 return True. All other listed indices have empty
    ''' branches, and unlisted ones match nothing, so both give False.
    ''' </summary>
    Private Function IsOldDataNumeric_TypeE(IntVal_No As Integer) As Boolean
        Dim BlnRtn As Boolean = False

        Try
            Select Case IntVal_No
                Case 0
                Case 1
                Case 2 To 5
                Case 6
                Case 7
                Case 8 To 10
                Case 11
                Case 12
                Case 13
                Case 14
                Case 15
                Case 16
                Case 17
                Case 18
                Case 19 To 20
                Case 21 To 22
                Case 23
                Case 24
                Case 25
                    BlnRtn = True
                Case 26
                    BlnRtn = True
                Case 27
                    BlnRtn = True
                ' 28–36 are grouped into three empty ranges and all return False. The second
                ' numeric pair, 37–38, follows them.
                Case 28 To 29
                Case 30 To 31
                Case 32 To 36
                Case 37
                    BlnRtn = True
                Case 38
                    BlnRtn = True
                Case 39
                Case 40
                Case 41
                Case 42

            End Select

        Catch ex As Exception

        Finally

        End Try

        ' Returns False unless one of the five numeric indices matched, and also after any
        ' swallowed exception.
        Return BlnRtn

    End Function

#End Region

#Region "Sportsジャンル"


#End Region

#End Region

#End Region

End Class
