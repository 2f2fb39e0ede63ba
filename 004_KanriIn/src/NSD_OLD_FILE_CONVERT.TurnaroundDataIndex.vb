' Reads an older-version layout file from the shared byte buffer `Cls_OldFileConvert.DataLayout`
' and prepares its contents for conversion to the current layout. `GetOldData` drives the reading:
' `GetOldDataHeader` parses the fixed header from offset 0, then the layout readers continue from
' the returned offset, each one moving a shared running position forward. `GetOldAndNewDataIndex`
' builds three lookup lists that pair new item positions with old item positions and old state
' positions; it uses the footer flag read by `GetOldDataAllDataLayOutType`. `ConvertGetStyle`
' turns an old numeric data-style code into the current style enum.
Option Explicit On

Partial Public Class NSD_OLD_FILE_CONVERT
    Implements IDisposable

#Region "データ転置"
    Partial Public Class NSD_DataLayout_Turnaround
        Implements IDisposable

#Region "旧バージョンデータのデータインデックス取得"
        ''' <summary>
        ''' 旧バージョンデータのデータインデックス取得
        ''' </summary>
        ''' <param name="ClsVal_Info">Cls_Csv_Infoにわたすべき値</param>
        ''' <param name="ClsVal_OLD_AllDataLayOutType">旧バージョンの不一致判断データ</param>
        ''' <param name="ClsRef_OldToNewIndex">旧バージョンのインデックスナンバーにぶら下がった新バージョンのインデックスナンバー（旧バージョンデータ-->新バージョンデータ）</param>
        ''' <param name="ClsRef_NewToOldIndex">新バージョンのインデックスナンバーにぶら下がった旧バージョンのインデックスナンバー（旧バージョンデータ<--新バージョンデータ）</param>
        ''' <remarks></remarks>
        Private Sub GetOldAndNewDataIndex(ByVal ClsVal_Info As NSD_Denpyo_ReadData_Info _
                                          , ByVal ClsVal_OLD_AllDataLayOutType As NSD_DataLayout_Turnaround.NSD_OLD_ALL_DATA_LAYOUT_TYPE _
                                          , ByRef ClsRef_OldToNewIndex As ArrayList _
                                          , ByRef ClsRef_NewToOldIndex As ArrayList _
                                          , ByRef ClsRef_OldStateToNewIndex As ArrayList)

            ' Local list holding each new item's `NewToOldState` array, in loop order. The last
            ' pass uses it to fill the old-state lookup, and the `Finally` block releases it.
            Dim ArrList As ArrayList = Nothing
            Try
                ' The three ByRef lists are created only when `Nothing`. A list that arrives
                ' non-empty is appended to, which shifts every position below, so the positional
                ' mapping assumes each list starts empty.
                If ClsRef_OldToNewIndex Is Nothing Then
                    ClsRef_OldToNewIndex = New ArrayList
                End If
                If ClsRef_NewToOldIndex Is Nothing Then
                    ClsRef_NewToOldIndex = New ArrayList
                End If

                ArrList = New ArrayList

                If ClsRef_OldStateToNewIndex Is Nothing Then
                    ClsRef_OldStateToNewIndex = New ArrayList
                End If

                'ヘッダ情報から
                For ii As Integer = 0 To ClsVal_OLD_AllDataLayOutType.Cls_Item.Length - 1
                    ' Each new item gets four arrays that start as `{-1}`, where -1 means "no
                    ' counterpart". A case may replace an array with a longer one when one new
                    ' item draws on several old items.
                    Dim OldToNewArray(0) As Integer
                    Dim NewToOldArray(0) As Integer
                    Dim OldStateToNew(0) As Integer
                    Dim NewToOldState(0) As Integer
                    OldToNewArray(0) = -1
                    NewToOldArray(0) = -1
                    OldStateToNew(0) = -1
                    NewToOldState(0) = -1

                    'ヘッダ情報の最新のバージョンのデータを取得する
                    Dim Info As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = ClsVal_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ii)
                    ' `Info` is the current-version item at the same position `ii`, so
                    ' `Cls_ItemList` needs at least as many entries as `Cls_Item`. A `HeaderStyle`
                    ' that is neither header/footer nor meisai leaves all four arrays at -1.
                    Select Case Info.HeaderStyle

                        ' For header and footer items, `HeaderStyleCtrlIndex` picks the old item
                        ' index (`NewToOldArray`) and the old state index (`NewToOldState`). The
                        ' two numbering schemes are offset from each other. For example, control
                        ' index 4 maps to old item 23 and old state 24.
                        Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header _
                            , NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                            'ヘッダ情報
                            Select Case Info.HeaderStyleCtrlIndex
                                ' Control indexes 0, 2 and 3 have no old counterpart. Index 1 has
                                ' only an old state (18) and no old item, so it gets no item
                                ' mapping and no position fallback beyond the `ii` checks below.
                                Case 0
                                Case 1
                                    NewToOldState(0) = 18
                                Case 2
                                Case 3
                                Case 4
                                    NewToOldArray(0) = 23
                                    NewToOldState(0) = 24
                                Case 12
                                    NewToOldArray(0) = 22
                                    NewToOldState(0) = 23
                                Case 5
                                    NewToOldArray(0) = 28
                                    NewToOldState(0) = 29
                                Case 6
                                    NewToOldArray(0) = 29
                                    NewToOldState(0) = 30
                                Case 18
                                    NewToOldArray(0) = 30
                                    NewToOldState(0) = 31

                                Case 8
                                    NewToOldArray(0) = 18
                                    NewToOldState(0) = 19

                                Case 10
                                    NewToOldArray(0) = 19
                                    NewToOldState(0) = 20

                                Case 9
                                    NewToOldArray(0) = 20
                                    NewToOldState(0) = 21

                                Case 11
                                    NewToOldArray(0) = 21
                                    NewToOldState(0) = 22

                                Case 13
                                    NewToOldArray(0) = 24
                                    NewToOldState(0) = 25

                                ' Control indexes 26 to 29 each spread one new item over three
                                ' consecutive old items; here the item and state index lists are
                                ' identical.
                                Case 26
                                    NewToOldArray = New Integer() {1, _
                                                                   2, _
                                                                   3}

                                    NewToOldState = New Integer() {1, _
                                                                   2, _
                                                                   3}
                                Case 27
                                    NewToOldArray = New Integer() {4, _
                                                                   5, _
                                                                   6}

                                    NewToOldState = New Integer() {4, _
                                                                   5, _
                                                                   6}
                                Case 28
                                    NewToOldArray = New Integer() {7, _
                                                                   8, _
                                                                   9}

                                    NewToOldState = New Integer() {7, _
                                                                   8, _
                                                                   9}
                                Case 29
                                    NewToOldArray = New Integer() {Cst_Prn_D_Gyousai, _
                                                                   Cst_Prn_D_Type_C, _
                                                                   Cst_Prn_D_Type_E}

                                    NewToOldState = New Integer() {Cst_Prn_D_Gyousai, _
                                                                   Cst_Prn_D_Type_C, _
                                                                   Cst_Prn_D_Type_E}
                                ' Control indexes 16 and 17 point at the same old index. In the
                                ' reverse passes below, the later `ii` is written last, so only it
                                ' remains recorded for that old index.
                                Case 16
                                    NewToOldArray(0) = Cst_Prn_D_Sports1

                                    NewToOldState(0) = Cst_Prn_D_Sports1

                                Case 17
                                    NewToOldArray(0) = Cst_Prn_D_Sports1

                                    NewToOldState(0) = Cst_Prn_D_Sports1

                                Case 15
                                    NewToOldArray(0) = Cst_Prn_D_Sports2

                                    NewToOldState(0) = Cst_Prn_D_Sports2


                                ' From control index 14 onward, the state numbering runs ahead of
                                ' the item numbering. Here it is one ahead (25, 26, 27 against 26,
                                ' 27, 28).
                                Case 14
                                    NewToOldArray = New Integer() {25, _
                                                                   26, _
                                                                   27}

                                    NewToOldState = New Integer() {26, _
                                                                   27, _
                                                                   28}
                                Case 30
                                    NewToOldArray = New Integer() {Cst_Prn_D_Hyakaten_6Line, _
                                                                   16, _
                                                                   17}
                                    NewToOldState = New Integer() {Cst_Prn_D_Hyakaten_6Line, _
                                                                   16, _
                                                                   17}
                                ' For control indexes 31 to 37, the state index is three above the
                                ' item index. For example, control index 31 maps old items 56 and
                                ' 57 to old states 59 and 60.
                                Case 31
                                    NewToOldArray = New Integer() {56, _
                                                                   57}
                                    NewToOldState = New Integer() {59, _
                                                                   60}

                                Case 32
                                    NewToOldArray = New Integer() {58, _
                                                                   59, _
                                                                   60}
                                    NewToOldState = New Integer() {61, _
                                                                   62, _
                                                                   63}

                                Case 34
                                    NewToOldArray = New Integer() {61, _
                                                                   62}
                                    NewToOldState = New Integer() {64, _
                                                                   65}

                                Case 35
                                    NewToOldArray = New Integer() {63, _
                                                                   64, _
                                                                   65}
                                    NewToOldState = New Integer() {66, _
                                                                   67, _
                                                                   68}

                                Case 36
                                    NewToOldArray = New Integer() {66, _
                                                                   67, _
                                                                   68}
                                    NewToOldState = New Integer() {69, _
                                                                   70, _
                                                                   71}

                                Case 33
                                    NewToOldArray = New Integer() {69, _
                                                                   70, _
                                                                   71}
                                    NewToOldState = New Integer() {72, _
                                                                   73, _
                                                                   74}

                                Case 37
                                    NewToOldArray = New Integer() {72, _
                                                                   73, _
                                                                   74, _
                                                                   75, _
                                                                   76}
                                    NewToOldState = New Integer() {75, _
                                                                   76, _
                                                                   77, _
                                                                   78, _
                                                                   79}

                                ' Control indexes 19 to 25 map to old items 50 to 55 in an
                                ' interleaved order, with the state index two above the item
                                ' index. For example, 23 gives item 50 and state 52.
                                Case 20
                                Case 19
                                    NewToOldArray(0) = 51
                                    NewToOldState(0) = 53
                                Case 23
                                    NewToOldArray(0) = 50
                                    NewToOldState(0) = 52
                                Case 21
                                    NewToOldArray(0) = 53
                                    NewToOldState(0) = 55
                                Case 24
                                    NewToOldArray(0) = 52
                                    NewToOldState(0) = 54
                                Case 22
                                    NewToOldArray(0) = 55
                                    NewToOldState(0) = 57
                                Case 25
                                    NewToOldArray(0) = 54
                                    NewToOldState(0) = 56
                                ' Control index 7 and indexes 38 to 47 are items added in the new
                                ' version, so they keep -1 and get no old counterpart.
                                Case 7

                                    'ヘッダ情報の追加項目は旧データにはない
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
                            End Select


                            ' This fallback is keyed on the position `ii`, not on the control
                            ' index. An unmapped header item at position 0 maps to old item 0.
                            ' Position 78 maps to itself only when the footer flag read from the
                            ' old file is True.
                            If NewToOldArray(0) = -1 Then
                                Select Case ii
                                    Case 0
                                        NewToOldArray(0) = ii
                                    Case 78
                                        If ClsVal_OLD_AllDataLayOutType.BlnCls_Footer = True Then
                                            NewToOldArray(0) = ii
                                        End If
                                End Select
                            End If
                        ' Meisai (detail) items use their own control-index table, separate from
                        ' the header table above.
                        Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                            '明細情報
                            Select Case Info.HeaderStyleCtrlIndex

                                ' Control indexes 0 and 1 have no old counterpart. Index 2 has
                                ' only old state 32. From index 3 on, the state index is two above
                                ' the item index (3 gives item 31 and state 33).
                                Case 0
                                Case 1
                                Case 2
                                    NewToOldState(0) = 32

                                Case 3
                                    NewToOldArray(0) = 31
                                    NewToOldState(0) = 33

                                Case 4
                                    NewToOldArray(0) = 32
                                    NewToOldState(0) = 34

                                ' Control index 5 draws on two old items, 33 and 34. Because of
                                ' that, every later meisai item index is one higher than it would
                                ' otherwise be.
                                Case 5
                                    NewToOldArray = New Integer() {33, _
                                                                   34}

                                    NewToOldState = New Integer() {35, _
                                                                   36}
                                Case 6
                                    NewToOldArray(0) = 35
                                    NewToOldState(0) = 37
                                Case 7
                                    NewToOldArray(0) = 36
                                    NewToOldState(0) = 38
                                Case 8
                                    NewToOldArray(0) = 37
                                    NewToOldState(0) = 39
                                Case 9
                                    NewToOldArray(0) = 38
                                    NewToOldState(0) = 40
                                Case 10
                                    NewToOldArray(0) = 39
                                    NewToOldState(0) = 41
                                Case 11
                                    NewToOldArray(0) = 40
                                    NewToOldState(0) = 42
                                Case 12
                                    NewToOldArray(0) = 41
                                    NewToOldState(0) = 43

                                Case 13
                                    NewToOldArray(0) = 42
                                    NewToOldState(0) = 44

                                Case 14
                                    NewToOldArray(0) = 43
                                    NewToOldState(0) = 45

                                Case 15
                                    NewToOldArray(0) = 44
                                    NewToOldState(0) = 46

                                ' Indexes 16/17 and 19/20 are swapped against the old order. For
                                ' example, 16 gives item 46 and 17 gives item 45.
                                Case 16
                                    NewToOldArray(0) = 46
                                    NewToOldState(0) = 48

                                Case 17
                                    NewToOldArray(0) = 45
                                    NewToOldState(0) = 47

                                Case 18
                                    NewToOldArray(0) = 47
                                    NewToOldState(0) = 49

                                Case 19
                                    NewToOldArray(0) = 49
                                    NewToOldState(0) = 51

                                Case 20
                                    NewToOldArray(0) = 48
                                    NewToOldState(0) = 50

                                ' Control indexes 21 to 29 have no old counterpart.
                                Case 21
                                Case 22
                                Case 23
                                Case 24
                                Case 25
                                Case 26
                                Case 27
                                Case 28
                                Case 29
                            End Select

                            ' An unmapped meisai item at position 77 falls back to old item 77.
                            If NewToOldArray(0) = -1 Then
                                Select Case ii
                                    Case 77
                                        NewToOldArray(0) = ii
                                End Select
                            End If

                    End Select
                    Info = Nothing
                    ' Marks position `ii` with its own index when the new item has any old item.
                    ' The reverse pass below can overwrite this value when some new item names
                    ' `ii` as its old index.
                    If NewToOldArray(0) <> -1 Then
                        OldToNewArray(0) = ii
                    End If
                    ' The item lists and the state list grow by exactly one entry per loop pass,
                    ' so their position equals the new item position `ii`.
                    ClsRef_OldToNewIndex.Add(OldToNewArray)
                    ClsRef_NewToOldIndex.Add(NewToOldArray)

                    If NewToOldState(0) <> -1 Then
                        OldStateToNew(0) = ii
                    End If
                    ClsRef_OldStateToNewIndex.Add(OldStateToNew)

                    ' The state arrays are kept aside because the state lookup needs its own size
                    ' (82 entries) before the reverse pass can index it.
                    ArrList.Add(NewToOldState)
                Next

                ' Reverse pass: for every old index named by new item `ii`, the entry at that old
                ' position in `ClsRef_OldToNewIndex` is set to `ii`. Arrays are reference types,
                ' so writing `Int_Newdex(0)` changes the array stored in the list. For example, if
                ' header control index 4 sits at `ii` = 5, entry 23 becomes 5.
                For ii As Integer = 0 To ClsRef_NewToOldIndex.Count - 1
                    Dim Int_ArrayVal() As Integer = DirectCast(ClsRef_NewToOldIndex(ii), Integer())
                    For i As Integer = 0 To Int_ArrayVal.Length - 1
                        If Int_ArrayVal(i) <> -1 Then
                            ' The old index is used directly as a position in the same list, so it
                            ' must be below `ClsRef_OldToNewIndex.Count`. Otherwise the resulting
                            ' exception ends the method through the empty `Catch`, leaving the
                            ' lists partly filled.
                            Dim Int_Newdex() As Integer = DirectCast(ClsRef_OldToNewIndex(Int_ArrayVal(i)), Integer())
                            Int_Newdex(0) = ii
                        End If
                    Next
                Next

                ' Pads the state list to positions 0 through 81 with `{-1}`, because old state
                ' indices reach 79. For example, with 80 entries (`Count` - 1 = 79), positions 80
                ' and 81 are added, giving 82.
                If ClsRef_OldStateToNewIndex.Count - 1 < 81 Then
                    For ii As Integer = ClsRef_OldStateToNewIndex.Count To 81 Step 1
                        ClsRef_OldStateToNewIndex.Add(New Integer() {-1})
                    Next
                End If

                ' Same reverse fill for states: every old state index named by new item `ii` gets
                ' `ii` stored at that position. When two items name the same state, the higher
                ' `ii` wins.
                For ii As Integer = 0 To ArrList.Count - 1
                    Dim Int_ArrayVal() As Integer = DirectCast(ArrList(ii), Integer())
                    For i As Integer = 0 To Int_ArrayVal.Length - 1
                        If Int_ArrayVal(i) <> -1 Then
                            Dim Int_Newdex() As Integer = DirectCast(ClsRef_OldStateToNewIndex(Int_ArrayVal(i)), Integer())
                            Int_Newdex(0) = ii
                        End If
                    Next
                Next

            Catch ex As Exception

            Finally
                ' Runs whether or not an exception was swallowed above.
                SetObjectNothing(ArrList)
            End Try
        End Sub
