' Sets up the item list for slip type C in two passes that share the
' Cls_DataChangeInfo.Cls_ItemList array of NSD_DDI_DCI_Item entries. Init_ReadDataInfo_TypeC fills
' one entry per position: first the customer header and footer fields, then the fields of one
' detail row, each with a label, sample text, display style and control index.
' Init_SetAutoCalcInfo_TypeC reads the list as header fields, then every detail row repeated up to
' the maximum line count, then footer fields. It wires the three totals and the two per-row
' amounts to the positions they are computed from. It then calls Init_SetAutoCalcSourceIndex, so
' that call runs only after every formula index has been written. Both methods catch and discard
' every exception, so a failure leaves only the entries filled before it.
Imports NSD

Partial Module Mdl_SystemMain

#Region "伝票Ｃ自動計算用"
    ''' <summary>
    ''' 伝票Ｃ自動計算情報初期化
    ''' </summary>
    ''' <param name="ClsRef_CSV_FileInfo">伝票情報</param>
    ''' <remarks></remarks>
    Public Sub Init_SetAutoCalcInfo_TypeC(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo, ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)
        ' Any exception, such as an index outside the list or a failed table lookup, reaches the
        ' empty Catch at the end. The list is then left partly wired, Init_SetAutoCalcSourceIndex
        ' is skipped, and the caller gets no error.
        Try
            ' MainDenKind is passed only to GetMaxMeisaiCount, which gives the row count MaxLines.
            Dim MainDenKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
            ' The table count calls below take the kind as this plain integer, while
            ' GetMaxMeisaiCount takes the enum value above.
            Dim MainDenKindNo As Integer = 6
            Dim MaxLines As Integer
            Dim ItemCount As Integer
            Dim MainDenLastCount As Integer
            Dim IndexICount As Integer
            '自動計算
            Dim i As Integer
            Dim Src As Integer
            Dim Index As Integer
            ' SetI holds a computed list position of a source item. Index serves as the loop
            ' counter in the total cases and as the buffer size in the detail cases.
            Dim SetI As Integer
            Dim TableNo As NSDSystemTable.TableNo

            '得意先
            Dim tmpTable_TokuiSaki As NSDSystemTable.TableNo
            ' Number of header positions minus one; the header test below is inclusive, so
            ' positions 0 through this value are header.
            Dim tmpTable_TokuiSaki_Max As Integer

            '計算対象の式
            Dim tmpTable_KeisanTaishou As NSDSystemTable.TableNo
            Dim tmpTable_KeisanTaishou_Max As Integer
            ' Counted from TableNo, which is still Tbl_Unknown at this point.
            Dim tmpTable_KeisanTaishou_Meisai_Max As Integer

            '得意先用(得意先、取引先、分類コードＡ、分類コードＢ、摘要
            tmpTable_TokuiSaki = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            ' The detail table count gives the number of items in one row, the step between one
            ' row's item and the same item in the next row.
            tmpTable_KeisanTaishou = NSDSystemTable.TableNo.Tbl_UriageMeisai
            TableNo = NSDSystemTable.TableNo.Tbl_Unknown
            'ヘッダー、フッター、明細

            'ヘッダー項目数定義
            tmpTable_TokuiSaki_Max = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(tmpTable_TokuiSaki, MainDenKindNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' These counts use Style_TextBoxCount, while Init_ReadDataInfo_TypeC sizes its list
            ' with Style_All counts.
            tmpTable_KeisanTaishou_Max = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(tmpTable_KeisanTaishou, MainDenKindNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '明細項目数定義
            tmpTable_KeisanTaishou_Meisai_Max = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo, MainDenKindNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            'メイン伝票最大入力行数
            MaxLines = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(MainDenKind, 0)

            '最大項目数（デフォルト項目数）
            ItemCount = tmpTable_TokuiSaki_Max + tmpTable_KeisanTaishou_Max * MaxLines + tmpTable_KeisanTaishou_Meisai_Max

            '---- 各伝票計算に必要な情報を取得 ----

            '伝票フッター開始インデックス
            MainDenLastCount = tmpTable_TokuiSaki_Max + 1
            '伝票明細開始インデックス
            IndexICount = tmpTable_TokuiSaki_Max + tmpTable_KeisanTaishou_Max * MaxLines
            '自動計算使用数
            Dim tmpAutoCalc_1stStartIndex As Integer = 999999

            ' The start is seeded high and the end low so that the first detail position always
            ' replaces both. If the list holds no detail positions, they stay at 999999 and -1,
            ' and so do the copies on the file info.
            Dim tmpAutoCalc_EndIndex As Integer = -1

            With ClsRef_CSV_FileInfo
                ' MaxLines also sets how many row sources each total receives, one per row.
                .IntCls_MaxMeisaiGyouCount = MaxLines
                .IntCls_Meisai_1StartIndex = 999999
                .IntCls_Meisai_1EndIndex = -1
            End With

            ' The loop runs over the list as it already exists and never grows it. As an example,
            ' take a header count of 10, 10 items per row and 3 rows: MainDenLastCount is 11 and
            ' IndexICount is 40. Positions 0 to 10 are then header, 11 to 40 are detail rows, and
            ' 41 onward is footer.
            For i = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1
                '表示構造情報の初期化
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i) Is Nothing Then
                    ' Missing entries are created here so the With block below can set flags on
                    ' every position, including those given no formula.
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                'ヘッダー部計算
                Dim tmpTable_SetDisp As Integer = 0
                'セット対象項目番号
                Dim SetMeisai As Integer = 0
                'セット対象行数
                Dim SetRows As Integer = 0
                ' Both range tests are inclusive, so the detail range begins right after the
                ' header at MainDenLastCount and ends at IndexICount itself.
                If tmpTable_TokuiSaki_Max >= i Then
                    'tmpTable_TokuiSakiを計算(得意先、取引先、分類コードＡ、分類コードＢ、摘要）
                    tmpTable_SetDisp = 0
                    ' Header items keep their absolute position as the item number matched against
                    ' Cases 11 to 13 below.
                    SetMeisai = i
                ElseIf IndexICount >= i Then
                    '伝票計算中を計算(得意先、取引先、分類コードＡ、分類コードＢ、摘要以外の項目)

                    tmpTable_SetDisp = 1

                    '明細行数情報の設定
                    SetMeisai = i - MainDenLastCount

                    'セットする行数は何行目か
                    'セット対象行数設定
                    If SetMeisai = 0 Then
                        ' SetMeisai is the offset from the first detail position, so offset 0 is
                        ' row 0.
                        SetRows = 0
                    Else
                        ' With the example sizes, i = 21 gives offset 10, row Fix(10/10) = 1 and
                        ' item 10 Mod 10 + 1 = 1, the first item of the second row. i = 20 gives
                        ' row 0, item 10. Item numbers are 1-based after the next line.
                        SetRows = CInt(Fix(SetMeisai / tmpTable_KeisanTaishou_Max))
                    End If
                    '項目数調整
                    SetMeisai = SetMeisai Mod tmpTable_KeisanTaishou_Max + 1

                    With ClsRef_CSV_FileInfo
                        ' The comparisons are strict, so only the first position to reach a new
                        ' minimum or maximum is kept. The start stops at row 0 item 1 and the end
                        ' at row 0's highest item, so both indexes mark out the first detail row
                        ' only (11 and 20 in the example).
                        If tmpAutoCalc_1stStartIndex > SetMeisai Then
                            '開始インデックス記憶
                            tmpAutoCalc_1stStartIndex = SetMeisai
                            .IntCls_Meisai_1StartIndex = i
                        End If

                        If tmpAutoCalc_EndIndex < SetMeisai Then
                            '終了インデックス記憶
                            tmpAutoCalc_EndIndex = SetMeisai
                            .IntCls_Meisai_1EndIndex = i
                        End If
                    End With

                Else
                    '伝票フッター部
                    tmpTable_SetDisp = 2
                    ' Footer item numbers count from 1 because the footer starts at IndexICount +
                    ' 1. The Select below has no footer branch, so footer positions get no
                    ' formula.
                    SetMeisai = i - IndexICount
                End If

                ' Flags and buffers are set on the entry at position i, whichever branch chose its
                ' item number.
                With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i)
                    ' Only header items 11 to 13 and detail items 7 and 9 get formulas. Every
                    ' other position goes straight to the value-buffer step below.
                    Select Case tmpTable_SetDisp
                        Case 0
                            '伝票データ（Header、Footer)部
                            Select Case SetMeisai
                                Case 11
                                    '項目名 =  合計数量 
                                    ' 計算元項目は 1～最大表示行数.売上・訂正数量の項目

                                    '自動計算する
                                    Select Case IntVal_CalcSet
                                        ' Only Set_CalcInfo_Setting turns Bln_AutoCalc on.
                                        ' Set_CalcInfo_CheckAndSetting and any other value leave
                                        ' the flag as it was, yet the formula indexes below are
                                        ' still written.
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            '設定する
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '判定のみ
                                    End Select

                                    ' Bln_SetConditions is cleared on every position that receives
                                    ' a formula in this method.
                                    .Bln_SetConditions = False
                                    ' The buffer is requested with upper bound MaxLines - 1. The
                                    ' loop takes its length from the array as it stands after this
                                    ' call.
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MaxLines - 1)

                                    For Index = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        ' Src only mirrors Index, to single out the last slot.
                                        Src = Index

                                        ' Every source except the last gets Formula_Plus, chaining
                                        ' row 0 + row 1 + ... + last row. The last slot's operator
                                        ' is not written here.
                                        If Src = .Int_AutoCalcItemIndex.Length - 1 Then
                                        Else
                                            .Int_AutoCalcItemFormulaNo(Index) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If

                                        SetI = 4
                                        ' SetI = offset + MainDenLastCount + Index * row size - 1
                                        ' lands on item 4 of row Index under the numbering above.
                                        ' With the example sizes, Index 0 gives 4 + 11 - 1 = 14
                                        ' and Index 1 gives 4 + 11 + 10 - 1 = 24; both decode to
                                        ' item 4.
                                        SetI += (MainDenLastCount + (Index * tmpTable_KeisanTaishou_Max) - 1)

                                        .Int_AutoCalcItemIndex(Index) = SetI
                                        ' The same position is stored as both the item source and
                                        ' the sub-item source.
                                        .Int_AutoCalcSubItemIndex(Index) = SetI
                                    Next

                                Case 12
                                    '項目名 =  合計金額 
                                    ' 計算元項目は 1～最大表示行数.売上・訂正金額

                                    '自動計算する
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            '設定する
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '判定のみ
                                    End Select

                                    .Bln_SetConditions = False
                                    ' Same buffer and flag setup as the quantity total: one source
                                    ' per row.
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MaxLines - 1)

                                    For Index = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Src = Index

                                        If Src = .Int_AutoCalcItemIndex.Length - 1 Then
                                        Else
                                            .Int_AutoCalcItemFormulaNo(Index) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If

                                        SetI = 7
                                        ' Same row walk as the quantity total but over item 7 of
                                        ' each row; row 0 is position 17 with the example sizes.
                                        SetI += (MainDenLastCount + (Index * tmpTable_KeisanTaishou_Max) - 1)

                                        .Int_AutoCalcItemIndex(Index) = SetI
                                        .Int_AutoCalcSubItemIndex(Index) = SetI
                                    Next

                                Case 13
                                    '項目名 =  合計売価金額
                                    ' 計算元項目は 1～最大表示行数.売単価

                                    '自動計算する
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            '設定する
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '判定のみ
                                    End Select

                                    .Bln_SetConditions = False
                                    ' Same buffer setup again, one source per row.
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MaxLines - 1)

                                    For Index = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Src = Index

                                        If Src = .Int_AutoCalcItemIndex.Length - 1 Then
                                        Else
                                            .Int_AutoCalcItemFormulaNo(Index) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If

                                        SetI = 9
                                        ' Walks item 9 of each row; row 0 is position 19 with the
                                        ' example sizes.
                                        SetI += (MainDenLastCount + (Index * tmpTable_KeisanTaishou_Max) - 1)

                                        .Int_AutoCalcItemIndex(Index) = SetI
                                        .Int_AutoCalcSubItemIndex(Index) = SetI
                                    Next
                                Case Else
                                    '処理なし
                            End Select

                        Case 1
                            '明細データよりカウントする
                            Select Case SetMeisai
                                ' Detail formulas are set for each row's own copy of the item, so
                                ' every row gets its own pair of sources.
                                Case 7
                                    '項目名 =  金額
                                    ' 計算元項目は 単価*数量 

                                    '自動計算する
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            '設定する
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '判定のみ
                                    End Select

                                    .Bln_SetConditions = False
                                    ' Only the two per-row products set Bln_CheckHasuu; the totals
                                    ' leave it untouched.
                                    .Bln_CheckHasuu = True

                                    Index = 2
                                    ' Index is reused here as a size: upper bound 1 gives two
                                    ' source slots.
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), Index - 1)

                                    'item(2) = item(0)*item(1)
                                    SetI = 4
                                    ' Both sources use SetRows, the row of the current position,
                                    ' so a row's item 7 draws only from items 4 and 6 of that same
                                    ' row. For row 1 with the example sizes, the sources are 4 +
                                    ' 11 + 10 - 1 = 24 and 26.
                                    SetI += (MainDenLastCount + (SetRows * tmpTable_KeisanTaishou_Max) - 1)

                                    .Int_AutoCalcItemIndex(0) = SetI

                                    ' The operator sits on the first source and joins it to the
                                    ' second; the second slot's operator is not written.
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    SetI = 6
                                    SetI += (MainDenLastCount + (SetRows * tmpTable_KeisanTaishou_Max) - 1)

                                    .Int_AutoCalcItemIndex(1) = SetI

                                ' Built like item 7, with item 8 in place of item 6 as the second
                                ' factor.
                                Case 9
                                    '項目名 =  売金額
                                    ' 計算元項目は 売単価*数量 

                                    '自動計算する
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            '設定する
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '判定のみ
                                    End Select

                                    .Bln_SetConditions = False
                                    .Bln_CheckHasuu = True

                                    Index = 2
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), Index - 1)

                                    'item(2) = item(0)*item(1)
                                    SetI = 4
                                    ' Row 0 gives positions 14 and 18 with the example sizes.
                                    SetI += (MainDenLastCount + (SetRows * tmpTable_KeisanTaishou_Max) - 1)

                                    .Int_AutoCalcItemIndex(0) = SetI

                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    SetI = 8
                                    SetI += (MainDenLastCount + (SetRows * tmpTable_KeisanTaishou_Max) - 1)

                                    .Int_AutoCalcItemIndex(1) = SetI

                            End Select
                    End Select

                    ' Runs for every position. Any entry with a source index array, whether set in
                    ' this call or earlier, gets a value array of the same length, and Preserve
                    ' keeps values already held. Entries without one are left alone.
                    If .Int_AutoCalcItemIndex Is Nothing Then
                    Else
                        ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)

                    End If

                End With
            Next i

            '自動計算元を取得
            Call Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)

        Catch ex As Exception
        End Try

    End Sub

#End Region


#Region "伝票Ｃ読込情報初期化"
    ''' <summary>
    ''' 伝票ＣのＴＹＰＥ情報を初期化
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票データ管理情報</param>
    ''' <remarks></remarks>
    Public Sub Init_ReadDataInfo_TypeC(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        ' Hands the read-file info of the kind control to the overload below, which does all the
        ' work.
        Init_ReadDataInfo_TypeC(ClsRef_DKind.Cls_Read_FileInfo)
    End Sub
    ''' <summary>
    ''' 伝票　Ｃの読込番号を初期化
    ''' </summary>
    ''' <param name="ClsRef_ReadFileInfo">伝票情報</param>
    ''' <remarks></remarks>
    Public Sub Init_ReadDataInfo_TypeC(ByRef ClsRef_ReadFileInfo As NSD_Denpyo_ReadData_Info)
        ' An exception, such as the item list holding fewer than SetDispCount entries, ends the
        ' loop silently with only the earlier IDs filled.
        Try
            Dim tmpName As String
            Dim tmpSample As String
            Dim tmpID As Integer
            Dim tmpCtrlType As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE
            Dim tmpDenType As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
            Dim tmpDataChk As Boolean
            Dim tmpDispStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE
            Dim HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE
            Dim SetDispCount As Integer
            Dim UriageItemIndex As Integer
            ' One counter per control style, held as Object so that an unset slot reads as
            ' Nothing; see the assignment at the end of the loop.
            Dim tmpCtrlIndex() As Object

            With ClsRef_ReadFileInfo
                ' The counts below use Style_All, unlike the text-box counts in
                ' Init_SetAutoCalcInfo_TypeC.
                tmpDenType = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
                Dim MainDenPiar As NSDSystemTable.TableNo
                Dim Meisai_GyouPiar As NSDSystemTable.TableNo

                '得意先項目の有無
                Dim tmpTable_TokuiSakiCount As Integer

                '明細項目の行数
                Dim tmpTable_MeisaiCount As Integer

                MainDenPiar = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                Meisai_GyouPiar = NSDSystemTable.TableNo.Tbl_UriageMeisai
                tmpTable_TokuiSakiCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(MainDenPiar, tmpDenType, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                tmpTable_MeisaiCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Meisai_GyouPiar, tmpDenType, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

                ' Both ranges below are inclusive, hence the + 2. With counts of 24 and 18,
                ' SetDispCount is 44: IDs 0 to 24 are header and IDs 25 to 43 map to detail
                ' indexes 0 to 18, matching the cases listed.
                SetDispCount = tmpTable_TokuiSakiCount + tmpTable_MeisaiCount + 2

                ' The stored value is the last ID written, one less than the number of entries.
                .Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = SetDispCount - 1

                'ヘッダーフッター用
                tmpID = 0
                UriageItemIndex = 0
                ' IndexID starts at -1 and is raised before each use, so it always equals tmpID
                ' when the entry is written.
                Dim IndexID As Integer = -1
                Dim CtrlTypeIndex As Integer = -1
                tmpSample = Nothing
                tmpName = Nothing
                tmpDataChk = False
                tmpCtrlType = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
                ' Five slots, all Nothing at first.
                ReDim tmpCtrlIndex(4)
                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
                tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp

                Do While tmpID < SetDispCount
                    ' Display style, data check and sample are reset for each ID. Name and
                    ' CtrlTypeIndex carry over from the previous ID when a case leaves them unset.
                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp
                    tmpDataChk = False
                    tmpSample = Nothing

                    Select Case tmpID
                        ' Case 0 To n includes n, so the header gets tmpTable_TokuiSakiCount + 1
                        ' positions.
                        Case 0 To tmpTable_TokuiSakiCount
                            ' 得意先項目

                            UriageItemIndex = tmpID
                            HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                        Case Else
                            ' 明細項目

                            '得意先項目用のインデックスと明細用の項目を分離
                            UriageItemIndex = tmpID - (tmpTable_TokuiSakiCount + 1)
                            HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                    End Select
                    'ヘッダー、フッター、明細に分けて、項目を初期化する
                    Select Case HeaderStyle
                        Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header _
                        , NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                            ' HeaderStyle is recomputed from tmpID at the top of every pass, so
                            ' Style_Footer, set on items 10 to 14, applies only to that item.
                            ' Items 15 to 24 stay Style_Header.
                            Select Case UriageItemIndex
                                Case 0
                                    tmpName = "自社伝票№"
                                    ' Hidden items set no sample, so they keep the Nothing set at
                                    ' the top of the pass.
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 0

                                Case 1
                                    tmpName = "得意先№"
                                    tmpSample = "99999"
                                    CtrlTypeIndex = 1

                                Case 2
                                    tmpName = "得意先名"
                                    tmpSample = "* -------- 得意先 -------- *"
                                    CtrlTypeIndex = 2

                                Case 3
                                    tmpName = "伝票種類"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 3

                                Case 4
                                    tmpName = "伝票番号"
                                    tmpSample = "9999999999"
                                    CtrlTypeIndex = 4

                                Case 5
                                    tmpName = "年月日"
                                    tmpSample = "9999/99/99"
                                    CtrlTypeIndex = 5

                                Case 6
                                    tmpName = "お得意先"
                                    tmpSample = "* -------- 得意先 -------- *"
                                    ' From this item the control index departs from the position:
                                    ' items 6 to 13 take 7 to 14, and item 14 (請求日) takes 6.
                                    CtrlTypeIndex = 7

                                Case 7
                                    tmpName = "取引先"
                                    tmpSample = "* -------- 取引先 -------- *"
                                    CtrlTypeIndex = 8

                                Case 8
                                    tmpName = "分類コードA"
                                    tmpSample = "* --- A --- *"
                                    CtrlTypeIndex = 9

                                Case 9
                                    tmpName = "分類コードB"
                                    tmpSample = "* --- B --- *"
                                    CtrlTypeIndex = 10

                                Case 10
                                    tmpName = "摘要"
                                    tmpSample = "* ------------ 摘要 ------------ *"
                                    HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                    CtrlTypeIndex = 11

                                Case 11
                                    tmpName = "合計数量"
                                    tmpSample = "9999999"
                                    HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                    CtrlTypeIndex = 12

                                Case 12
                                    tmpName = "合計金額"
                                    tmpSample = "999999999"
                                    HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                    CtrlTypeIndex = 13

                                Case 13
                                    tmpName = "合計売価金額"
                                    tmpSample = "999999999"
                                    HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                    CtrlTypeIndex = 14

                                Case 14
                                    tmpName = "請求日"
                                    tmpSample = "9999/99/99"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                    CtrlTypeIndex = 6

                                Case 15
                                    tmpName = "原価又は訂正原価金額の外税額1"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 15

                                Case 16
                                    tmpName = "原価又は訂正原価金額の外税額2"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 16

                                Case 17
                                    tmpName = "原価又は訂正原価金額の外税額3"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 17

                                Case 18
                                    tmpName = "売価金額又は訂正売価金額の外税額1"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 18

                                Case 19
                                    tmpName = "売価金額又は訂正売価金額の外税額2"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 19

                                Case 20
                                    tmpName = "売価金額又は訂正売価金額の外税額3"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 20

                                Case 21
                                    tmpName = "発行フラグ"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 21

                                Case 22
                                    tmpName = "伝票の書き込みスタイル"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 22

                                Case 23
                                    tmpName = "明細ID"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 23

                                Case 24
                                    tmpName = "更新日"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 24


                            End Select

                        ' Detail positions describe a single row. Init_SetAutoCalcInfo_TypeC
                        ' repeats the row layout per line through its own index arithmetic.
                        Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                            Select Case UriageItemIndex
                                Case 0
                                    tmpName = "伝票ID"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 0

                                Case 1
                                    tmpName = "行番号"
                                    tmpSample = "9"
                                    CtrlTypeIndex = 1

                                Case 2
                                    tmpName = "商品№"
                                    tmpSample = "99999"
                                    CtrlTypeIndex = 2

                                Case 3
                                    tmpName = "品名"
                                    tmpSample = "* -------- 品名 --------- *"
                                    CtrlTypeIndex = 3

                                ' The detail numbers here, 数量 4, 単価 6, 金額 7, 売単価 8 and 売金額 9, are
                                ' the same item numbers the per-row formulas use.
                                Case 4
                                    tmpName = "数量"
                                    tmpSample = "9999999"
                                    CtrlTypeIndex = 4

                                Case 5
                                    tmpName = "引合"
                                    tmpSample = "H\CHK0-9"
                                    CtrlTypeIndex = 5

                                Case 6
                                    tmpName = "単価"
                                    tmpSample = "999999999"
                                    CtrlTypeIndex = 6

                                Case 7
                                    tmpName = "金額"
                                    tmpSample = "999999999"
                                    CtrlTypeIndex = 7

                                Case 8
                                    tmpName = "売単価"
                                    tmpSample = "9999999"
                                    CtrlTypeIndex = 8

                                Case 9
                                    tmpName = "売金額"
                                    tmpSample = "999999999"
                                    CtrlTypeIndex = 9

                                Case 10
                                    tmpName = "明細備考"
                                    tmpSample = "* ----- 備考 ------ *"
                                    CtrlTypeIndex = 10

                                Case 11
                                    tmpName = "原価又は訂正原価金額の外税額1"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 11

                                Case 12
                                    tmpName = "原価又は訂正原価金額の外税額2"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 12

                                Case 13
                                    tmpName = "原価又は訂正原価金額の外税額3"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 13

                                Case 14
                                    tmpName = "売価金額又は訂正売価金額の外税額1"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 14

                                Case 15
                                    tmpName = "売価金額又は訂正売価金額の外税額2"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 15

                                Case 16
                                    tmpName = "売価金額又は訂正売価金額の外税額3"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 16

                                Case 17
                                    tmpName = "メモ"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 17

                                Case 18
                                    tmpName = "更新日"
                                    tmpDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                    CtrlTypeIndex = 18


                            End Select

                    End Select

                    IndexID += 1
                    ' Entries are created only when missing, and every field set below is
                    ' overwritten. A repeated call therefore resets names and styles but keeps the
                    ' existing object.
                    If .Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IndexID) Is Nothing Then
                        .Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IndexID) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                    End If

                    With .Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IndexID)
                        .Name = tmpName
                        .SampleData = tmpSample
                        .ID = tmpID
                        .CtrlStyle = tmpCtrlType
                        ' tmpCtrlType never leaves Style_TextBox, so a single counter runs.
                        ' CInt(Nothing) gives 0 for the first entry, and the late-bound Nothing +
                        ' 1 then yields 1, so CtrlIndex comes out 0, 1, 2, ... in write order.
                        .CtrlIndex = CInt(tmpCtrlIndex(tmpCtrlType))
                        .HeaderStyle = HeaderStyle
                        .HeaderStyleCtrlIndex = CtrlTypeIndex
                        .DispStyle = tmpDispStyle
                        .DataCheck = tmpDataChk
                        tmpCtrlIndex(tmpCtrlType) += 1

                    End With

                    ' tmpID drives both the case selection and the ID stored on the entry, and the
                    ' loop ends at SetDispCount.
                    tmpID += 1
                Loop
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region


End Module
