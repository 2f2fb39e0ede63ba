' Builds the automatic-calculation and copy settings for every item of the 百貨店標準伝票表-01 slip, and
' forwards the read-position setup for that slip kind. The flat item list is split into a header
' block, then MaxMeisaiCount detail rows of MeisaiItemCount fields each, then a footer. The sizes
' come from ClsPub_SystemTableWrite. Header fields 25 to 30 become sums of one detail field over
' all rows. Several detail fields become the product of two fields in the same row.
' Init_SetAutoCalcSourceIndex runs last, after each list position has been visited.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports SyneLin

Partial Module Mdl_SystemMain
#Region "百貨店標準伝票表-01"
    '''=========================================================================
    ''' <summary>
    ''' 百貨店標準伝票表-01の初期設定
    ''' </summary>
    ''' <param name="ClsRef_CSV_FileInfo">CSVファイル情報(返値)</param>
    ''' <remarks></remarks>
    '''=========================================================================
    Public Sub Init_SetAutoCalcInfo_Hyakaten01(ByRef ClsRef_CSV_FileInfo As CYRIBEX_Denpyou_CSV_Info.NSD_CSV_FileInfo, _
                                            ByVal IntVal_CalcSet As CYRIBEX_AutoCalc_SettingInfo)
        ' Walks Cls_ItemList once, classifying each position as header, detail or footer, and
        ' writes its calc settings in place through the ByRef argument. IntVal_CalcSet only
        ' controls Bln_AutoCalc: Set_CalcInfo_Setting sets it True, and any other value leaves it
        ' as it was. Every other setting is written in both modes. Any exception, such as
        ' Cls_ItemList being Nothing or MeisaiItemCount being 0 when a detail position is reached,
        ' is caught and discarded. The remaining positions and the final
        ' Init_SetAutoCalcSourceIndex call are then skipped.
        Try
            Dim intLoopCount_01 As Integer
            ' Kind picks this slip layout when GetMaxMeisaiCount is asked for the number of detail
            ' rows.
            Dim Kind As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
            Dim TableNo As CYRIBEXSystemTable.TableNo
            Dim BikouTableNo As CYRIBEXSystemTable.TableNo
            Dim ShouhinTableNo As CYRIBEXSystemTable.TableNo
            Dim HeaderItemCount As Integer
            Dim MeisaiItemCount As Integer
            Dim FooterItemCount As Integer
            Dim MaxMeisaiCount As Integer '明細最大行数
            Dim HeaderEndIndex As Integer 'Header終了インデックス
            Dim FooterStartIndex As Integer 'Footer開始インデックス
            Dim intMeisaiIndex As Integer 'Meisai項目ループ数
            Dim intSetKbn As Integer
            ' These track the smallest and largest 1-based detail field number seen so far. They
            ' start beyond any real value, so the first detail item replaces both.
            Dim Meisai_1StartNo As Integer = 999999
            Dim Meisai_1EndNo As Integer = -1

            TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            BikouTableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
            ShouhinTableNo = CYRIBEXSystemTable.TableNo.Tbl_Unknown

            ' The header size comes from Tbl_UriageDenpyou, and the width of one detail row comes
            ' from Tbl_UriageMeisai.
            HeaderItemCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo, 1, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            MeisaiItemCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(BikouTableNo, 1, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            FooterItemCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(ShouhinTableNo, 1, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' MaxMeisaiCount sets both the size of the detail block and the number of slots in
            ' each header total below.
            MaxMeisaiCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(Kind, 0)

            ' Header positions run from 0 to HeaderItemCount inclusive, so HeaderEndIndex is the
            ' first detail position. FooterStartIndex is the last detail position, not the first
            ' footer one. Example: HeaderItemCount 30, MeisaiItemCount 20 and MaxMeisaiCount 6
            ' give HeaderEndIndex 31 and FooterStartIndex 150. Details then occupy positions 31 to
            ' 150 (120 positions), and the footer begins at 151.
            HeaderEndIndex = HeaderItemCount + 1
            FooterStartIndex = 0 + HeaderItemCount + (MeisaiItemCount * MaxMeisaiCount)


            ' The sentinels are reset on every call. If the list never reaches a detail position,
            ' the start index stays 999999 and the end index stays -1.
            With ClsRef_CSV_FileInfo
                .IntCls_MaxMeisaiGyouCount = MaxMeisaiCount
                .IntCls_Meisai_1StartIndex = 999999
                .IntCls_Meisai_1EndIndex = -1
            End With

            For intLoopCount_01 = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1 Step 1
                ' An empty slot gets a fresh item so the With block below can always write to it;
                ' no position is skipped.
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(intLoopCount_01) Is Nothing Then
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(intLoopCount_01) = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                ' Reset for each position: kind 0 is header, 1 is detail and 2 is footer.
                ' CalciItemGyou stays 0 for header and footer items.
                Dim CalciItemKind As Integer = 0
                Dim CalciItemIndex As Integer = 0
                Dim CalciItemGyou As Integer = 0

                ' The test is >=, so position HeaderItemCount itself still counts as header, and
                ' the detail block starts one position later.
                If HeaderItemCount >= intLoopCount_01 Then
                    CalciItemKind = 0
                    CalciItemIndex = intLoopCount_01

                ElseIf FooterStartIndex >= intLoopCount_01 Then
                    CalciItemKind = 1
                    ' This is the offset from the first detail position. Integer division by the
                    ' row width gives the 0-based row, and the zero branch yields the same 0 that
                    ' the division would.
                    CalciItemIndex = CInt(intLoopCount_01 - HeaderEndIndex)

                    If CalciItemIndex = 0 Then
                        CalciItemGyou = 0
                    Else
                        CalciItemGyou = CalciItemIndex \ MeisaiItemCount
                    End If

                    ' Turns the offset into a 1-based field number within the row. With the
                    ' example numbers, position 31 is row 0 field 1, 50 is row 0 field 20, 51 is
                    ' row 1 field 1, and 150 is row 5 field 20.
                    CalciItemIndex = CalciItemIndex Mod MeisaiItemCount + 1

                    With ClsRef_CSV_FileInfo
                        ' The comparisons are strict, so the first position reaching a new minimum
                        ' or maximum is kept. The start index therefore ends at field 1 of row 0
                        ' and the end index at the last field of row 0 (31 and 50 in the example),
                        ' not in the last row.
                        If Meisai_1StartNo > CalciItemIndex Then
                            Meisai_1StartNo = CalciItemIndex
                            .IntCls_Meisai_1StartIndex = intLoopCount_01
                        End If
                        If Meisai_1EndNo < CalciItemIndex Then
                            Meisai_1EndNo = CalciItemIndex
                            .IntCls_Meisai_1EndIndex = intLoopCount_01
                        End If
                    End With

                Else
                    ' Footer positions are counted from FooterStartIndex, so the first footer item
                    ' (151 in the example) gets index 1.
                    CalciItemKind = 2
                    CalciItemIndex = CInt(intLoopCount_01 - FooterStartIndex)
                End If

                With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(intLoopCount_01)
                    ' In the cases below, numbers are header positions for kind 0 and 1-based
                    ' field numbers within a row for kind 1.
                    Select Case CalciItemKind
                        Case 0 'Header
                            Select Case CalciItemIndex
                                ' Each header total follows one pattern: one buffer slot per
                                ' detail row, joined by Formula_Plus. The last slot gets no
                                ' operator because no operand follows it. Field 25 adds detail
                                ' field 7 of each row and uses that same field as its sub item.
                                Case 25 '税抜金額
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            'Nothing
                                    End Select
                                    .Bln_SetConditions = False '設定条件
                                    '計算情報バッファ作成
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(intLoopCount_01), MaxMeisaiCount - 1)
                                    ' The loop runs over whatever length CreateAutoCalcBuff gave
                                    ' Int_AutoCalcItemIndex from MaxMeisaiCount - 1, and slot i
                                    ' refers to row i.
                                    For intMeisaiIndex = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If intMeisaiIndex <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(intMeisaiIndex) = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        ' k + HeaderEndIndex + i * MeisaiItemCount - 1 is the list
                                        ' position of field k in row i. Example with
                                        ' HeaderEndIndex 31 and width 20: field 7 of row 2 is 7 +
                                        ' 31 + 40 - 1 = 77. The detail branch above maps 77 back
                                        ' to row 2, field 7.
                                        intSetKbn = 7
                                        intSetKbn += HeaderEndIndex + intMeisaiIndex * MeisaiItemCount - 1
                                        .Int_AutoCalcItemIndex(intMeisaiIndex) = intSetKbn

                                        .Int_AutoCalcSubItemIndex(intMeisaiIndex) = intSetKbn 'Sub

                                    Next

                                ' Field 26 sums detail field 6 of each row but points the sub
                                ' index at field 7 of the same row, and also turns on
                                ' Bln_CheckTotalTeisei. Only fields 26, 28 and 30 use a sub index
                                ' that differs from the summed field.
                                Case 26 '総合計
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            'Nothing
                                    End Select
                                    .Bln_SetConditions = False '設定条件
                                    '計算チェック項目追加
                                    .Bln_CheckTotalTeisei = True
                                    '計算情報バッファ作成
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(intLoopCount_01), MaxMeisaiCount - 1)
                                    For intMeisaiIndex = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If intMeisaiIndex <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(intMeisaiIndex) = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        ' Two positions are built per slot with the same row
                                        ' offset: the summed field 6 and the sub field 7 of row i.
                                        intSetKbn = 6
                                        intSetKbn += HeaderEndIndex + intMeisaiIndex * MeisaiItemCount - 1
                                        .Int_AutoCalcItemIndex(intMeisaiIndex) = intSetKbn

                                        intSetKbn = 7
                                        intSetKbn += HeaderEndIndex + intMeisaiIndex * MeisaiItemCount - 1
                                        .Int_AutoCalcSubItemIndex(intMeisaiIndex) = intSetKbn 'Sub

                                    Next

                                ' Field 27 sums detail field 11 over all rows with Bln_TaxCalc on;
                                ' its item and sub index are the same position.
                                Case 27 '消費税
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            'Nothing
                                    End Select
                                    .Bln_SetConditions = False '設定条件
                                    '税金計算項目追加
                                    .Bln_TaxCalc = True
                                    '計算情報バッファ作成
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(intLoopCount_01), MaxMeisaiCount - 1)
                                    For intMeisaiIndex = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If intMeisaiIndex <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(intMeisaiIndex) = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        intSetKbn = 11
                                        intSetKbn += HeaderEndIndex + intMeisaiIndex * MeisaiItemCount - 1
                                        .Int_AutoCalcItemIndex(intMeisaiIndex) = intSetKbn

                                        .Int_AutoCalcSubItemIndex(intMeisaiIndex) = intSetKbn 'Sub

                                    Next

                                ' Field 28 sums field 10 with field 11 as the sub index, and sets
                                ' both Bln_CheckTotalTeisei and Bln_TaxCalc.
                                Case 28 '税込金額
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            'Nothing
                                    End Select
                                    .Bln_SetConditions = False '設定条件
                                    '計算チェック項目追加
                                    .Bln_CheckTotalTeisei = True
                                    '税金計算項目追加
                                    .Bln_TaxCalc = True
                                    '計算情報バッファ作成
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(intLoopCount_01), MaxMeisaiCount - 1)
                                    For intMeisaiIndex = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If intMeisaiIndex <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(intMeisaiIndex) = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        intSetKbn = 10
                                        intSetKbn += HeaderEndIndex + intMeisaiIndex * MeisaiItemCount - 1
                                        .Int_AutoCalcItemIndex(intMeisaiIndex) = intSetKbn

                                        intSetKbn = 11
                                        intSetKbn += HeaderEndIndex + intMeisaiIndex * MeisaiItemCount - 1
                                        .Int_AutoCalcSubItemIndex(intMeisaiIndex) = intSetKbn 'Sub

                                    Next

                                ' Field 29 sums field 15, uses the same position as the sub index,
                                ' and turns Bln_TaxCalc on.
                                Case 29 '割戻額
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            'Nothing
                                    End Select
                                    .Bln_SetConditions = False '設定条件
                                    '税金計算項目追加
                                    .Bln_TaxCalc = True
                                    '計算情報バッファ作成
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(intLoopCount_01), MaxMeisaiCount - 1)
                                    For intMeisaiIndex = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If intMeisaiIndex <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(intMeisaiIndex) = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        intSetKbn = 15
                                        intSetKbn += HeaderEndIndex + intMeisaiIndex * MeisaiItemCount - 1
                                        .Int_AutoCalcItemIndex(intMeisaiIndex) = intSetKbn

                                        .Int_AutoCalcSubItemIndex(intMeisaiIndex) = intSetKbn 'Sub

                                    Next

                                ' Field 30 sums field 14 with field 15 as the sub index, and sets
                                ' both check flags the same way field 28 does.
                                Case 30 '売上値引額
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            'Nothing
                                    End Select
                                    .Bln_SetConditions = False '設定条件
                                    '計算チェック項目追加
                                    .Bln_CheckTotalTeisei = True
                                    '税金計算項目追加
                                    .Bln_TaxCalc = True
                                    '計算情報バッファ作成
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(intLoopCount_01), MaxMeisaiCount - 1)
                                    For intMeisaiIndex = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If intMeisaiIndex <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(intMeisaiIndex) = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        intSetKbn = 14
                                        intSetKbn += HeaderEndIndex + intMeisaiIndex * MeisaiItemCount - 1
                                        .Int_AutoCalcItemIndex(intMeisaiIndex) = intSetKbn

                                        intSetKbn = 15
                                        intSetKbn += HeaderEndIndex + intMeisaiIndex * MeisaiItemCount - 1
                                        .Int_AutoCalcSubItemIndex(intMeisaiIndex) = intSetKbn 'Sub
                                    Next

                            End Select

                        Case 1 'Meisai

                            ' The detail cases use the row found above, so every field they
                            ' reference lies in the same row as the item being set.
                            Select Case CalciItemIndex
                                ' Fields 12 and 13 match explicitly but get no settings, the same
                                ' as any unmatched field.
                                Case 12 '数量

                                Case 13

                                Case 5 '単価

                                    ' Field 5 gets a single copy target, field 7 of its own row,
                                    ' with Style_NothingCopy. Example: row 1 field 5 (position 55
                                    ' with the example numbers) points at 7 + 31 + 20 - 1 = 57.
                                    .Bln_Copy = True
                                    '0は初期値として代入済みなので数量と区別する必要が無い
                                    .Int_CopyItemIndex = New Integer(0) {}
                                    .Int_CopyItemCopyNo = New CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_CopyNo(0) {}

                                    Dim intMeisaiItemIndex As Integer
                                    intMeisaiItemIndex = 7
                                    intMeisaiItemIndex += HeaderEndIndex + CalciItemGyou * MeisaiItemCount - 1
                                    .Int_CopyItemIndex(0) = intMeisaiItemIndex
                                    .Int_CopyItemCopyNo(0) = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_CopyNo.Style_NothingCopy

                                ' Field 11 becomes field 7 times field 9 of the same row. Slot 0
                                ' carries Formula_Multiplication, and slot 1, the last operand,
                                ' carries no operator. Bln_CheckHasuu is also turned on.
                                Case 11
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            'Nothing
                                    End Select
                                    .Bln_SetConditions = False '設定条件
                                    '端数処理項目追加
                                    .Bln_CheckHasuu = True

                                    ' A two-operand buffer: CreateAutoCalcBuff gets 1 and must
                                    ' leave room for the slots 0 and 1 written below.
                                    Dim intLoopMax_2 As Integer = 2
                                    '計算情報バッファ作成
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(intLoopCount_01), intLoopMax_2 - 1)
                                    Dim intMeisaiItemIndex As Integer
                                    intMeisaiItemIndex = 7
                                    intMeisaiItemIndex += HeaderEndIndex + CalciItemGyou * MeisaiItemCount - 1
                                    .Int_AutoCalcItemIndex(0) = intMeisaiItemIndex
                                    .Int_AutoCalcItemFormulaNo(0) = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    intMeisaiItemIndex = 9
                                    intMeisaiItemIndex += HeaderEndIndex + CalciItemGyou * MeisaiItemCount - 1
                                    .Int_AutoCalcItemIndex(1) = intMeisaiItemIndex

                                ' Field 10 is field 6 times field 9 of the same row, with both
                                ' Bln_CheckHasuu and Bln_CheckTeiseiKbn on.
                                Case 10
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            'Nothing
                                    End Select
                                    .Bln_SetConditions = False '設定条件
                                    '端数処理項目追加
                                    .Bln_CheckHasuu = True
                                    '数量デフォルト項目（１）のチェック項目追加
                                    .Bln_CheckTeiseiKbn = True

                                    Dim intLoopMax_2 As Integer = 2
                                    '計算情報バッファ作成
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(intLoopCount_01), intLoopMax_2 - 1)
                                    Dim intMeisaiItemIndex As Integer
                                    intMeisaiItemIndex = 6
                                    intMeisaiItemIndex += HeaderEndIndex + CalciItemGyou * MeisaiItemCount - 1
                                    .Int_AutoCalcItemIndex(0) = intMeisaiItemIndex
                                    .Int_AutoCalcItemFormulaNo(0) = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    intMeisaiItemIndex = 9
                                    intMeisaiItemIndex += HeaderEndIndex + CalciItemGyou * MeisaiItemCount - 1
                                    .Int_AutoCalcItemIndex(1) = intMeisaiItemIndex

                                ' Field 15 is field 7 times field 13 of the same row, and no extra
                                ' check flag is set.
                                Case 15
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            'Nothing
                                    End Select
                                    .Bln_SetConditions = False '設定条件

                                    Dim intLoopMax_2 As Integer = 2
                                    '計算情報バッファ作成
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(intLoopCount_01), intLoopMax_2 - 1)
                                    Dim intMeisaiItemIndex As Integer
                                    intMeisaiItemIndex = 7
                                    intMeisaiItemIndex += HeaderEndIndex + CalciItemGyou * MeisaiItemCount - 1
                                    .Int_AutoCalcItemIndex(0) = intMeisaiItemIndex
                                    .Int_AutoCalcItemFormulaNo(0) = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    intMeisaiItemIndex = 13
                                    intMeisaiItemIndex += HeaderEndIndex + CalciItemGyou * MeisaiItemCount - 1
                                    .Int_AutoCalcItemIndex(1) = intMeisaiItemIndex

                                ' Field 14 is field 6 times field 13 of the same row, with
                                ' Bln_CheckTeiseiKbn on.
                                Case 14
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            'Nothing
                                    End Select
                                    .Bln_SetConditions = False '設定条件
                                    '数量デフォルト項目（１）のチェック項目追加
                                    .Bln_CheckTeiseiKbn = True

                                    Dim intLoopMax_2 As Integer = 2
                                    '計算情報バッファ作成
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(intLoopCount_01), intLoopMax_2 - 1)
                                    Dim intMeisaiItemIndex As Integer
                                    intMeisaiItemIndex = 6
                                    intMeisaiItemIndex += HeaderEndIndex + CalciItemGyou * MeisaiItemCount - 1
                                    .Int_AutoCalcItemIndex(0) = intMeisaiItemIndex
                                    .Int_AutoCalcItemFormulaNo(0) = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    intMeisaiItemIndex = 13
                                    intMeisaiItemIndex += HeaderEndIndex + CalciItemGyou * MeisaiItemCount - 1
                                    .Int_AutoCalcItemIndex(1) = intMeisaiItemIndex
                            End Select

                        ' Footer items, and any other kind, get no calculation settings here.
                        Case 2 'フッター

                        Case Else
                    End Select

                    ' Resizes the value buffer to match the index buffer for every item that has
                    ' one, including items that received an index buffer before this call.
                    ' Preserve keeps values already stored in the overlapping slots. Items without
                    ' an index buffer keep Str_AutoCalcItemValue unchanged.
                    If .Int_AutoCalcItemIndex IsNot Nothing Then
                        ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                    End If

                End With

            Next

            '単価入力時の設定
            Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)

        Catch ex As Exception

        End Try

    End Sub

    '''=========================================================================
    ''' <summary>
    ''' CSV情報クラスの読込位置情報初期設定(百貨店標準伝票表-01)
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票種類情報</param>
    ''' <remarks></remarks>
    '''=========================================================================
    Public Sub Init_ReadDataInfo_Hyakaten01(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

        ' Only the Cls_Read_FileInfo member of ClsRef_DKind is passed on, to the
        ' Init_ReadDataInfo_Hyakaten01 that takes that member. Nothing else in ClsRef_DKind is
        ' read or changed here.
        Init_ReadDataInfo_Hyakaten01(ClsRef_DKind.Cls_Read_FileInfo)

    End Sub
#End Region

End Module