#End Region

#Region "旧バージョンから新バージョン用の変換（取得）"
        ''' <summary>
        ''' 旧バージョンから新バージョン用の変換（取得）
        ''' </summary>
        ''' <param name="IntVal_OldNo">変換する旧バージョンのデータ値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function ConvertGetStyle(ByVal IntVal_OldNo As Integer) As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE
            ' `Style_NoChange` is the result for any code outside 0 to 9, and also when an
            ' exception occurs.
            Dim Ret As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_NoChange
            Try

                '0	変換なし
                '1	和暦年月日      　・・・　（旧） 平成■年 ■月 ■日
                '									（新） [平成|H]■/■/■ 若しくは [平成|H]■-■-■
                '2	西暦年月日   　　・・・　（旧） 平成■年 ■月 ■日
                '									（新） [平成|H]■/■/■ 若しくは [平成|H]■-■-■
                '3	月日    　               ・・・　（旧） ■月 ■日
                '									（新） ■/■ 若しくは ■-■
                '4	時間　　　　　　 ・・・　「時」「分」
                '5	時間 （秒あり） ・・・　「時」「分」「秒」
                '6	前付1 　        ・・・　（旧） 前付1固定値の前に「$」付与
                '									（新） 前付1固定値＋"$"
                '7	後付1          ・・・　（旧） 後付1固定値の後に「$」付与
                '									（新） 後付1固定値＋"$"
                '8	前付2　        ・・・　2_前付文字列の前に$付与
                '      				（新） 2_前付文字列＋"$"
                '9	後付2　  　　   ・・・　2_後付文字列の後に$付与
                '　				（新） 2_後付文字列＋"$"

                Select Case IntVal_OldNo
                    ' Each old code maps one-to-one to a style. For example, 5 (time with seconds)
                    ' gives `Style_TIME2`, and 12 falls through to `Style_NoChange`.
                    Case 0 '変換なし
                        Ret = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_NoChange
                    Case 1 '和暦年月日
                        Ret = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_YMD1
                    Case 2 '西暦年月日
                        Ret = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_YMD2
                    Case 3 '月日
                        Ret = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_MD
                    Case 4 '時間
                        Ret = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_TIME1
                    Case 5 '時間 （秒あり）
                        Ret = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_TIME2
                    Case 6 '前付1
                        Ret = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_AddBeforeFix1
                    Case 7 '後付1
                        Ret = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_AddAfterFix1
                    Case 8 '前付2
                        Ret = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_AddBeforeFix2
                    Case 9 '後付2
                        Ret = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_AddAfterFix2
                End Select


            Catch ex As Exception

            End Try


            ' Always returns a value; the method never throws to its caller.
            Return Ret
        End Function
