' Sets up automatic calculation for the Kagu slip kind. It lays the header, the repeated detail
' rows and the footer out as one flat item list, and takes the size of each region from the system
' table field counts. Header fields 17 to 22 are set to add up one detail field across every
' detail row. Detail fields 9, 10, 12 and 13 are set to multiply two fields of their own row. All
' settings are written into the caller's NSD_CSV_FileInfo, and only then is
' Init_SetAutoCalcSourceIndex run over the data change info. A second routine passes a slip kind's
' read file info on to Init_ReadDataInfo_Kagu.
Option Strict Off
Option Explicit On

Imports CMC_DenpyouCreater2
Imports CMC_Communication_Info_Control
Imports NSDSystemTable
Imports NSD_DenpyoDataInfo
Imports NSD_Denpyou_CSV_Info
Imports NSD_JETCSV_Info
Imports NSD_Initial_Denpyou_Info
Imports CMC_Initialize
Imports NSD_Communication_NewSYEN_Info
Imports HDC_Printer_Info
Imports HDC_Printer_Control
Imports CMC_OCX_Info

Imports KanriIn.Mdl_Common
Imports KanriIn.Mdl_SystemInfo
Imports KanriIn.Mdl_Define
Imports CMC_BasicFunction

Partial Module Mdl_SystemMain

    '*****************************************************************************
    '関 数：Init_SetAutoCalcInfo_Kagu
    '     ：加工外注入力データのデフォルトを設定する
    '機 能：加工外注入力データを設定する
    '返 値：
    '
    '引 数：
    '
    '備 考：
    '*****************************************************************************
    Public Sub Init_SetAutoCalcInfo_Kagu(ByRef ClsRef_CSV_FileInfo As NSD_CSV_FileInfo, ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)

        ' Any exception inside this block is caught and discarded. The caller gets no signal, and
        ' items handled before the failure keep whatever settings they had already received.
        Try
            Dim NSDTable_BlockKind_Header As NSD_DENPYOU_HEADER_KIND
            Dim NSDTable_Header_TableNo As NSDSystemTable.TableNo
            Dim NSDTable_Meisai_TableNo As NSDSystemTable.TableNo
            Dim NSDTable_Footer_TableNo As NSDSystemTable.TableNo
            Dim IntVal_DefaultMeisai_Max As Integer
            Dim NSDTable_Uriage_LastField As Integer
            Dim NSDTable_Uriage_SumField As Integer
            Dim NSDTable_Uriage_Read_SumField As Integer
            Dim NSDTable_Uriage_Read_1Field As Integer
            Dim NSDTable_Uriage_Read_MinIndexDef As Integer
            Dim NSDTable_Uriage_Read_MaxIndexDef As Integer

            Dim NSDTable_TaxSet_1Field As Integer
            Dim NSDTable_TaxSet_LastField As Integer
            Dim NSDTable_TaxSet_SumField As Integer

            Dim IntLoop_Index As Integer
            Dim IntVal_FieldKind As Integer
            Dim IntVal_FieldIndex As Integer
            Dim IntVal_FieldMeisaiNo As Integer

            Dim NSDTable_Tokui_Chngp As Integer

            Dim NSDTable_Key_Index_Tokui As Integer

            Dim IntVal_TokusaiBlockNo As Integer

            ' The header kind is used only to look up the detail row count through
            ' GetMaxMeisaiCount.
            NSDTable_BlockKind_Header = NSD_DENPYOU_HEADER_KIND.D_Kagu
            ' The same block number is passed to all three GetTableFieldMaxCount calls, so the
            ' header and detail counts come from one block of the table definitions.
            IntVal_TokusaiBlockNo = 3

            '上記の内容を計算する場合の設定
            NSDTable_Header_TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            ' Detail fields are numbered against this table. Its field count is the stride between
            ' consecutive detail rows in the flat item list.
            NSDTable_Meisai_TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            NSDTable_Footer_TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            'ヘッダ部の計上テーブル
            NSDTable_Uriage_SumField = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSDTable_Header_TableNo, IntVal_TokusaiBlockNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '明細部の計上テーブル
            NSDTable_Uriage_Read_SumField = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSDTable_Meisai_TableNo, IntVal_TokusaiBlockNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '集計部の計上テーブル
            NSDTable_Uriage_LastField = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSDTable_Footer_TableNo, IntVal_TokusaiBlockNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '明細データの数を取得
            IntVal_DefaultMeisai_Max = ClsPub_SystemTableWrite.GetMaxMeisaiCount(NSDTable_BlockKind_Header, 0)

            '行ヘッダから売上金額へ計上する
            NSDTable_TaxSet_SumField = NSDTable_Uriage_SumField + NSDTable_Uriage_Read_SumField * IntVal_DefaultMeisai_Max + NSDTable_Uriage_LastField

            ' The header occupies item indexes 0 through NSDTable_Uriage_SumField inclusive, so
            ' the first detail item sits one past it. With a header count of 30 the detail region
            ' starts at 31.
            NSDTable_TaxSet_1Field = NSDTable_Uriage_SumField + 1
            ' This is the last item index of the detail region. With a header count of 30, 15
            ' fields per row and 4 rows, the detail region runs from 31 to 90 and anything above
            ' 90 is footer.
            NSDTable_TaxSet_LastField = NSDTable_Uriage_SumField + NSDTable_Uriage_Read_SumField * IntVal_DefaultMeisai_Max


            ' These start as sentinels so the first detail item always replaces them. If the row
            ' count or the per-row field count is 0, no item reaches the detail branch and these
            ' values stay as they are.
            NSDTable_Uriage_Read_MinIndexDef = 999999
            NSDTable_Uriage_Read_MaxIndexDef = -1


            With ClsRef_CSV_FileInfo
                ' The start and end indexes are stored now so they keep the sentinel values when
                ' the loop finds no detail items.
                .IntCls_MaxMeisaiGyouCount = IntVal_DefaultMeisai_Max
                '課税区分の行インデックスのセット
                .IntCls_Meisai_1StartIndex = NSDTable_Uriage_Read_MinIndexDef
                .IntCls_Meisai_1EndIndex = NSDTable_Uriage_Read_MaxIndexDef
            End With

            ' Every slot of the item list is visited in ascending order, and empty slots get a
            ' fresh item first. That means every slot is non-null when the With block below
            ' dereferences it.
            For IntLoop_Index = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoop_Index) Is Nothing Then
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoop_Index) = New NSD_DDI_DCI_Item
                End If

                IntVal_FieldKind = 0
                IntVal_FieldIndex = 0
                IntVal_FieldMeisaiNo = 0
                ' Header items keep their list index as their field number, so header field 17 is
                ' item 17.
                If NSDTable_Uriage_SumField >= IntLoop_Index Then
                    IntVal_FieldKind = 0
                    IntVal_FieldIndex = IntLoop_Index
                ElseIf NSDTable_TaxSet_LastField >= IntLoop_Index Then
                    IntVal_FieldKind = 1
                    ' Subtracting the first detail index gives a zero-based offset into the detail
                    ' region.
                    IntVal_FieldIndex = IntLoop_Index - NSDTable_TaxSet_1Field
                    If IntVal_FieldIndex = 0 Then
                        IntVal_FieldMeisaiNo = 0
                    Else
                        ' The division is done in floating point and truncated by Fix to give the
                        ' zero-based row number. With 15 fields per row, offset 16 gives row 1,
                        ' and offset 59 gives row 3.
                        IntVal_FieldMeisaiNo = Fix(IntVal_FieldIndex / NSDTable_Uriage_Read_SumField)
                    End If
                    ' The field number is rebased to start at 1 within its row. With 15 fields per
                    ' row, offset 16 becomes field 2 of row 1, and offset 59 becomes field 15 of
                    ' row 3.
                    IntVal_FieldIndex = (IntVal_FieldIndex Mod NSDTable_Uriage_Read_SumField) + 1
                    With ClsRef_CSV_FileInfo
                        ' The comparison is strict and the loop ascends, so the start index
                        ' settles on the first item that has field 1. That is the first detail
                        ' item.
                        If IntVal_FieldIndex < NSDTable_Uriage_Read_MinIndexDef Then
                            NSDTable_Uriage_Read_MinIndexDef = IntVal_FieldIndex
                            .IntCls_Meisai_1StartIndex = IntLoop_Index
                        End If
                        ' The end index is updated only when a strictly larger field number
                        ' appears. Later rows repeat the same numbers, so it settles on the last
                        ' field of the first detail row, for example 31 + 15 - 1 = 45.
                        If IntVal_FieldIndex > NSDTable_Uriage_Read_MaxIndexDef Then
                            NSDTable_Uriage_Read_MaxIndexDef = IntVal_FieldIndex
                            .IntCls_Meisai_1EndIndex = IntLoop_Index
                        End If
                    End With
                Else
                    IntVal_FieldKind = 2
                    ' Footer fields are numbered from 1, so the first item after the detail region
                    ' is footer field 1.
                    IntVal_FieldIndex = IntLoop_Index - (NSDTable_TaxSet_LastField)
                End If

                With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoop_Index)
                    Select Case IntVal_FieldKind
                        Case 0
                            '基本行

                            '数量、数量±修正：
                            '自動計算する
                            Select Case IntVal_FieldIndex

                                ' Header field 17 is the sum of detail field 6 across the rows,
                                ' with one entry per buffer slot.
                                Case 17
                                    '2016/07/14 自動計算促進のため変更
                                    Select Case IntVal_CalcSet
                                        '2016/07/14 自動計算促進のため変更 Start
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            ' Only Set_CalcInfo_Setting turns the auto-calc flag
                                            ' on. Set_CalcInfo_CheckAndSetting and every other
                                            ' value leave the item's existing flag unchanged. The
                                            ' same rule holds in each case below.
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        Case Else
                                    End Select
                                    '2016/07/14 自動計算促進のため変更 End

                                    .Bln_SetConditions = False


                                    ' The buffer gets an upper bound of the row count minus one.
                                    ' The loop below indexes Int_AutoCalcItemIndex,
                                    ' Int_AutoCalcItemFormulaNo and Int_AutoCalcSubItemIndex, so
                                    ' it depends on this call allocating them.
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoop_Index), IntVal_DefaultMeisai_Max - 1)
                                    '外税明細総合計 ( 額)  =  ( {  (1)税抜金額*  }   + {  (1)消費税金額( 合計欄)  })

                                    For IntLoop_Index2 = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        ' Every entry except the last is joined to the next with
                                        ' Plus. The last entry's formula is left as the buffer
                                        ' holds it.
                                        If IntLoop_Index2 = .Int_AutoCalcItemIndex.Length - 1 Then
                                            '最後
                                        Else
                                            .Int_AutoCalcItemFormulaNo(IntLoop_Index2) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If

                                        NSDTable_Uriage_Read_1Field = 6
                                        ' Detail row r, field f sits at item index TaxSet_1Field +
                                        ' r * stride + f - 1. With a first detail index of 31 and
                                        ' a stride of 15, entry 0 points at 36 and entry 1 at 51.
                                        NSDTable_Uriage_Read_1Field = NSDTable_Uriage_Read_1Field + (NSDTable_TaxSet_1Field + (IntLoop_Index2 * NSDTable_Uriage_Read_SumField) - 1)

                                        .Int_AutoCalcItemIndex(IntLoop_Index2) = NSDTable_Uriage_Read_1Field
                                        ' For this field the sub-item list points at the same
                                        ' detail items as the main list.
                                        .Int_AutoCalcSubItemIndex(IntLoop_Index2) = NSDTable_Uriage_Read_1Field
                                    Next


                                ' Header field 18 sums detail field 5 of each row, with detail
                                ' field 6 of the same row listed as the sub-item. It also sets the
                                ' total correction check.
                                Case 18
                                    '2016/07/14 自動計算促進のため変更
                                    Select Case IntVal_CalcSet
                                        '2016/07/14 自動計算促進のため変更 Start
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        Case Else
                                    End Select
                                    '2016/07/14 自動計算促進のため変更 End

                                    .Bln_SetConditions = False

                                    .Bln_CheckTotalTeisei = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoop_Index), IntVal_DefaultMeisai_Max - 1)
                                    '(3)売上消費税総合計(   額)=({(3)売上消費税総合計(   額)*}     +      {(2)内消費税総合計(   額)(   )})

                                    For IntLoop_Index2 = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If IntLoop_Index2 = .Int_AutoCalcItemIndex.Length - 1 Then
                                            '最後
                                        Else
                                            .Int_AutoCalcItemFormulaNo(IntLoop_Index2) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If

                                        ' With a first detail index of 31 and a stride of 15,
                                        ' entry 0 gets item 35 here and sub-item 36 below.
                                        NSDTable_Uriage_Read_1Field = 5
                                        NSDTable_Uriage_Read_1Field = NSDTable_Uriage_Read_1Field + (NSDTable_TaxSet_1Field + (IntLoop_Index2 * NSDTable_Uriage_Read_SumField) - 1)

                                        .Int_AutoCalcItemIndex(IntLoop_Index2) = NSDTable_Uriage_Read_1Field

                                        NSDTable_Uriage_Read_1Field = 6
                                        NSDTable_Uriage_Read_1Field = NSDTable_Uriage_Read_1Field + (NSDTable_TaxSet_1Field + (IntLoop_Index2 * NSDTable_Uriage_Read_SumField) - 1)

                                        .Int_AutoCalcSubItemIndex(IntLoop_Index2) = NSDTable_Uriage_Read_1Field
                                    Next

                                ' Header field 19 sums detail field 10 of each row, which is
                                ' itself a product set up in the detail branch. Tax calculation is
                                ' switched on.
                                Case 19
                                    '2016/07/14 自動計算促進のため変更
                                    Select Case IntVal_CalcSet
                                        '2016/07/14 自動計算促進のため変更 Start
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        Case Else
                                    End Select
                                    '2016/07/14 自動計算促進のため変更 End

                                    .Bln_SetConditions = False

                                    .Bln_TaxCalc = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoop_Index), IntVal_DefaultMeisai_Max - 1)

                                    '(10)内消費税金額総合計(   額)=({(1)税抜金額*}     +      {(1)消費税金額}     +      {(1)課税区分・課内区分}     +      {消費税(売上)＋消費税(返品)}     +      {(3)消費税率(売上)}   )

                                    For IntLoop_Index2 = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If IntLoop_Index2 = .Int_AutoCalcItemIndex.Length - 1 Then
                                            '最後
                                        Else
                                            .Int_AutoCalcItemFormulaNo(IntLoop_Index2) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If

                                        ' With a first detail index of 31 and a stride of 15,
                                        ' entry 0 resolves to item 40 and entry 1 to item 55.
                                        NSDTable_Uriage_Read_1Field = 10
                                        NSDTable_Uriage_Read_1Field = NSDTable_Uriage_Read_1Field + (NSDTable_TaxSet_1Field + (IntLoop_Index2 * NSDTable_Uriage_Read_SumField) - 1)

                                        .Int_AutoCalcItemIndex(IntLoop_Index2) = NSDTable_Uriage_Read_1Field
                                        .Int_AutoCalcSubItemIndex(IntLoop_Index2) = NSDTable_Uriage_Read_1Field
                                    Next

                                ' Header field 20 sums detail field 9 of each row, with field 10
                                ' as the sub-item. Both the total correction check and tax
                                ' calculation are switched on.
                                Case 20
                                    '2016/07/14 自動計算促進のため変更
                                    Select Case IntVal_CalcSet
                                        '2016/07/14 自動計算促進のため変更 Start
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        Case Else
                                    End Select
                                    '2016/07/14 自動計算促進のため変更 End

                                    .Bln_SetConditions = False

                                    .Bln_CheckTotalTeisei = True
                                    .Bln_TaxCalc = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoop_Index), IntVal_DefaultMeisai_Max - 1)

                                    For IntLoop_Index2 = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If IntLoop_Index2 = .Int_AutoCalcItemIndex.Length - 1 Then
                                            '最後
                                        Else
                                            .Int_AutoCalcItemFormulaNo(IntLoop_Index2) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If

                                        NSDTable_Uriage_Read_1Field = 9
                                        NSDTable_Uriage_Read_1Field = NSDTable_Uriage_Read_1Field + (NSDTable_TaxSet_1Field + (IntLoop_Index2 * NSDTable_Uriage_Read_SumField) - 1)

                                        .Int_AutoCalcItemIndex(IntLoop_Index2) = NSDTable_Uriage_Read_1Field

                                        NSDTable_Uriage_Read_1Field = 10
                                        NSDTable_Uriage_Read_1Field = NSDTable_Uriage_Read_1Field + (NSDTable_TaxSet_1Field + (IntLoop_Index2 * NSDTable_Uriage_Read_SumField) - 1)

                                        .Int_AutoCalcSubItemIndex(IntLoop_Index2) = NSDTable_Uriage_Read_1Field
                                    Next

                                ' Header field 21 sums detail field 13 of each row, using the same
                                ' item for both lists, with tax calculation on.
                                Case 21
                                    '2016/07/14 自動計算促進のため変更
                                    Select Case IntVal_CalcSet
                                        '2016/07/14 自動計算促進のため変更 Start
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        Case Else
                                    End Select
                                    '2016/07/14 自動計算促進のため変更 End

                                    .Bln_SetConditions = False

                                    .Bln_TaxCalc = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoop_Index), IntVal_DefaultMeisai_Max - 1)

                                    For IntLoop_Index2 = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If IntLoop_Index2 = .Int_AutoCalcItemIndex.Length - 1 Then
                                            '最後
                                        Else
                                            .Int_AutoCalcItemFormulaNo(IntLoop_Index2) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If

                                        NSDTable_Uriage_Read_1Field = 13
                                        NSDTable_Uriage_Read_1Field = NSDTable_Uriage_Read_1Field + (NSDTable_TaxSet_1Field + (IntLoop_Index2 * NSDTable_Uriage_Read_SumField) - 1)

                                        .Int_AutoCalcItemIndex(IntLoop_Index2) = NSDTable_Uriage_Read_1Field
                                        .Int_AutoCalcSubItemIndex(IntLoop_Index2) = NSDTable_Uriage_Read_1Field
                                    Next

                                ' Header field 22 sums detail field 12 of each row, with field 13
                                ' as the sub-item. Both the total correction check and tax
                                ' calculation are switched on.
                                Case 22
                                    '2016/07/14 自動計算促進のため変更
                                    Select Case IntVal_CalcSet
                                        '2016/07/14 自動計算促進のため変更 Start
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        Case Else
                                    End Select
                                    '2016/07/14 自動計算促進のため変更 End

                                    .Bln_SetConditions = False

                                    .Bln_CheckTotalTeisei = True
                                    .Bln_TaxCalc = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoop_Index), IntVal_DefaultMeisai_Max - 1)

                                    For IntLoop_Index2 = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If IntLoop_Index2 = .Int_AutoCalcItemIndex.Length - 1 Then
                                            '最後
                                        Else
                                            .Int_AutoCalcItemFormulaNo(IntLoop_Index2) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If

                                        NSDTable_Uriage_Read_1Field = 12
                                        NSDTable_Uriage_Read_1Field = NSDTable_Uriage_Read_1Field + (NSDTable_TaxSet_1Field + (IntLoop_Index2 * NSDTable_Uriage_Read_SumField) - 1)

                                        .Int_AutoCalcItemIndex(IntLoop_Index2) = NSDTable_Uriage_Read_1Field

                                        NSDTable_Uriage_Read_1Field = 13
                                        NSDTable_Uriage_Read_1Field = NSDTable_Uriage_Read_1Field + (NSDTable_TaxSet_1Field + (IntLoop_Index2 * NSDTable_Uriage_Read_SumField) - 1)

                                        .Int_AutoCalcSubItemIndex(IntLoop_Index2) = NSDTable_Uriage_Read_1Field
                                    Next


                                ' Any other header field keeps its existing auto-calc settings.
                                Case Else
                                    '処理なし

                            End Select

                        Case 1
                            '売上明細行

                            Select Case IntVal_FieldIndex

                                ' Detail field 10 is set to field 6 times field 8 of the same row,
                                ' and the Hasuu check is on. Header fields 19 and 20 then total
                                ' this product.
                                Case 10
                                    Select Case IntVal_CalcSet
                                        '2016/07/14 自動計算促進のため変更 Start
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        Case Else
                                    End Select

                                    .Bln_SetConditions = False

                                    .Bln_CheckHasuu = True

                                    NSDTable_Tokui_Chngp = 2
                                    ' An upper bound of 1 gives two entries: the multiplicand and
                                    ' the multiplier.
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoop_Index), NSDTable_Tokui_Chngp - 1)

                                    NSDTable_Key_Index_Tokui = 6
                                    ' The row number from the classification above keeps both
                                    ' operands in the item's own row. For row 1, with a first
                                    ' detail index of 31 and a stride of 15, field 6 is item 51
                                    ' and field 8 is item 53.
                                    NSDTable_Key_Index_Tokui = NSDTable_Key_Index_Tokui + (NSDTable_TaxSet_1Field + (IntVal_FieldMeisaiNo * NSDTable_Uriage_Read_SumField) - 1)

                                    '単価
                                    .Int_AutoCalcItemIndex(0) = NSDTable_Key_Index_Tokui
                                    ' Only entry 0 gets a formula. It joins the two entries, and
                                    ' entry 1's formula is left as the buffer holds it.
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    NSDTable_Key_Index_Tokui = 8
                                    NSDTable_Key_Index_Tokui = NSDTable_Key_Index_Tokui + (NSDTable_TaxSet_1Field + (IntVal_FieldMeisaiNo * NSDTable_Uriage_Read_SumField) - 1)

                                    '数量
                                    .Int_AutoCalcItemIndex(1) = NSDTable_Key_Index_Tokui

                                ' Detail field 9 is set to field 5 times field 8 of the same row,
                                ' with both the Hasuu check and the TeiseiKbn check on.
                                Case 9
                                    Select Case IntVal_CalcSet
                                        '2016/07/14 自動計算促進のため変更 Start
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        Case Else
                                    End Select

                                    .Bln_SetConditions = False

                                    .Bln_CheckHasuu = True
                                    .Bln_CheckTeiseiKbn = True

                                    NSDTable_Tokui_Chngp = 2
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoop_Index), NSDTable_Tokui_Chngp - 1)

                                    NSDTable_Key_Index_Tokui = 5
                                    NSDTable_Key_Index_Tokui = NSDTable_Key_Index_Tokui + (NSDTable_TaxSet_1Field + (IntVal_FieldMeisaiNo * NSDTable_Uriage_Read_SumField) - 1)

                                    '単価
                                    .Int_AutoCalcItemIndex(0) = NSDTable_Key_Index_Tokui
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    NSDTable_Key_Index_Tokui = 8
                                    NSDTable_Key_Index_Tokui = NSDTable_Key_Index_Tokui + (NSDTable_TaxSet_1Field + (IntVal_FieldMeisaiNo * NSDTable_Uriage_Read_SumField) - 1)

                                    '数量
                                    .Int_AutoCalcItemIndex(1) = NSDTable_Key_Index_Tokui


                                ' Detail field 13 is set to field 6 times field 11 of the same
                                ' row, without the Hasuu check. Header fields 21 and 22 total this
                                ' product.
                                Case 13
                                    Select Case IntVal_CalcSet
                                        '2016/07/14 自動計算促進のため変更 Start
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        Case Else
                                    End Select

                                    .Bln_SetConditions = False

                                    NSDTable_Tokui_Chngp = 2
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoop_Index), NSDTable_Tokui_Chngp - 1)

                                    NSDTable_Key_Index_Tokui = 6
                                    NSDTable_Key_Index_Tokui = NSDTable_Key_Index_Tokui + (NSDTable_TaxSet_1Field + (IntVal_FieldMeisaiNo * NSDTable_Uriage_Read_SumField) - 1)

                                    '単価
                                    .Int_AutoCalcItemIndex(0) = NSDTable_Key_Index_Tokui
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    NSDTable_Key_Index_Tokui = 11
                                    NSDTable_Key_Index_Tokui = NSDTable_Key_Index_Tokui + (NSDTable_TaxSet_1Field + (IntVal_FieldMeisaiNo * NSDTable_Uriage_Read_SumField) - 1)

                                    .Int_AutoCalcItemIndex(1) = NSDTable_Key_Index_Tokui

                                ' Detail field 12 is set to field 5 times field 11 of the same
                                ' row, with the TeiseiKbn check on.
                                Case 12
                                    Select Case IntVal_CalcSet
                                        '2016/07/14 自動計算促進のため変更 Start
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        Case Else
                                    End Select

                                    .Bln_SetConditions = False
                                    .Bln_CheckTeiseiKbn = True

                                    NSDTable_Tokui_Chngp = 2
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoop_Index), NSDTable_Tokui_Chngp - 1)

                                    NSDTable_Key_Index_Tokui = 5
                                    NSDTable_Key_Index_Tokui = NSDTable_Key_Index_Tokui + (NSDTable_TaxSet_1Field + (IntVal_FieldMeisaiNo * NSDTable_Uriage_Read_SumField) - 1)

                                    '単価
                                    .Int_AutoCalcItemIndex(0) = NSDTable_Key_Index_Tokui
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    NSDTable_Key_Index_Tokui = 11
                                    NSDTable_Key_Index_Tokui = NSDTable_Key_Index_Tokui + (NSDTable_TaxSet_1Field + (IntVal_FieldMeisaiNo * NSDTable_Uriage_Read_SumField) - 1)

                                    .Int_AutoCalcItemIndex(1) = NSDTable_Key_Index_Tokui


                                ' Any other detail field keeps its existing settings.
                                Case Else
                            End Select

                        ' Footer items are left unchanged.
                        Case 2
                            '集計行
                            '今回は処理なし

                        Case Else
                            'ヘッダ行

                            '今回は処理なし


                    End Select

                    '空のインデックス位置はなにもしない。
                    If .Int_AutoCalcItemIndex IsNot Nothing Then
                        ' For every item that has an index list, including items untouched above,
                        ' the value array is resized to one slot per index. Preserve keeps any
                        ' values already stored in the surviving slots.
                        ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                    End If
                End With
            Next

            '(20160609)宣言順調整

            Call Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)

        Catch ex As Exception

        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Passes the slip kind's Cls_Read_FileInfo to Init_ReadDataInfo_Kagu, with the overload chosen
    ''' by that argument's type.
    ''' </summary>
    Public Sub Init_ReadDataInfo_Kagu(ByRef ClsRef_DKind As NSD_DenpyouKindCtrlInfo)


        Init_ReadDataInfo_Kagu(ClsRef_DKind.Cls_Read_FileInfo)

    End Sub

End Module
