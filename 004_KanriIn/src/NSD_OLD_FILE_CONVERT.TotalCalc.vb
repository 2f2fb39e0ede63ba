' Decides, for one item number of an old-format slip record, whether that item holds a numeric
' amount and whether it must be totalled outside the record. IsOldDataTotalCalc reads the header
' kind from the passed info object and hands the item number to one per-kind lookup. The sports
' kind also passes the slip style, so its answer depends on both. Each lookup is a Select Case
' table in which only a few item numbers assign True; other listed numbers have empty branches,
' and unlisted numbers, styles and kinds keep the False set at entry. None of these functions
' reads or writes shared state, so call order does not matter.
Option Strict Off
Option Explicit On

Partial Public Class NSD_OLD_FILE_CONVERT : Implements IDisposable
    '----------------------------------------------------------------------------
    '   関数名      :IsOldDataNumeric_Sports
    '   機能説明    :指定項目を数値金額項目チェック (sports対応)
    '   備考        :なし
    '   #構文#
    '       Private Function IsOldDataNumeric_Sports(ByVal IntVal_Style As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO, ByVal IntVal_No As Integer) As Boolean
    '
    '   #引数#
    '       IntVal_Style       : IN 伝票スタイル
    '       IntVal_No       : IN 項目No
    '
    '   #戻り値#
    '       True            : 上記項目
    '       False           : 上記項目ではない
    '   #機能説明#
    '       項目が上記に当てはまるかどうかのチェックを行います。
    '       伝票スタイル別
    '----------------------------------------------------------------------------
    Private Function IsOldDataNumeric_Sports(ByVal IntVal_Style As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO, ByVal IntVal_No As Integer) As Boolean
        ' This False is the answer for every style other than the two handled below and for any
        ' item number without a True branch; later branches only ever switch it to True, never
        ' back.
        IsOldDataNumeric_Sports = False

        ' Any exception inside the Try is caught and discarded with no logging, so the caller
        ' receives whatever value was assigned before it, which is False unless a True branch
        ' already ran.
        Try
            '伝票スタイル別
            Select Case IntVal_Style
                ' For the D_Unknown style the numeric items are 22, 26, 27, 40, 41 and 42.
                ' Example: IntVal_No 22 returns True, while 21, whose branch is empty, returns
                ' False.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Unknown
                    '形式値は0x
                    Select Case IntVal_No
                        ' VB Select Case never falls through, so each empty Case leaves the result
                        ' False; a number only counts as numeric when its own branch assigns True,
                        ' so a new numeric item needs the assignment in its own branch.
                        Case 0
                        Case 1, 2, 3, 4, 5, 6
                        Case 7
                        Case 8
                        Case 9
                        Case 10, 11, 12, 13, 14, 15
                        Case 16
                        Case 17
                        Case 18
                        Case 19
                        Case 20
                        ' Case 21 has no body even though Case 22 follows it directly, so item 21
                        ' is not numeric for this style; only 22 is.
                        Case 21 ''支払金額
                        Case 22 '取扱残高
                            IsOldDataNumeric_Sports = True
                        Case 23
                        Case 24, 25 '備考、ゴム印
                        Case 26
                            IsOldDataNumeric_Sports = True
                        Case 27
                            IsOldDataNumeric_Sports = True
                        ' Items 28 and 29 share an empty branch and return False, as do the ranges
                        ' 30 to 39 that follow.
                        Case 28, 29 ''&H1E (室name) 個数
                        Case 30, 31, 32, 33
                        Case 34, 35, 36, 37, 38, 39
                        Case 40
                            IsOldDataNumeric_Sports = True
                        Case 41 'アウトサート金額
                            IsOldDataNumeric_Sports = True
                        Case 42 '材料費計
                            IsOldDataNumeric_Sports = True
                        Case 43, 44
                    End Select
                ' The five-line style uses its own numbering: its numeric items are 21, 23, 25,
                ' 27, 28, 32, 33, 46, 47 and 48, so one number can give opposite answers in the
                ' two styles, for example 22 is True for D_Unknown but False here.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_5Line
                    Select Case IntVal_No
                        Case 0
                        Case 1 To 6
                        Case 7 'メモ
                        Case 8
                        Case 9
                        Case 10 To 15
                        Case 16
                        Case 17
                        Case 18
                        Case 19
                        Case 20
                        Case 21 ''支払金額
                            IsOldDataNumeric_Sports = True
                        ' Item 22 is empty and so returns False, while 23 just below returns True;
                        ' the two adjacent numbers differ even though they carry the same remark.
                        Case 22 '取扱残高
                        Case 23 '取扱残高
                            IsOldDataNumeric_Sports = True
                        Case 24 'メモ サポートでメモ（自由記入）
                        Case 25 '取扱残高
                            IsOldDataNumeric_Sports = True
                        Case 26
                        Case 27
                            IsOldDataNumeric_Sports = True
                        Case 28 '金額
                            IsOldDataNumeric_Sports = True
                        Case 29
                        Case 30, 31 ''材料費計、材料費計その２ (old 御見積金額9月分、御見積金額10月以降)
                        Case 32 '入荷査定額(old 御見積査定額)
                            IsOldDataNumeric_Sports = True
                        Case 33 '入荷査定額税(old 御見積査定額)
                            IsOldDataNumeric_Sports = True
                        ' Items 34 to 45 all have empty branches, so every one of them returns
                        ' False for this style.
                        Case 34, 35 ''入荷気付金額、入荷気付金額税 old 御見積気付額、気付税
                        Case 36 To 39
                        Case 40 'NSD_Num3BI
                        Case 41 'NSD_Num3BJ 
                        Case 42 'NSD_Num3BK
                        Case 43 'NSD_Num3BL
                        Case 44 'NSD_Num3BM
                        Case 45 'NSD_Num3BN
                        ' Items 46 to 48 are the last True entries; 49 and 50 return False, and
                        ' any number above 50 matches no branch and also returns False.
                        Case 46
                            IsOldDataNumeric_Sports = True
                        Case 47
                            IsOldDataNumeric_Sports = True
                        Case 48
                            IsOldDataNumeric_Sports = True
                        Case 49
                        Case 50
                    End Select
            End Select
        Catch ex As Exception
        Finally
        End Try

        ' The returned value is the function-name variable, so it reflects the last assignment
        ' made above, including when the Catch branch was taken.
        Return (IsOldDataNumeric_Sports)
    End Function

    '----------------------------------------------------------------------------
    '   関数名      :IsOldDataTotalCalc
    '   機能説明    :指定項目を外部で合計すべきかチェックする
    '   備考        :なし
    '   #構文#
    '           Private Function IsOldDataTotalCalc( _
    '               ByVal ClsVal_Info As NSD_Denpyo_ReadData_Info _
    '               , ByVal IntVal_No As Integer) As Boolean
    '
    '   #引数#
    '       ClsVal_Info     : IN    情報
    '       IntVal_No       : IN    項目No
    '
    '   #戻り値#
    '       True            : 上記項目
    '       False           : 上記項目ではない
    '
    '   #機能説明#
    '       項目が上記に当てはまるかどうかのチェックを行います。
    '----------------------------------------------------------------------------
    Private Function IsOldDataTotalCalc( _
        ByVal ClsVal_Info As NSD_Denpyo_ReadData_Info _
        , ByVal IntVal_No As Integer) As Boolean


        '   初期処理
        IsOldDataTotalCalc = False

        ' A Nothing ClsVal_Info or Cls_Csv_Info makes the member access below throw, which the
        ' Catch swallows, so the function then returns the initial False.
        Try
            ' Dispatch is on the header kind alone, except for D_Sports, which also forwards the
            ' slip style because its numbering differs by style. A header kind not named here
            ' matches no Case and leaves False. Example: header kind D_Kagu with item 38 calls
            ' IsOldDataTotalCalc_Kagu(38) and returns True.
            Select Case ClsVal_Info.Cls_Csv_Info.Int_DenpyouHeaderKind
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    IsOldDataTotalCalc = IsOldDataTotalCalc_Hyakaten01(IntVal_No)
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    IsOldDataTotalCalc = IsOldDataTotalCalc_Hyakaten02(IntVal_No)
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    IsOldDataTotalCalc = IsOldDataTotalCalc_Kagu(IntVal_No)
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    IsOldDataTotalCalc = IsOldDataTotalCalc_Kashi(IntVal_No)
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    IsOldDataTotalCalc = IsOldDataTotalCalc_Gyousai(IntVal_No)
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    IsOldDataTotalCalc = IsOldDataTotalCalc_TypeC(IntVal_No)
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    IsOldDataTotalCalc = IsOldDataTotalCalc_TypeE(IntVal_No)
                ' Only this branch reads Int_DenpyouStyle; for sports, a style other than
                ' D_Unknown or D_Hyakaten_Itaku_5Line yields False for every item.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    '20120302 Sports追加
                    IsOldDataTotalCalc = IsOldDataTotalCalc_Sports(ClsVal_Info.Cls_Csv_Info.Int_DenpyouStyle, IntVal_No)
            End Select
        Catch ex As Exception
        Finally
        End Try

    End Function


    '----------------------------------------------------------------------------
    '   関数名      :IsOldDataTotalCalc_Hyakaten01
    '   機能説明    :指定項目を外部で合計すべきかチェックする(百貨店１)
    '   備考        :なし
    '   #構文#
    '           Private Function IsOldDataTotalCalc_Hyakaten01( _
    '               ByVal IntVal_No As Integer) As Boolean
    '
    '   #引数#
    '       IntVal_No       : IN    項目No
    '
    '   #戻り値#
    '       True            : 上記項目
    '       False           : 上記項目ではない
    '
    '   #機能説明#
    '       項目が上記に当てはまるかどうかのチェックを行います。
    '----------------------------------------------------------------------------
    Private Function IsOldDataTotalCalc_Hyakaten01( _
        ByVal IntVal_No As Integer) As Boolean


        ' Items 0 to 44 are header items and 45 to 64 detail items; only detail items 53 to 58 are
        ' marked for outside totalling, and any other number, including negatives or values above
        ' 64, returns False.
        IsOldDataTotalCalc_Hyakaten01 = False

        Try
            '伝票スタイル別
            Select Case IntVal_No
                'ヘッダ項目
                Case 0
                Case 1, 2
                Case 3, 4
                Case 5, 6
                Case 7, 8
                Case 9, 10
                Case 11, 12
                    '値は0x
                Case 13, 14, 15
                Case 16
                Case 17, 18
                Case 19, 20
                Case 21
                Case 22
                Case 23
                Case 24
                Case 25
                Case 26
                Case 27, 28
                Case 29, 30
                Case 31
                Case 32
                Case 33
                Case 34
                Case 35
                Case 36
                Case 37
                Case 38, 39
                Case 40
                Case 41
                Case 42
                Case 43, 44

                    '明細項目
                Case 45 To 48
                ' Detail items 45 to 52 are not totalled; the first True entry is 53.
                Case 49 To 52
                Case 53
                    IsOldDataTotalCalc_Hyakaten01 = True
                Case 54
                    IsOldDataTotalCalc_Hyakaten01 = True
                Case 55
                    IsOldDataTotalCalc_Hyakaten01 = True
                Case 56
                    IsOldDataTotalCalc_Hyakaten01 = True
                Case 57
                    IsOldDataTotalCalc_Hyakaten01 = True
                Case 58
                    IsOldDataTotalCalc_Hyakaten01 = True
                Case 59 To 62
                ' Items 63 and 64 close the table with empty branches, so the detail block ends
                ' with two untotalled items after the True run.
                Case 63
                Case 64

            End Select
        Catch ex As Exception
        Finally
        End Try

    End Function

 
    '----------------------------------------------------------------------------
    '   関数名      :IsOldDataTotalCalc_Hyakaten02
    '   機能説明    :指定項目を外部で合計すべきかチェックする(百貨店２)
    '   備考        :なし
    '   #構文#
    '           Private Function IsOldDataTotalCalc_Hyakaten02( _
    '               ByVal IntVal_No As Integer) As Boolean
    '
    '   #引数#
    '       IntVal_No       : IN    項目No
    '
    '   #戻り値#
    '       True            : 上記項目
    '       False           : 上記項目ではない
    '
    '   #機能説明#
    '       項目が上記に当てはまるかどうかのチェックを行います。
    '----------------------------------------------------------------------------
    Private Function IsOldDataTotalCalc_Hyakaten02( _
        ByVal IntVal_No As Integer) As Boolean


        ' This layout has more header items, 0 to 49, so the detail block starts at 50 and the
        ' True run is 62 to 69, eight items against six in the first department-store layout.
        ' Example: item 62 returns True here but False from IsOldDataTotalCalc_Hyakaten01.
        IsOldDataTotalCalc_Hyakaten02 = False

        Try
            '伝票スタイル別
            Select Case IntVal_No
                'ヘッダ項目
                Case 0
                Case 1, 2
                Case 3, 4
                Case 5, 6
                Case 7, 8
                Case 9, 10
                Case 11, 12
                Case 13, 14
                Case 15, 16
                Case 17, 18
                Case 19
                Case 20
                Case 21, 22
                Case 23, 24
                Case 25, 26
                Case 27
                Case 28
                Case 29
                Case 30
                Case 31
                Case 32
                Case 33
                Case 34, 35
                Case 36, 37
                Case 38
                Case 39
                Case 40
                Case 41
                Case 42
                Case 43
                Case 44
                Case 45
                Case 46
                Case 47
                Case 48, 49
                    '明細項目
                Case 50 To 54
                ' Detail items 50 to 61 are untotalled, spread over a range, a list and a second
                ' range, so the True run starts only at 62.
                Case 55, 56, 57
                Case 58 To 61
                Case 62
                    IsOldDataTotalCalc_Hyakaten02 = True
                Case 63
                    IsOldDataTotalCalc_Hyakaten02 = True
                Case 64
                    IsOldDataTotalCalc_Hyakaten02 = True
                Case 65
                    IsOldDataTotalCalc_Hyakaten02 = True
                Case 66
                    IsOldDataTotalCalc_Hyakaten02 = True
                Case 67
                    IsOldDataTotalCalc_Hyakaten02 = True
                Case 68
                    IsOldDataTotalCalc_Hyakaten02 = True
                Case 69
                    IsOldDataTotalCalc_Hyakaten02 = True
                ' Items 70 and 71 are the last listed numbers and return False.
                Case 70, 71
            End Select
        Catch ex As Exception
        Finally
        End Try

    End Function

    '----------------------------------------------------------------------------
    '   関数名      :IsOldDataTotalCalc_Kagu
    '   機能説明    :指定項目を外部で合計すべきかチェックする(家具)
    '   備考        :なし
    '   #構文#
    '           Private Function IsOldDataTotalCalc_Kagu( _
    '               ByVal IntVal_No As Integer) As Boolean
    '
    '   #引数#
    '       IntVal_No       : IN    項目No
    '
    '   #戻り値#
    '       True            : 上記項目
    '       False           : 上記項目ではない
    '
    '   #機能説明#
    '       項目が上記に当てはまるかどうかのチェックを行います。
    '----------------------------------------------------------------------------
    Private Function IsOldDataTotalCalc_Kagu( _
        ByVal IntVal_No As Integer) As Boolean


        ' Header items run 0 to 35 and the totalled items are 36 to 41, the first six detail
        ' numbers; items 42 to 44 return False.
        IsOldDataTotalCalc_Kagu = False

        Try
            '伝票スタイル別
            Select Case IntVal_No
                'ヘッダ項目
                Case 0
                Case 1 To 4
                Case 5
                Case 6, 7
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
                Case 21
                Case 22, 23
                Case 24
                Case 25
                Case 26
                Case 27
                Case 28
                Case 29
                Case 30, 31
                Case 32, 33
                ' Items 34 and 35 end the header block; from 36 to 41 every detail item sets True.
                Case 34, 35
                    '明細項目
                Case 36
                    IsOldDataTotalCalc_Kagu = True
                Case 37
                    IsOldDataTotalCalc_Kagu = True
                Case 38
                    IsOldDataTotalCalc_Kagu = True
                Case 39
                    IsOldDataTotalCalc_Kagu = True
                Case 40
                    IsOldDataTotalCalc_Kagu = True
                Case 41
                    IsOldDataTotalCalc_Kagu = True
                Case 42
                Case 43
                Case 44

            End Select
        Catch ex As Exception
        Finally
        End Try

    End Function

    '----------------------------------------------------------------------------
    '   関数名      :IsOldDataTotalCalc_Kashi
    '   機能説明    :指定項目を外部で合計すべきかチェックする(貸家)
    '   備考        :なし
    '   #構文#
    '           Private Function IsOldDataTotalCalc_Kashi( _
    '               ByVal IntVal_No As Integer) As Boolean
    '
    '   #引数#
    '       IntVal_No       : IN    項目No
    '
    '   #戻り値#
    '       True            : 上記項目
    '       False           : 上記項目ではない
    '
    '   #機能説明#
    '       項目が上記に当てはまるかどうかのチェックを行います。
    '----------------------------------------------------------------------------
    Private Function IsOldDataTotalCalc_Kashi( _
        ByVal IntVal_No As Integer) As Boolean


        ' Header items are 0 to 42 and items 43 to 47 are totalled; 48 and 49 are the only
        ' untotalled detail items listed.
        IsOldDataTotalCalc_Kashi = False

        Try
            '伝票スタイル別
            Select Case IntVal_No
                'ヘッダ項目
                Case 0
                Case 1 To 3
                Case 4
                Case 5
                Case 6, 7
                Case 8
                Case 9 To 11
                Case 12
                Case 13
                Case 14
                Case 15
                Case 16
                Case 17, 18
                Case 19, 20
                Case 21, 22
                Case 23
                Case 24
                Case 25
                Case 26
                Case 27
                Case 28, 29, 30
                Case 31
                Case 32
                Case 33
                Case 34, 35
                Case 36
                Case 37
                Case 38
                Case 39
                Case 40
                Case 41
                Case 42
                    '明細項目
                Case 43
                    ' Example: IsOldDataTotalCalc with header kind D_Kashi and item 45 reaches
                    ' this run and returns True, while item 42, the last header item, returns
                    ' False.
                    IsOldDataTotalCalc_Kashi = True
                Case 44
                    IsOldDataTotalCalc_Kashi = True
                Case 45
                    IsOldDataTotalCalc_Kashi = True
                Case 46
                    IsOldDataTotalCalc_Kashi = True
                Case 47
                    IsOldDataTotalCalc_Kashi = True
                Case 48, 49

            End Select
        Catch ex As Exception
        Finally
        End Try

    End Function

    '----------------------------------------------------------------------------
    '   関数名      :IsOldDataTotalCalc_Gyousai
    '   機能説明    :指定項目を外部で合計すべきかチェックする(業績)
    '   備考        :なし
    '   #構文#
    '           Private Function IsOldDataTotalCalc_Gyousai( _
    '               ByVal IntVal_No As Integer) As Boolean
    '
    '   #引数#
    '       IntVal_No       : IN    項目No
    '
    '   #戻り値#
    '       True            : 上記項目
    '       False           : 上記項目ではない
    '
    '   #機能説明#
    '       項目が上記に当てはまるかどうかのチェックを行います。
    '----------------------------------------------------------------------------
    Private Function IsOldDataTotalCalc_Gyousai( _
        ByVal IntVal_No As Integer) As Boolean


        ' Header items are 0 to 33 and items 34 to 37 are totalled; 38 and 39 return False, as
        ' does any unlisted number.
        IsOldDataTotalCalc_Gyousai = False

        Try
            '伝票スタイル別
            Select Case IntVal_No
                'ヘッダ項目
                Case 0
                Case 1, 2
                Case 3
                Case 4
                Case 5, 6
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
                Case 20, 21
                Case 22
                Case 23
                Case 24
                Case 25
                Case 26
                Case 27
                Case 28
                Case 29, 30
                Case 31 To 33
                    '明細項目

                Case 34
                    ' The four totalled items are consecutive, 34 to 37, directly after the header
                    ' block.
                    IsOldDataTotalCalc_Gyousai = True
                Case 35
                    IsOldDataTotalCalc_Gyousai = True
                Case 36
                    IsOldDataTotalCalc_Gyousai = True
                Case 37
                    IsOldDataTotalCalc_Gyousai = True
                Case 38, 39

            End Select
        Catch ex As Exception
        Finally
        End Try

    End Function

    '----------------------------------------------------------------------------
    '   関数名      :IsOldDataTotalCalc_TypeC
    '   機能説明    :指定項目を外部で合計すべきかチェックする(Type_C)
    '   備考        :なし
    '   #構文#
    '           Private Function IsOldDataTotalCalc_TypeC( _
    '               ByVal IntVal_No As Integer) As Boolean
    '
    '   #引数#
    '       IntVal_No       : IN    項目No
    '
    '   #戻り値#
    '       True            : 上記項目
    '       False           : 上記項目ではない
    '
    '   #機能説明#
    '       項目が上記に当てはまるかどうかのチェックを行います。
    '----------------------------------------------------------------------------
    Private Function IsOldDataTotalCalc_TypeC( _
        ByVal IntVal_No As Integer) As Boolean


        ' Items 31 to 33 are the only totalled numbers; 0 to 30, 34 and 35 have empty branches and
        ' return False, as does any unlisted number.
        IsOldDataTotalCalc_TypeC = False

        Try
            '伝票スタイル別
            Select Case IntVal_No
                'ヘッダ項目
                Case 0
                Case 1 To 6
                Case 7 To 11
                Case 12
                Case 13
                Case 14
                Case 15
                Case 16, 17
                Case 18
                Case 19, 20
                Case 21
                Case 22
                Case 23
                Case 24
                Case 25, 26
                Case 27 To 30

                ' Example: item 32 reaches this run and returns True; item 34 just after it does
                ' not.
                Case 31
                    IsOldDataTotalCalc_TypeC = True
                Case 32
                    IsOldDataTotalCalc_TypeC = True
                Case 33
                    IsOldDataTotalCalc_TypeC = True
                Case 34
                Case 35

            End Select
        Catch ex As Exception
        Finally
        End Try

    End Function

    '----------------------------------------------------------------------------
    '   関数名      :IsOldDataTotalCalc_TypeE
    '   機能説明    :指定項目を外部で合計すべきかチェックする(Type_E)
    '   備考        :なし
    '   #構文#
    '           Private Function IsOldDataTotalCalc_TypeE( _
    '               ByVal IntVal_No As Integer) As Boolean
    '
    '   #引数#
    '       IntVal_No       : IN    項目No
    '
    '   #戻り値#
    '       True            : 上記項目
    '       False           : 上記項目ではない
    '
    '   #機能説明#
    '       項目が上記に当てはまるかどうかのチェックを行います。
    '----------------------------------------------------------------------------
    Private Function IsOldDataTotalCalc_TypeE( _
        ByVal IntVal_No As Integer) As Boolean


        ' Only items 37 and 38 are totalled; 0 to 36 and 39 to 42 have empty branches and return
        ' False.
        IsOldDataTotalCalc_TypeE = False

        Try
            '伝票スタイル別
            Select Case IntVal_No
                'ヘッダ項目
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
                Case 19, 20
                Case 21, 22
                Case 23
                Case 24
                Case 25
                Case 26
                Case 27
                Case 28, 29
                Case 30, 31
                Case 32 To 36

                Case 37
                    IsOldDataTotalCalc_TypeE = True
                Case 38
                    IsOldDataTotalCalc_TypeE = True
                ' Items 39 to 42 follow the totalled pair with empty branches and return False.
                Case 39
                Case 40
                Case 41
                Case 42

            End Select
        Catch ex As Exception
        Finally
        End Try

    End Function

    '----------------------------------------------------------------------------
    '   関数名      :IsOldDataTotalCalc_Sports
    '   機能説明    :指定項目を外部で合計すべきかチェックする(Type_Sports)
    '   備考        :なし
    '   #構文#
    '           Private Function IsOldDataTotalCalc_Sports(ByVal IntVal_Style As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO, ByVal IntVal_No As Integer) As Boolean
    '
    '   #引数#
    '       IntVal_Style    : IN    伝票スタイル
    '       IntVal_No       : IN    項目No
    '
    '   #戻り値#
    '       True            : 上記項目
    '       False           : 上記項目ではない
    '----------------------------------------------------------------------------
    Private Function IsOldDataTotalCalc_Sports(ByVal IntVal_Style As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO, ByVal IntVal_No As Integer) As Boolean
        ' The totalled items here are a subset of those IsOldDataNumeric_Sports treats as numeric
        ' for the same style: for D_Unknown 40 to 42 against 22, 26, 27 and 40 to 42, and for the
        ' five-line style 46 to 48 against a longer list. Example: D_Unknown item 22 is numeric
        ' but returns False here.
        IsOldDataTotalCalc_Sports = False

        Try
            '伝票スタイル別
            Select Case IntVal_Style
                ' For D_Unknown only items 40, 41 and 42 set True; every item from 0 to 39,
                ' including those remarked as amounts, and 43 and 44 return False.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Unknown
                    '形式値は0x
                    Select Case IntVal_No
                        Case 0
                        Case 1 To 6
                        Case 7
                        Case 8
                        Case 9
                        Case 10 To 15
                        Case 16 '配送取り出し
                        Case 17 '設置
                        Case 18 '（回収）
                        Case 19 '（返送）
                        Case 20 '下取り
                        Case 21
                        Case 22
                        Case 23 '伝票金額
                        Case 24, 25 '備考、ゴム印
                        Case 26 '回収金額
                        Case 27 '取交金額
                        Case 28, 29 ''&H1E (室name) 個数
                        Case 30, 31, 32, 33 '材料費計
                        Case 34, 35, 36, 37, 38, 39 'アウトサート料
                        ' Item 40 is the first True entry for this style; the grouped ranges above
                        ' it share empty branches and all return False.
                        Case 40 '配送料
                            IsOldDataTotalCalc_Sports = True
                        Case 41 'アウトサート金額
                            IsOldDataTotalCalc_Sports = True
                        Case 42 '材料費計
                            IsOldDataTotalCalc_Sports = True
                        Case 43
                        Case 44
                    End Select
                ' The five-line style totals only items 46, 47 and 48, the same numbers that end
                ' its numeric list in IsOldDataNumeric_Sports.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_5Line
                    Select Case IntVal_No
                        Case 0
                        Case 1 To 6
                        Case 7 'メモ
                        Case 8
                        Case 9
                        Case 10 To 15
                        Case 16
                        Case 17
                        Case 18
                        Case 19
                        Case 20
                        Case 21 '支払金額
                        Case 22
                        Case 23 '取扱残高
                        Case 24 'メモ（サポート）
                        Case 25
                        Case 26
                        Case 27
                        Case 28
                        Case 29
                        Case 30, 31 '材料費計、材料費計その２
                        Case 32
                        Case 33
                        Case 34, 35
                        Case 36 To 39    ''アウトサート料
                        Case 40 'NSD_Num3BI
                        Case 41 'NSD_Num3BJ 
                        Case 42 'NSD_Num3BK
                        Case 43 'NSD_Num3BL
                        Case 44 'NSD_Num3BM
                        Case 45 'NSD_Num3BN
                        ' Items 40 to 45 just above have empty branches, so the True run starts at
                        ' 46; 49 and 50 below return False, and anything above 50 matches no
                        ' branch.
                        Case 46
                            IsOldDataTotalCalc_Sports = True
                        Case 47
                            IsOldDataTotalCalc_Sports = True
                        Case 48
                            IsOldDataTotalCalc_Sports = True
                        Case 49 '材料費計
                        Case 50
                    End Select
            End Select
        Catch ex As Exception
        Finally
        End Try

    End Function


End Class