#End Region

#Region "旧バージョンのデータを取得"

        ''' <summary>
        ''' 旧バージョンのデータを取得する。もしかしたら新しいバージョンに対応しているかもしれないので、その場合は取得してきたデータを利用するように
        ''' </summary>
        ''' <param name="ClsRef_Old"></param>
        ''' <param name="ClsRef_OldAll"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetOldData(ByRef ClsRef_Old As NSD_DataLayout_Turnaround.NSD_OLD_DATA _
                                    , ByRef ClsRef_OldAll() As NSD_DataLayout_Turnaround.NSD_OLD_ALL_DATA_LAYOUT_TYPE _
                                    , ByRef ClsRef_OldAll2() As NSD_DataLayout_Turnaround.NSD_OLD_DATA_LAYOUT_TYPE_2_2) As Boolean

            ' Stays False unless the file version is recognized and both layout pairs are read
            ' without an exception.
            Dim Ret As Boolean = False
            Try
                '旧バージョンが比較的新しいバージョンの可能性がある(比較的新しい・・・１つ前のバージョン等)
                'もしかしたら現段階でちゃんと更新されるファイルバージョンに対応している可能性がある
                Dim IntPoint As Integer = 0

                'Header
                GetOldDataHeader(ClsRef_Old, IntPoint)


                ' The header is read for every file, but only file version 6 has its layout blocks
                ' parsed. Any other version returns False with only `ClsRef_Old` filled.
                Select Case ClsRef_Old.Int32_FileVersion
                    Case 6

                        '-----------------------------------------------------------------------------------------
                        GetOldDataAllDataLayOutType(ClsRef_OldAll(0), IntPoint)

                        ' Every reader advances the shared `IntPoint`, so the order of these four
                        ' calls must match the order of the blocks in the byte buffer.
                        ' `ClsRef_OldAll` and `ClsRef_OldAll2` must each already have at least two
                        ' elements.
                        GetOldDataLayOutType2_2(ClsRef_OldAll2(0), IntPoint)

                        '-----------------------------------------------------------------------------------------
                        GetOldDataAllDataLayOutType(ClsRef_OldAll(1), IntPoint)

                        GetOldDataLayOutType2_2(ClsRef_OldAll2(1), IntPoint)

                        '-----------------------------------------------------------------------------------------
                        Select Case ClsRef_Old.Int32_FileKind
                            ' Only one of the two 2_2 blocks holds the real data, depending on
                            ' `Int32_FileKind`. That slot is copied over the other, so both slots
                            ' give the same layout. Other `FileKind` values leave both slots as
                            ' read.
                            Case 0
                                '   (仕入):MainDataにはいっている
                                '   (売上):SyoriCheckDataにはいっている
                                ClsRef_OldAll2(1) = ClsRef_OldAll2(0)

                            Case 1
                                ' Kind 1 takes slot 1 as the real data and overwrites slot 0 with
                                ' it.
                                ClsRef_OldAll2(0) = ClsRef_OldAll2(1)

                        End Select
                        ' Set only after all four reads succeed. An exception from a reader is
                        ' caught here and leaves the result False.
                        Ret = True
                End Select


            Catch ex As Exception

            Finally

            End Try

            ' Callers must check this flag, because a False result can still leave `ClsRef_Old`
            ' and part of the arrays filled.
            Return Ret
        End Function
#End Region

#Region "データ取得"
        ''' <summary>
        ''' データ取得
        ''' </summary>
        ''' <param name="ClsRef_Old">Old構造体クラス</param>
        ''' <param name="IntRef_Point">現在の取得した座標</param>
        Private Sub GetOldDataHeader(ByRef ClsRef_Old As NSD_OLD_FILE_CONVERT.NSD_DataLayout_Turnaround.NSD_OLD_DATA _
                                   , ByRef IntRef_Point As Integer)

            Try
                ' Creates the header object when the caller passes `Nothing`, so the ByRef
                ' argument is always filled on success.
                If ClsRef_Old Is Nothing Then
                    ClsRef_Old = New NSD_OLD_FILE_CONVERT.NSD_DataLayout_Turnaround.NSD_OLD_DATA
                End If

                ' The header always starts at byte 0 of `DataLayout`. The incoming `IntRef_Point`
                ' is ignored and only used to return the end offset.
                Dim Int_Point As Integer = 0

                ' Every field is read from `Cls_OldFileConvert.DataLayout` in fixed order. Each
                ' read is followed by an advance of exactly the size consumed, so moving or
                ' resizing any field shifts all later ones.
                With Cls_OldFileConvert
                    'ファイルナンバー
                    ClsRef_Old.Int32_FileVersion = Mdl_LowLevelFunction.ConvertInt32(.DataLayout, Int_Point)
                    ' Advances by the buffer object's stated 32-bit size instead of a literal, so
                    ' all 32-bit fields use the same width.
                    Int_Point += .Int32Size

                    'DENPYOU_FILESIZECHECK.SELECT = 3
                    ClsRef_Old.Str_CheckString = Chr(.DataLayout(Int_Point)) & Chr(.DataLayout(Int_Point + 1)) & Chr(.DataLayout(Int_Point + 2))
                    ' The check string is three single bytes, each turned into a character with
                    ' `Chr`, with no encoding step.
                    Int_Point += 3

                    'プリントはどの伝票をプリントするか
                    ClsRef_Old.Int32_PrintDenpyou = Mdl_LowLevelFunction.ConvertInt32(.DataLayout, Int_Point)
                    Int_Point += .Int32Size

                    'どの伝票を使用するか
                    ClsRef_Old.Int32_FileKind = Mdl_LowLevelFunction.ConvertInt32(.DataLayout, Int_Point)
                    Int_Point += .Int32Size

                    'レイアウト伝票にはメニューのＢの場合，２ページに渡ると８の「明細の表示行数」．．．．ＬｉｎｋＫｉｎｄ
                    ClsRef_Old.Int32_LayOutKind = Mdl_LowLevelFunction.ConvertInt32(.DataLayout, Int_Point)
                    Int_Point += .Int32Size

                    'SkipRow	0
                    ClsRef_Old.Int32_SkipRow = Mdl_LowLevelFunction.ConvertInt32(.DataLayout, Int_Point)
                    Int_Point += .Int32Size

                    'SkipByte	0
                    ClsRef_Old.Int32_SkipByte = Mdl_LowLevelFunction.ConvertInt32(.DataLayout, Int_Point)
                    Int_Point += .Int32Size

                    '端数処理	1
                    ClsRef_Old.Int32_HasuuSyori = Mdl_LowLevelFunction.ConvertInt32(.DataLayout, Int_Point)
                    Int_Point += .Int32Size

                    'Int32_StdDenpyou
                    'ini_STDDenpyo	0
                    ClsRef_Old.Int32_StdDenpyou = Mdl_LowLevelFunction.ConvertInt32(.DataLayout, Int_Point)
                    Int_Point += .Int32Size

                    'Csv_Denpyo_Data_Check	0
                    ClsRef_Old.Int32_CsvDenpyoDataCheck = Mdl_LowLevelFunction.ConvertInt32(.DataLayout, Int_Point)
                    Int_Point += .Int32Size

                    'OneRecordSize	1024
                    ClsRef_Old.Int16_OneRecordSize = Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point)
                    ' The fields from here on are 16-bit values, so the advance switches to
                    ' `Int16Size`.
                    Int_Point += .Int16Size

                    'Int16_CrLf_Kind
                    'CrKind	1
                    'LfKind	1
                    ClsRef_Old.Int16_CrLf_Kind = Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point)
                    Int_Point += .Int16Size

                    'Int16_HasuuSyoriKind
                    'ini_HasuuShori_Kind	0
                    ClsRef_Old.Int16_HasuuSyoriKind = Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point)
                    Int_Point += .Int16Size

                    'int16_TorihikisakiReadData
                    '	0'取引先データの読み込み先．「Hachuusaki_Info」と「Denpyou_DataのHachuusaki」
                    ClsRef_Old.Int16_TorihikisakiReadData = Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point)
                    Int_Point += .Int16Size

                    'MeisaiSpaceLineCheck	0
                    ClsRef_Old.Bln_MeisaiSpaceLineCheck = CBool2(Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point), False)
                    Int_Point += .Int16Size

                    'MeisaiSpaceLine
                    ClsRef_Old.Str_MeisaiSpaceLine(0) = System.Text.Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, Int_Point, 25)
                    ' Two fixed-width 25-byte fields decoded as Shift_JIS. All 25 bytes are
                    ' decoded, so any padding bytes become part of the string.
                    Int_Point += 25
                    ClsRef_Old.Str_MeisaiSpaceLine(1) = System.Text.Encoding.GetEncoding("Shift_JIS").GetString(.DataLayout, Int_Point, 25)
                    Int_Point += 25

                    'TeiseiGoukeiCalcKind	0
                    ClsRef_Old.Int16_TeiseiGoukeiCalcKind = Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point)
                    Int_Point += .Int16Size

                    '	'取消線の表示方法
                    'Int16_CancellationlineStyle
                    ClsRef_Old.Int16_CancellationlineStyle = Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point)
                    Int_Point += .Int16Size

                    'Bln_OneCancellationlineStyle()
                    'Bln_AllCancellationlineStyle()
                    'CancellationlineStyle	1	False1False0
                    For ii As Integer = 0 To ClsRef_Old.Bln_OneCancellationlineStyle.Length - 1
                        ' The number of flags read comes from the length of the arrays already
                        ' allocated in `ClsRef_Old`. The byte layout therefore depends on those
                        ' array sizes.
                        ClsRef_Old.Bln_OneCancellationlineStyle(ii) = CBool2(Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point), False)
                        Int_Point += .Int16Size
                    Next
                    For ii As Integer = 0 To ClsRef_Old.Bln_AllCancellationlineStyle.Length - 1
                        ClsRef_Old.Bln_AllCancellationlineStyle(ii) = CBool2(Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point), False)
                        Int_Point += .Int16Size
                    Next

                    'Int16_CancellationZeroPrint
                    'True0False1
                    ClsRef_Old.Int16_CancellationZeroPrint = Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point)
                    Int_Point += .Int16Size

                    'オーバーフロー時は印字しない
                    '															True0False1
                    ClsRef_Old.Bln_OverFlowNotPrint = CBool2(Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point), False)
                    Int_Point += .Int16Size

                    'Int16_GenTankaDecimalPointPrintStyle
                    'Decimal_Point_PrintStyle_GenTanka	1	1平成1年
                    ClsRef_Old.Int16_GenTankaDecimalPointPrintStyle = Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point)
                    Int_Point += .Int16Size

                    'Int16_SuuryouDecimalPointPrintStyle
                    'Decimal_Point_PrintStyle_Suuryou	1	1平成1年
                    ClsRef_Old.Int16_SuuryouDecimalPointPrintStyle = Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point)
                    Int_Point += .Int16Size

                    'CsvNoCheckDummyOn	0
                    ClsRef_Old.Bln_CsvNoCheckDummyOn = CBool2(Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point), False)
                    Int_Point += .Int16Size

                    '"金額0の時、0をプリントする"
                    ClsRef_Old.Byte_MoneyZeroPrint = .DataLayout(Int_Point)
                    ' The next four settings are one byte each, stored raw with no conversion.
                    Int_Point += 1

                    '"訂正時メニューで自動ナンバーセット"
                    '0で自動ナンバーセットしない
                    ClsRef_Old.Byte_TeiseiAriAutoSet = .DataLayout(Int_Point)
                    Int_Point += 1

                    '"訂正印の表示位置"
                    '0は訂正しない
                    ClsRef_Old.Byte_CheckTeiseiSuu = .DataLayout(Int_Point)
                    Int_Point += 1

                    '"Csv_Kihon_infoからの直接状態取得"
                    ClsRef_Old.Byte_Csv_DirectState = .DataLayout(Int_Point)
                    Int_Point += 1

                    '予備
                    Int_Point += 55
                End With

                ' Returns the offset just past the header and the 55 reserved bytes, so the layout
                ' readers in `GetOldData` continue from there.
                IntRef_Point = Int_Point

            Catch ex As Exception
                ' Rethrows so that `GetOldData` sees the failure and returns False.
                Throw


            Finally

            End Try
        End Sub
