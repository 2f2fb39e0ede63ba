' Sets up automatic calculation for the turnaround slip layout, whose item list holds header
' fields first, then one block of detail fields per detail row, then footer fields.
' Init_SetAutoCalcInfo_Turnaround works out the region boundaries from table field counts and the
' maximum detail row count, then walks every item by its position. Selected header items get a sum
' of one detail column over every row, and selected detail items get a two-operand product within
' their own row. It also records in the CSV file info where detail row one starts and ends, then
' passes the configured item list to Init_SetAutoCalcSourceIndex. Init_ReadDataInfo_Turnaround
' forwards a kind-control info's read-file info to the overload of the same name.
Imports KanriIn.NSD_DenpyoDataInfo
Imports KanriIn.NSD_Denpyou_CSV_Info
Imports KanriIn.NSDSystemTable
Imports KanriIn.NSDSystemTableWrite
Partial Module Mdl_SystemMain
    ''' <summary>
    ''' 転記用データ情報初期値設定
    ''' </summary>
    ''' <param name="ClsRef_CSV_FileInfo">設定値データ</param>
    ''' <param name="IntVal_CalcSet">計算式設定フラグ </param>
    ''' <remarks>取引先コード、取引先名、取引先住所(住所１,２,３),伝票番号(ヘッダー＋フッター数による)、年月日</remarks>    
    Public Sub Init_SetAutoCalcInfo_Turnaround(ByRef ClsRef_CSV_FileInfo As NSD_CSV_FileInfo, ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)
        ' The empty handler below catches any exception from the body and does not rethrow it.
        ' Items configured before a failure keep their new settings, later items stay untouched,
        ' and the caller gets no signal.
        Try
            Dim DTypeVal As NSD_DENPYOU_HEADER_KIND = NSD_DENPYOU_HEADER_KIND.D_Turnaround
            Dim ColumnCnt As Integer
            ' The same value goes to all three field-count lookups below, so every region size is
            ' measured the same way.
            Dim FieldFixedCnt As Integer = 9 ' ヘッダー部フィールド数
            Dim TableKind_1 As TableNo = TableNo.Tbl_UriageDenpyou 'ヘッダーテーブル
            Dim TableKind_2 As TableNo = TableNo.Tbl_UriageMeisai   '明細テーブル
            Dim TableKind_3 As TableNo = TableNo.Tbl_Unknown 'フッター部分は設定しない
            ' The header field count also marks the last header position. The header region covers
            ' item positions 0 through this count inclusive.
            Dim TableKind_1_MaxFieldCnt As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableKind_1, FieldFixedCnt, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim TableKind_2_MaxFieldCnt As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableKind_2, FieldFixedCnt, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim TableKind_3_MaxFieldCnt As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableKind_3, FieldFixedCnt, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' The maximum detail row count sets how many detail blocks the layout holds. It also
            ' sets how many operands each header summation gets.
            Dim MeisaiGyouCnt As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(DTypeVal, 0)
            Dim TotalMeisaiFieldCnt As Integer = TableKind_1_MaxFieldCnt + TableKind_2_MaxFieldCnt * MeisaiGyouCnt + TableKind_3_MaxFieldCnt
            ' The first detail position is one past the inclusive header end. Example: with 40
            ' header fields, 20 detail fields and 6 rows, detail starts at 41.
            Dim KamokuKingakuAreaSIdx As Integer = TableKind_1_MaxFieldCnt + 1
            ' This is the last detail position, inclusive. In the same example it is 40 + 20 * 6 =
            ' 160, and positions from 161 upward count as footer.
            Dim KamokuKingakuAreaEIdx As Integer = TableKind_1_MaxFieldCnt + TableKind_2_MaxFieldCnt * MeisaiGyouCnt
            ' These sentinels guarantee that the first detail column seen replaces both of them.
            ' The minimum and maximum can then be tracked in a single pass.
            Dim Meisai_1StartIndex As Integer = 999999
            Dim Meisai_1EndIndex As Integer = -1
            Dim Cnt As Integer
            Dim KmkCount As Integer
            Dim KmkValIdx As Integer
            Dim FormatFlg As Integer
            Dim MeisaiKmkValInterval As Integer

            With ClsRef_CSV_FileInfo
                ' The sentinel start and end positions are stored up front. If the item list ends
                ' before the detail region, the caller sees 999999 and -1 rather than stale
                ' values.
                .IntCls_MaxMeisaiGyouCount = MeisaiGyouCnt
                .IntCls_Meisai_1StartIndex = Meisai_1StartIndex
                .IntCls_Meisai_1EndIndex = Meisai_1EndIndex
            End With

            ' Each item is classified only by its position in the list. The list length is not
            ' checked against the computed layout, and positions beyond the detail end fall into
            ' the footer branch.
            For Cnt = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1
                ' Empty slots get a fresh item, so the With block below never works on Nothing.
                If (ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt) Is Nothing) Then
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt) = New NSD_DDI_DCI_Item
                End If
                ' These three values are reset for every item, so a header or footer item never
                ' inherits a row or column from the previous detail item.
                FormatFlg = 0
                KmkCount = 0
                MeisaiKmkValInterval = 0

                ' The comparison is inclusive, so position TableKind_1_MaxFieldCnt itself still
                ' counts as header. KmkCount then equals the absolute position.
                If (TableKind_1_MaxFieldCnt >= Cnt) Then
                    FormatFlg = 0
                    KmkCount = Cnt

                ElseIf (KamokuKingakuAreaEIdx >= Cnt) Then
                    FormatFlg = 1
                    ' This gives the zero-based offset inside the detail region. Example: position
                    ' 72 with a start of 41 gives 31.
                    KmkCount = Cnt - KamokuKingakuAreaSIdx

                    If (KmkCount = 0) Then
                        MeisaiKmkValInterval = 0
                    Else
                        ' Fix truncates the quotient, giving the zero-based detail row. Example:
                        ' 31 / 20 = 1.55, which gives row 1.
                        MeisaiKmkValInterval = Fix(KmkCount / TableKind_2_MaxFieldCnt)
                    End If

                    ' This converts the offset to a one-based column within the row. Example: 31
                    ' Mod 20 + 1 = 12, and an offset of 0 gives column 1.
                    KmkCount = (KmkCount Mod TableKind_2_MaxFieldCnt) + 1
                    '１行目の、先頭の項目と最後の項目を設定する
                    With ClsRef_CSV_FileInfo
                        ' The comparison is strict, so only the first position where column 1
                        ' appears is recorded. That is the start of row 0, and later rows with
                        ' equal columns do not overwrite it.
                        If (KmkCount < Meisai_1StartIndex) Then
                            Meisai_1StartIndex = KmkCount
                            .IntCls_Meisai_1StartIndex = Cnt
                        End If
                        ' The strict comparison means the highest column is first reached at the
                        ' end of row 0. Example: position 60 gives column 20, and that position is
                        ' recorded.
                        If (KmkCount > Meisai_1EndIndex) Then
                            Meisai_1EndIndex = KmkCount
                            .IntCls_Meisai_1EndIndex = Cnt
                        End If
                    End With

                Else
                    ' Footer items only reach the empty Case Else below, so they get no auto-calc
                    ' settings here. Their KmkCount is computed but not used afterwards.
                    FormatFlg = 2
                    KmkCount = Cnt - KamokuKingakuAreaEIdx
                End If

                With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt)
                    Select Case FormatFlg
                        Case 0
                            ' In the header branch KmkCount equals the item's absolute position.
                            ' These case values are therefore fixed list positions, and unlisted
                            ' header positions are left unchanged.
                            Select Case KmkCount
                                ' Position 31 is set up as the sum of detail column 12 over every
                                ' detail row.
                                Case 31
                                    '得意先コード
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    ' The buffer is created with the last row index as its bound.
                                    ' The loop below then fills as many entries as the index array
                                    ' actually holds, one per detail row i.
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt), MeisaiGyouCnt - 1)
                                    ' Every operand except the last gets Plus. The last entry's
                                    ' operator is left as the buffer creation set it, because no
                                    ' operand follows it, giving a + b + ... + z.
                                    For i As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case i
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else
                                                .Int_AutoCalcItemFormulaNo(i) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        KmkValIdx = 12
                                        ' This maps detail column c of row i to position SIdx + i
                                        ' * D + c - 1. Example: column 12 of row 0 with SIdx 41
                                        ' gives 52, and row 1 with D = 20 gives 72.
                                        KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (i * TableKind_2_MaxFieldCnt) - 1)
                                        .Int_AutoCalcItemIndex(i) = KmkValIdx
                                        ' For this item the sub-operand position is the same
                                        ' column as the main operand.
                                        .Int_AutoCalcSubItemIndex(i) = KmkValIdx
                                    Next
                                ' Position 30 is set up as the sum of detail column 9 over every
                                ' row, built the same way as position 31.
                                Case 30
                                    '得意先名
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt), MeisaiGyouCnt - 1)
                                    For i As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case i
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else
                                                .Int_AutoCalcItemFormulaNo(i) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        KmkValIdx = 9
                                        KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (i * TableKind_2_MaxFieldCnt) - 1)
                                        .Int_AutoCalcItemIndex(i) = KmkValIdx
                                        .Int_AutoCalcSubItemIndex(i) = KmkValIdx
                                    Next
                                ' Position 33 sums detail column 16 over every row. It is also
                                ' marked for tax handling through Bln_TaxCalc.
                                Case 33
                                    '消費税額
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_TaxCalc = True
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt), MeisaiGyouCnt - 1)
                                    For i As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case i
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else
                                                .Int_AutoCalcItemFormulaNo(i) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        KmkValIdx = 16
                                        KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (i * TableKind_2_MaxFieldCnt) - 1)
                                        .Int_AutoCalcItemIndex(i) = KmkValIdx
                                        .Int_AutoCalcSubItemIndex(i) = KmkValIdx
                                    Next
                                ' Position 35 sums detail column 19 over every row, with
                                ' Bln_TaxCalc set. Column 19 is itself the product built for
                                ' detail column 19 further below.
                                Case 35
                                    '消費税額内税値
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_TaxCalc = True
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt), MeisaiGyouCnt - 1)
                                    For i As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case i
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else
                                                .Int_AutoCalcItemFormulaNo(i) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        KmkValIdx = 19
                                        KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (i * TableKind_2_MaxFieldCnt) - 1)
                                        .Int_AutoCalcItemIndex(i) = KmkValIdx
                                        .Int_AutoCalcSubItemIndex(i) = KmkValIdx
                                    Next
                                ' Position 32 sums detail column 11 over every row and sets
                                ' Bln_CheckTotalTeisei. Unlike the cases above, its sub-operands
                                ' point at column 12 of the same row, so the main and sub index
                                ' lists differ.
                                Case 32
                                    '伝票合計(売上金額)
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckTotalTeisei = True
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt), MeisaiGyouCnt - 1)
                                    For i As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case i
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else
                                                .Int_AutoCalcItemFormulaNo(i) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        ' The main operand is column 11 and the sub-operand is
                                        ' column 12. Example: row 0 with SIdx 41 gives 51 and 52.
                                        KmkValIdx = 11
                                        KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (i * TableKind_2_MaxFieldCnt) - 1)
                                        .Int_AutoCalcItemIndex(i) = KmkValIdx
                                        KmkValIdx = 12
                                        KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (i * TableKind_2_MaxFieldCnt) - 1)
                                        .Int_AutoCalcSubItemIndex(i) = KmkValIdx
                                    Next
                                ' Position 34 sums detail column 17 with column 16 as sub-operand.
                                ' It sets both the total-check flag and the tax flag.
                                Case 34
                                    '伝票合計(売上金額内税値)
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckTotalTeisei = True
                                    .Bln_TaxCalc = True
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt), MeisaiGyouCnt - 1)
                                    For i As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case i
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else
                                                .Int_AutoCalcItemFormulaNo(i) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        '※伝票内の内税値なので、明細の内税値で算出
                                        KmkValIdx = 17
                                        KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (i * TableKind_2_MaxFieldCnt) - 1)
                                        .Int_AutoCalcItemIndex(i) = KmkValIdx
                                        KmkValIdx = 16
                                        KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (i * TableKind_2_MaxFieldCnt) - 1)
                                        .Int_AutoCalcSubItemIndex(i) = KmkValIdx
                                    Next
                                ' Position 36 sums detail column 20 with column 19 as sub-operand.
                                ' It sets the same three flags as position 34.
                                Case 36
                                    '税率
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckTotalTeisei = True
                                    .Bln_TaxCalc = True
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt), MeisaiGyouCnt - 1)
                                    For i As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case i
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else
                                                .Int_AutoCalcItemFormulaNo(i) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        KmkValIdx = 20
                                        KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (i * TableKind_2_MaxFieldCnt) - 1)
                                        .Int_AutoCalcItemIndex(i) = KmkValIdx
                                        KmkValIdx = 19
                                        KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (i * TableKind_2_MaxFieldCnt) - 1)
                                        .Int_AutoCalcSubItemIndex(i) = KmkValIdx
                                    Next

                            End Select

                        ' In the detail branch KmkCount is the one-based column within the row.
                        ' The same column in every row gets the same formula shape, shifted to
                        ' that row.
                        Case 1
                            Select Case KmkCount
                                ' Column 12 is set up as the product of columns 7 and 9 of its own
                                ' row, with the rounding check turned off.
                                Case 12
                                    '数量
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckHasuu = False
                                    ' Two operands are needed for one multiplication, so the
                                    ' buffer is created with upper bound 1.
                                    Dim CalcIndexCnt As Integer = 2
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt), CalcIndexCnt - 1)
                                    '数量 x 単価 の計算式
                                    KmkValIdx = 7
                                    ' The row offset comes from MeisaiKmkValInterval, so the
                                    ' operands stay inside the item's own row. Example: column 12
                                    ' in row 1 with SIdx 41 and D 20 takes positions 67 and 69.
                                    KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (MeisaiKmkValInterval * TableKind_2_MaxFieldCnt) - 1)
                                    .Int_AutoCalcItemIndex(0) = KmkValIdx
                                    ' Only operator slot 0 is set, joining operand 0 to operand 1.
                                    ' The slot after the last operand is left as created.
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication
                                    KmkValIdx = 9
                                    KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (MeisaiKmkValInterval * TableKind_2_MaxFieldCnt) - 1)
                                    .Int_AutoCalcItemIndex(1) = KmkValIdx
                                ' Column 16 is set up as column 12 times column 15 of the same
                                ' row, with Bln_CheckHasuu on.
                                Case 16
                                    '単価
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckHasuu = True
                                    Dim CalcIndexCnt As Integer = 2
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt), CalcIndexCnt - 1)
                                    '数量 x 単価 の計算式
                                    KmkValIdx = 12
                                    KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (MeisaiKmkValInterval * TableKind_2_MaxFieldCnt) - 1)
                                    .Int_AutoCalcItemIndex(0) = KmkValIdx
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication
                                    KmkValIdx = 15
                                    KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (MeisaiKmkValInterval * TableKind_2_MaxFieldCnt) - 1)
                                    .Int_AutoCalcItemIndex(1) = KmkValIdx
                                ' Column 17 is set up as column 11 times column 15. It sets both
                                ' the rounding check and the Teisei-category check.
                                Case 17
                                    '金額
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckHasuu = True
                                    .Bln_CheckTeiseiKbn = True
                                    Dim CalcIndexCnt As Integer = 2
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt), CalcIndexCnt - 1)
                                    '数量 x 単価 の計算式
                                    KmkValIdx = 11
                                    KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (MeisaiKmkValInterval * TableKind_2_MaxFieldCnt) - 1)
                                    .Int_AutoCalcItemIndex(0) = KmkValIdx
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication
                                    KmkValIdx = 15
                                    KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (MeisaiKmkValInterval * TableKind_2_MaxFieldCnt) - 1)
                                    .Int_AutoCalcItemIndex(1) = KmkValIdx
                                ' Column 19 is set up as column 12 times column 18 of the same
                                ' row, with neither check flag touched.
                                Case 19
                                    '内税値のみ税率計算
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    Dim CalcIndexCnt As Integer = 2
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt), CalcIndexCnt - 1)
                                    '数量 x 単価 の計算式
                                    KmkValIdx = 12
                                    KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (MeisaiKmkValInterval * TableKind_2_MaxFieldCnt) - 1)
                                    .Int_AutoCalcItemIndex(0) = KmkValIdx
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication
                                    KmkValIdx = 18
                                    KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (MeisaiKmkValInterval * TableKind_2_MaxFieldCnt) - 1)
                                    .Int_AutoCalcItemIndex(1) = KmkValIdx
                                ' Column 20 is set up as column 11 times column 18, with
                                ' Bln_CheckTeiseiKbn set.
                                Case 20
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckTeiseiKbn = True
                                    Dim CalcIndexCnt As Integer = 2
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Cnt), CalcIndexCnt - 1)
                                    '数量 x 単価 の計算式
                                    KmkValIdx = 11
                                    KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (MeisaiKmkValInterval * TableKind_2_MaxFieldCnt) - 1)
                                    .Int_AutoCalcItemIndex(0) = KmkValIdx
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication
                                    KmkValIdx = 18
                                    KmkValIdx = KmkValIdx + (KamokuKingakuAreaSIdx + (MeisaiKmkValInterval * TableKind_2_MaxFieldCnt) - 1)
                                    .Int_AutoCalcItemIndex(1) = KmkValIdx
                                ' Detail columns not listed above keep their existing settings.
                                Case Else

                            End Select
                        Case Else

                    End Select

                    ' This runs for any item that has an operand index array, including items
                    ' given one before this call. The value slots are resized to match the operand
                    ' count, and existing values are preserved.
                    If (Not .Int_AutoCalcItemIndex Is Nothing) Then
                        ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                    End If
                End With
            Next
            ' This is called once, after the loop. It therefore receives the item list with every
            ' configured item's operand indexes and flags already in place.
            Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)
            '----------------------------------------------------------------------------------------------
        Catch ex As Exception
            '----------------------------------------------------------------------------------------------

        Finally

        End Try


    End Sub

    ''' <summary>
    ''' データ全て読取用データクラスの初期設定
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票種類制御情報(NSD_DenpyouKindCtrlInfo)</param>
    ''' <remarks>初期情報全て(項目数,テーブル数,明細設定タイプ,テーブル見出し情報設定,テーブル行データ情報,明細制御設定,_
    ''' 用途分類設定,取引先設定情報,自動計算設定,項目単位での調整設定)の読取設定を行う</remarks>
    Public Sub Init_ReadDataInfo_Turnaround(ByRef ClsRef_DKind As NSD_DenpyouKindCtrlInfo)
        ' Only the read-file info member of the kind-control info is passed on. The overload is
        ' chosen by that member's type, so this does not call itself.
        Init_ReadDataInfo_Turnaround(ClsRef_DKind.Cls_Read_FileInfo)
    End Sub

End Module
