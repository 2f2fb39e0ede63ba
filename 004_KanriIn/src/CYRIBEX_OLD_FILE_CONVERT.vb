' Classifies each numbered item of an older voucher data layout into one of the
' CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE values: Style_Header, Style_Meisai,
' Style_Footer, or Style_Nothing for a number the table does not cover. Each of the four private
' functions is a standalone lookup that uses only its IntVal_No argument and keeps no state, so
' they can be called in any order; the caller picks the function that matches the layout being
' converted. The tables share one shape: a leading Header block, then a Meisai block, then a
' Footer block, with one Meisai item placed among the trailing Footer numbers just before the last
' number. Option Strict Off lets this file use implicit narrowing conversions and late binding.
Option Strict Off
Option Explicit On
Partial Public Class NSD_OLD_FILE_CONVERT
    Implements IDisposable
#Region "■■■ 旧データの書式からの変換関数群 ■■■"
    '''================================================================================
    ''' <summary>最終版　借方データ項目書式（CONVERT用）</summary>
    ''' <param name="IntVal_No">   (INP)項目No.</param>
    ''' <returns>戻り値=項目書式</returns>
    ''' <remarks>旧伝票形式D_DATA_FORM == 33 の考え方に基づいている</remarks>
    '''================================================================================
    Private Function GetOldDataHeaderStyle_Kashi(ByVal IntVal_No As Integer) As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE

        ' Assigning the function name first fixes the result before the lookup, so any IntVal_No
        ' outside 0 to 49, for example -1 or 50, returns Style_Nothing, and a caller can use that
        ' value to tell that a number has no place in this layout.
        GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing

        ' Only enum assignments run inside the Try, and the empty Catch returns whatever value was
        ' assigned last, which is Style_Nothing unless a case has already matched.
        Try
            ' Case ranges are inclusive and do not overlap, so exactly one branch runs for each
            ' number: 0 to 16 give Style_Header, 17 to 35 give Style_Meisai, 36 to 47 give
            ' Style_Footer, 48 gives Style_Meisai and 49 gives Style_Footer; keeping one branch
            ' per labelled item lets a single item be reclassified by editing only its own branch.
            Select Case IntVal_No
                Case 0    '00:科目　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                ' Three numbers, 1 to 3, belong to this code item, while in
                ' GetOldDataHeaderStyle_Gyousai the same item spans only 1 to 2; that shifts the
                ' following items there down by one, so Kashi 4 corresponds to Gyousai 3 and Kashi
                ' 17 to Gyousai 16.
                Case 1 To 3 '01-03:科目コード
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 4    '04:補助科目　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 5    '05:補助科目コード　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 6 To 7 '06-07:科目消費税率　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 8    '08:後/税込 
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 9 To 11 '09-11:科目消費税区分
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 12   '12:住所　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 13   '13:摘要名　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 14   '14:摘要内容　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 15   '15:手形期日　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 16   '16:取込日付　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                ' Item 17 is the first Style_Meisai number in this table, and every number from 0
                ' to 16 is a header item; in GetOldDataHeaderStyle_Gyousai the matching amount and
                ' tax items stay Style_Header instead.
                Case 17 To 18 '17-18:金額
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 19 To 20 '19-20:消費税額
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 21 To 22 '21-22:外貨金額
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 23   '23:外貨科目　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 24   '24:外貨換算レート
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 25   '25:数量金額区分
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 26   '26:数量単位　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 27   '27:仮払消費税金額
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 28   '28:数量　　　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 29 To 30 '29-30:単価　　     
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 31   '31:付箋　　    
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 32   '32:部門　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 33   '33:枝番　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                ' Numbers 34 and 35 close the Style_Meisai block that began at 17, so a caller
                ' walking the items in order sees 19 detail numbers before the footer block starts
                ' at 36.
                Case 34 To 35 '34-35:管理01-02　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                ' From 36 onward the result is Style_Footer, with the single exception of 48
                ' below.
                Case 36   '36:免税処理  
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 37   '37:課税売上割合
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 38   '38:共有按分
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 39   '39:共有按分率
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 40   '40:内部番号
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 41   '41:内部日付
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 42   '42:部分適用
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 43   '43:税率計算
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 44   '44:課売対象返還用
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 45   '45:資産区分　　　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 46   '46:更正区分
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 47   '47:基金区分　　　　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                ' Item 48 returns Style_Meisai even though it sits between Footer items 47 and 49,
                ' so the styles are not contiguous by number, and a caller that treats every
                ' number above some cut-off as footer would classify this item differently from
                ' this table.
                Case 48   '48:課税10?　
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 49   '49:法人コード
                    ' 49 is the highest number this table maps; anything above it falls through
                    ' the Select and keeps the preset Style_Nothing.
                    GetOldDataHeaderStyle_Kashi = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

            End Select

        Catch ex As Exception

        End Try

    End Function

    '''================================================================================
    ''' <summary>最終版　貸方データ項目書式（CONVERT用）</summary>
    ''' <param name="IntVal_No">   (INP)項目No.</param>
    ''' <returns>戻り値=項目書式</returns>
    ''' <remarks>旧伝票形式D_DATA_FORM == 33 の考え方に基づいている</remarks>
    '''================================================================================
    Private Function GetOldDataHeaderStyle_Gyousai(ByVal IntVal_No As Integer) As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE

        ' Preset to Style_Nothing so that any number outside 0 to 39 returns it; for example 40,
        ' which GetOldDataHeaderStyle_Kashi maps to Style_Footer, gives Style_Nothing here.
        GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing

        ' As in GetOldDataHeaderStyle_Kashi, the empty Catch leaves the last assigned value as the
        ' result.
        Try
            ' Ranges here are 0 to 19 Style_Header, 20 to 30 Style_Meisai, 31 to 37 Style_Footer,
            ' 38 Style_Meisai and 39 Style_Footer, forty numbers in all.
            Select Case IntVal_No
                Case 0      '00:貸方科目
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 1 To 2 '01-02:貸方科目コード
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 3      '03:貸方補助科目 
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 4      '04:貸方補助科目コード
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 5 To 6 '05-06:科目消費税率
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 7      '07:後/税込
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 8 To 10 '08-10:科目消費税区分
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 11     '11:住所　　
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 12     '12:摘要名　　
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 13     '13:摘要内容　　
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 14     '14:手形期日　　
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 15     '15:取込日付　　
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                ' The amount items 16 and 17 and the tax items 18 and 19 return Style_Header, so
                ' the header block here runs up to 19, whereas in GetOldDataHeaderStyle_Kashi the
                ' matching items 17 to 20 are Style_Meisai.
                Case 16 To 17       '16-17:金額
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 18 To 19       '18-19:消費税額
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                ' Item 20 is the first Style_Meisai number in this table.
                Case 20 To 21       '20-21:外貨金額
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 22     '22:外貨科目　　
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 23     '23:外貨換算レート
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 24     '24:数量金額区分
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 25     '25:数量単位     
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 26     '26:仮払消費税金額
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 27     '27:数量　　　　
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 28 To 29       '28-29:単価　　     
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 30     '30:付箋　　      
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                ' One range of three numbers, 31 to 33, covers two labelled items and returns
                ' Style_Footer, whereas in GetOldDataHeaderStyle_Kashi the corresponding items 32
                ' and 33 are Style_Meisai.
                Case 31 To 33       '31-33:部門　/枝番
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 34     '34:免税処理    
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 35     '35:課税売上割合
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 36     '36:共有按分
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 37     '37:共有按分率
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                ' Number 38 is the one Style_Meisai item inside the footer block, the same
                ' position that item 48 holds in GetOldDataHeaderStyle_Kashi.
                Case 38        '38:課税10?
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                ' 39 is the last mapped number, and anything higher keeps Style_Nothing.
                Case 39     '39:法人コード
                    GetOldDataHeaderStyle_Gyousai = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
            End Select
        Catch ex As Exception

        End Try

    End Function

    '''================================================================================
    ''' <summary>最終版 TypeC 伝票 借方データ項目書式（CONVERT用）</summary>
    ''' <param name="IntVal_No">   (INP)項目No.</param>
    ''' <returns>戻り値=項目書式</returns>
    ''' <remarks>新伝票形式D_DATA_FORM == 3 の考え方に基づいている</remarks>
    '''================================================================================
    Private Function GetOldDataHeaderStyle_TypeC(ByVal IntVal_No As Integer) As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE

        ' Preset to Style_Nothing; this table covers 0 to 35, so 36 and above, or any negative
        ' number, return it.
        GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing

        ' The empty Catch leaves the last assigned value as the result, as in the other tables.
        Try
            ' Ranges are 0 to 15 Style_Header, 16 to 26 Style_Meisai, 27 to 33 Style_Footer, 34
            ' Style_Meisai and 35 Style_Footer; for example, 12 gives Style_Header, 16 gives
            ' Style_Meisai and 33 gives Style_Footer.
            Select Case IntVal_No
                Case 0  '00: 科目 金種 補助科目
                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                ' Six numbers, 1 to 6, share one labelled item and one style, so it is the number
                ' and not the label that selects the result.
                Case 1 To 6 '01-06:住所($)

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 7 To 11 '07-11:金額

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 12    '12:消費税率
                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 13 To 15 '13-15:消費税額($)

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                ' 16 is the first Style_Meisai number here, so the date item falls in the detail
                ' block, although the date item in GetOldDataHeaderStyle_Kashi, number 16, is
                ' Style_Header.
                Case 16 To 17 '16-17:取込日付

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 18      '18:摘要内容

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 19 To 20 '19-20:管理01-02

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 21     '21:部門

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 22      '22:枝番

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 23     '23:部分適用

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 24      '24:手形期日

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 25     '25:先方コード

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 26     '26:部分採用・整理番号

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 27 To 30 '27-30:採用基準名($)

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                ' 33 is the last number of the footer run before the Meisai exception at 34.
                Case 31 To 33 '31-33:伝票番号$

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                ' 34 returns Style_Meisai between Footer numbers 33 and 35, the same out-of-block
                ' position the other tables give this item.
                Case 34      '34:課税10? :注意

                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 35     '35:法人コード

                    ' 35 is the last number; anything higher keeps Style_Nothing.
                    GetOldDataHeaderStyle_TypeC = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
            End Select
        Catch ex As Exception
        End Try

    End Function

    '''================================================================================
    ''' <summary>最終版 TypeE 伝票 借方データ項目書式（CONVERT用）</summary>
    ''' <param name="IntVal_No">   (INP)項目No.</param>
    ''' <returns>戻り値=項目書式</returns>
    ''' <remarks>新伝票形式D_DATA_FORM == 7,9 の考え方に基づいている</remarks>
    '''================================================================================
    Private Function GetOldDataHeaderStyle_TypeE(ByVal IntVal_No As Integer) As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE

        ' Preset to Style_Nothing; this table covers 0 to 42, so 43 and above, or any negative
        ' number, return it.
        GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing

        ' The empty Catch leaves the last assigned value as the result, as in the other tables.
        Try
            ' Ranges are 0 to 18 Style_Header, 19 to 31 Style_Meisai, 32 to 40 Style_Footer, 41
            ' Style_Meisai and 42 Style_Footer; both account items and their sub-items, numbers 0
            ' to 12, sit in the header block, followed by address, amount and tax up to 18.
            Select Case IntVal_No
                Case 0 '00: 借方科目

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 1  '01:借方科目コード

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 2 To 5 '02-05:借方補助科目($)

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 6  '06:借方補助コード

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 7 '07:貸方科目

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 8 To 10 '08-10:貸方科目コード

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 11   '11:貸方補助科目
                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 12  '12:貸方補助科目コード
                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 13 To 14 '13-14:住所

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 15 To 16 '15-16:金額

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 17 To 18 '17-18:消費税額

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                Case 19 To 20 '19-20:摘要データ

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 21 To 22 '21-22:千円処理

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                ' Number 23 is labelled as empty yet still returns Style_Meisai rather than
                ' Style_Nothing, which keeps the detail block 19 to 31 unbroken.
                Case 23  '23:（空き）

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 24 To 25 '24-25:管理01-02

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 26 '26:部門

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 27 To 28 '27-28:枝番/手形期日

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 29 To 31 '29-31:部分適用$

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                ' Five numbers, 32 to 36, share one labelled item and start the footer block.
                Case 32 To 36 '32-36:伝票番号

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 37 '37:課税売上割合

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 38 '38:共有按分

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 39  '39：免税処理

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                Case 40 '40:内部番号

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                ' 41 is the Style_Meisai exception inside the footer block, just before the last
                ' number, 42.
                Case 41 '41:課税10?

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                Case 42 '42:法人コード

                    GetOldDataHeaderStyle_TypeE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

            End Select

        Catch ex As Exception

        End Try


    End Function
#End Region

End Class