#End Region

#Region "データ取得"
        ''' <summary>
        ''' データ取得
        ''' </summary>
        ''' <param name="ClsRef_Old"></param>
        ''' <param name="IntRef_Point"></param>
        Private Sub GetOldDataAllDataLayOutType(ByRef ClsRef_Old As NSD_OLD_FILE_CONVERT.NSD_DataLayout_Turnaround.NSD_OLD_ALL_DATA_LAYOUT_TYPE _
                                   , ByRef IntRef_Point As Integer)
            Try
                ' Creates the layout object when the caller passes `Nothing`. Its item count then
                ' comes from a new instance's `Cls_Item` array.
                If ClsRef_Old Is Nothing Then
                    ClsRef_Old = New NSD_OLD_FILE_CONVERT.NSD_DataLayout_Turnaround.NSD_OLD_ALL_DATA_LAYOUT_TYPE
                End If

                ' Continues from the caller's offset, unlike the header reader, which always
                ' starts at 0.
                Dim Int_Point As Integer = IntRef_Point

                With Cls_OldFileConvert
                    ' Reads one old item after another. The item reader advances `Int_Point` by
                    ' whatever each item occupies, so `Cls_Item.Length` fixes how many bytes this
                    ' block takes.
                    For ii As Integer = 0 To ClsRef_Old.Cls_Item.Length - 1
                        GetOldDataDataLayOutType(ClsRef_Old.Cls_Item(ii), Int_Point)
                    Next

                    ' A 16-bit footer flag follows the items. `GetOldAndNewDataIndex` uses it to
                    ' decide whether position 78 maps to itself.
                    ClsRef_Old.BlnCls_Footer = CBool2(Mdl_LowLevelFunction.ConvertInt16(.DataLayout, Int_Point), False)
                    Int_Point += .Int16Size
                End With

                ' Writes the advanced offset back so the next reader in `GetOldData` starts right
                ' after this block.
                IntRef_Point = Int_Point

            Catch ex As Exception
                ' Rethrows so that any read failure reaches `GetOldData`.
                Throw


            Finally

            End Try
        End Sub
#End Region

    End Class

#End Region

End Class
