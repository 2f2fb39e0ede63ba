' Builds the automatic-calculation setup for each position in the Kagu slip's CSV item list, then
' passes the list to Init_SetAutoCalcSourceIndex. The flat list is split into three consecutive
' ranges: header, repeated detail rows and footer. The sizes of these ranges come from the field
' and row counts returned by ClsPub_SystemTableWrite. Each detail position is turned into a row
' number and a one-based column. Chosen header totals get a per-row list of detail indexes to add,
' chosen detail columns get two same-row indexes to multiply, and the value buffer is resized to
' match. Init_ReadDataInfo_Kagu forwards a kind control's read-file info to the overload that
' takes it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module Mdl_SystemMain
    '******************************************************************************
    '機能      :00378:   【画面】伝票入力　科目、補助、消費税コード設定（科目用）
    '          : 
    '返り値    :
    '
    '機能説明  : 
    '
    '備考 　　 :
    'Create      :2013/08/13
    '更新履歴  :2013/08/13 AutoCalcフリー設定
    '          :2013/12/17 AutoCalc対象に「金額」以外のAnd条件追加（消費税内税の場合、計算無し）
    '          :
    '******************************************************************************
    Public Sub Init_SetAutoCalcInfo_Kagu(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo,
                                         ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)
        Dim I, II As Integer


        ' Any exception raised here is caught and not rethrown, so the caller gets no signal and
        ' the items configured before the failure keep their settings.
        Try
            Dim KindMode As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            Dim FromIndex As Integer

            ' The same FromIndex is passed to all three GetTableFieldMaxCount calls, so the
            ' header, detail and footer counts are taken on the same basis.
            FromIndex = 3

            ' KindMode picks the Kagu slip kind when asking for the maximum number of detail rows.
            KindMode = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu

            Dim MainTableFieldCount As Integer
            Dim SubTable_1FieldCount As Integer
            Dim FooterTableFieldCount As Integer
            Dim MeisaiMaxGyouCount As Integer

            ' The header count is used as an inclusive upper index, so positions 0 through
            ' MainTableFieldCount (MainTableFieldCount + 1 items) are treated as header.
            MainTableFieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSDSystemTable.TableNo.Tbl_UriageDenpyou, FromIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' SubTable_1FieldCount is the width of one detail row and the divisor for the
            ' row/column split below; if it is zero, EndSubIndex equals MainTableFieldCount and no
            ' position falls into the detail branch.
            SubTable_1FieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSDSystemTable.TableNo.Tbl_UriageMeisai, FromIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            FooterTableFieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSDSystemTable.TableNo.Tbl_Unknown, FromIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' The row count is stored on the file info, and minus one it becomes the buffer bound
            ' for the header totals, giving one buffer slot per detail row.
            MeisaiMaxGyouCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(KindMode, 0)


            Dim StartSubIndex As Integer
            Dim EndSubIndex As Integer

            ' With, say, 20 header fields, 14 fields per row and 5 rows, StartSubIndex is 21 and
            ' EndSubIndex is 20 + 70 = 90, so detail occupies positions 21 through 90 and anything
            ' from 91 is footer.
            StartSubIndex = MainTableFieldCount + 1
            EndSubIndex = MainTableFieldCount + (SubTable_1FieldCount * MeisaiMaxGyouCount)

            Dim KmkIndex_FromIndex As Integer
            Dim KmkIndex_EndIndex As Integer

            ' Sentinels for the smallest and largest detail column seen; 999999 and -1 make sure
            ' the first detail item replaces both.
            KmkIndex_FromIndex = 999999
            KmkIndex_EndIndex = -1

            ' All edits go through the ByRef file info. Init_SetAutoCalcSourceIndex runs only
            ' after the loop, once every item's index arrays are in place.
            With ClsRef_CSV_FileInfo

                '明細数セット
                .IntCls_MaxMeisaiGyouCount = MeisaiMaxGyouCount

                ' Reset to the same sentinels; they stay 999999 and -1 when the list contains no
                ' detail positions.
                .IntCls_Meisai_1StartIndex = 999999
                .IntCls_Meisai_1EndIndex = -1

                'ヘッダー情報を全てセットする
                For I = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1
                    Dim PartNo As Integer
                    Dim ItemIndex As Integer
                    Dim KmkIndex As Integer

                    '初期値セット
                    If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I) Is Nothing Then
                        ' An empty slot is filled with a new item so that every position can be
                        ' configured below.
                        ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                    End If

                    ' These are reset on each pass because a Dim without an initializer inside a
                    ' loop body keeps its value from the previous iteration.
                    PartNo = 0
                    ItemIndex = 0
                    KmkIndex = 0

                    'インデックスの設定
                    If MainTableFieldCount >= I Then
                        ' Header range: the position itself is the header column number.
                        PartNo = 0
                        '科目/補助/消費税コード
                        ItemIndex = I
                    ElseIf EndSubIndex >= I Then
                        ' Detail range: the offset from StartSubIndex is split into a row number
                        ' and a one-based column.
                        PartNo = 1

                        '科目/補助/消費税コード（明細)
                        ItemIndex = I - (StartSubIndex)

                        ' Offset 0 is row 0; 0 \ width would give the same result.
                        If ItemIndex = 0 Then
                            '科目コード
                            KmkIndex = 0
                        Else
                            ' The row is offset \ row width, so offset 23 with 14 fields per row
                            ' is row 1.
                            KmkIndex = ItemIndex \ (SubTable_1FieldCount)
                        End If

                        ' The column is offset Mod row width plus one, so offset 23 becomes column
                        ' 10 of row 1, and offset 0 becomes column 1 of row 0.
                        ItemIndex = (ItemIndex Mod (SubTable_1FieldCount)) + 1

                        With ClsRef_CSV_FileInfo
                            ' The strict comparisons keep the first position where a new minimum
                            ' or maximum column appears. Both are reached in row 0, so with the
                            ' example counts Meisai_1StartIndex is 21 and Meisai_1EndIndex is 34,
                            ' which spans the first detail row.
                            If ItemIndex < KmkIndex_FromIndex Then
                                KmkIndex_FromIndex = ItemIndex
                                .IntCls_Meisai_1StartIndex = I
                            End If

                            If ItemIndex > KmkIndex_EndIndex Then
                                KmkIndex_EndIndex = ItemIndex
                                .IntCls_Meisai_1EndIndex = I
                            End If
                        End With
                    Else
                        ' Footer range: ItemIndex counts from 1 at EndSubIndex + 1; no footer
                        ' column is configured below.
                        PartNo = 2

                        '科目/補助/消費税コード（フッター）
                        ItemIndex = I - EndSubIndex
                    End If

                    ' Every setting below is written onto the item at position I.
                    With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I)
                        Select Case PartNo
                            Case 0 'ヘッダー 科目
                                Select Case ItemIndex
                                    ' Header column 17 adds up detail column 6 over all rows, with
                                    ' the item and sub-item arrays pointing at the same column.
                                    Case 17
                                        ' Bln_AutoCalc is switched on only in Set_CalcInfo_Setting
                                        ' mode. In Set_CalcInfo_CheckAndSetting mode the existing
                                        ' flag is left as it is, while the flags and buffers that
                                        ' follow are still set up; every case below follows this
                                        ' pattern.
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                'NOP
                                        End Select

                                        ' Bln_SetConditions is cleared on each item that receives
                                        ' a calculation setup.
                                        .Bln_SetConditions = False

                                        '自動計算向けバッファのメモリを確保。
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I),
                                                           MeisaiMaxGyouCount - 1)


                                        'データのセット
                                        For II = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            ' The loop length is taken from the buffer that
                                            ' CreateAutoCalcBuff allocated, so slot II stands for
                                            ' detail row II. Every slot except the last gets
                                            ' Formula_Plus, which turns the row values into a
                                            ' running sum.
                                            If II <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                .Int_AutoCalcItemFormulaNo(II) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End If
                                            Dim AutoCalcIndex As Integer

                                            AutoCalcIndex = 6

                                            ' Column c of row II sits at c + StartSubIndex + II *
                                            ' row width - 1. With the example counts, column 6 is
                                            ' position 26 in row 0 and 40 in row 1, which matches
                                            ' the row/column split above.
                                            AutoCalcIndex = CInt(AutoCalcIndex + (StartSubIndex + ((II * SubTable_1FieldCount)) - 1))

                                            .Int_AutoCalcItemIndex(II) = AutoCalcIndex
                                            .Int_AutoCalcSubItemIndex(II) = AutoCalcIndex

                                        Next II

                                    ' Header column 18 puts detail column 5 in the item array and
                                    ' detail column 6 in the sub-item array for each row, and also
                                    ' sets Bln_CheckTotalTeisei.
                                    Case 18
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                'NOP
                                        End Select

                                        .Bln_SetConditions = False

                                        '内消費の時のみAutoCalc対象とする
                                        .Bln_CheckTotalTeisei = True

                                        '自動計算向けバッファのメモリを確保。
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I),
                                                           MeisaiMaxGyouCount - 1)


                                        'データのセット
                                        For II = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            If II <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                .Int_AutoCalcItemFormulaNo(II) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End If
                                            Dim AutoCalcIndex As Integer

                                            '金額(税抜き)
                                            AutoCalcIndex = 5

                                            ' This uses the same row offset as the sub-item index
                                            ' below, so both arrays refer to the same row II.
                                            AutoCalcIndex = CInt(AutoCalcIndex + (StartSubIndex + ((II * SubTable_1FieldCount)) - 1))

                                            .Int_AutoCalcItemIndex(II) = AutoCalcIndex

                                            '消費税
                                            AutoCalcIndex = 6

                                            AutoCalcIndex = CInt(AutoCalcIndex + (StartSubIndex + ((II * SubTable_1FieldCount)) - 1))

                                            .Int_AutoCalcSubItemIndex(II) = AutoCalcIndex

                                        Next II

                                    ' Header column 19 adds up detail column 10 over all rows in
                                    ' both index arrays, with Bln_TaxCalc set.
                                    Case 19
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                'NOP
                                        End Select

                                        .Bln_SetConditions = False

                                        '外消費の時のみAutoCalc対象とする
                                        .Bln_TaxCalc = True

                                        '自動計算向けバッファのメモリを確保。
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I),
                                                           MeisaiMaxGyouCount - 1)


                                        'データのセット
                                        For II = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            If II <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                .Int_AutoCalcItemFormulaNo(II) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End If
                                            Dim AutoCalcIndex As Integer

                                            '消費税
                                            AutoCalcIndex = 10

                                            ' With the example counts, column 10 is position 30 in
                                            ' row 0 and 44 in row 1.
                                            AutoCalcIndex = CInt(AutoCalcIndex + (StartSubIndex + ((II * SubTable_1FieldCount)) - 1))

                                            .Int_AutoCalcItemIndex(II) = AutoCalcIndex
                                            .Int_AutoCalcSubItemIndex(II) = AutoCalcIndex
                                        Next II

                                    ' Header column 20 pairs detail column 9 (item array) with
                                    ' column 10 (sub-item array) in each row, and sets both
                                    ' Bln_CheckTotalTeisei and Bln_TaxCalc.
                                    Case 20
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                'NOP
                                        End Select

                                        .Bln_SetConditions = False

                                        '内消費の時のみAutoCalc対象とする
                                        .Bln_CheckTotalTeisei = True
                                        .Bln_TaxCalc = True

                                        '自動計算向けバッファのメモリを確保。
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I),
                                                           MeisaiMaxGyouCount - 1)

                                        'データのセット
                                        For II = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            If II <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                .Int_AutoCalcItemFormulaNo(II) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End If
                                            Dim AutoCalcIndex As Integer

                                            '消費税(外税の時の消費税額)
                                            AutoCalcIndex = 9

                                            ' Column 9 of row II goes into the item array; the
                                            ' sub-item array below takes column 10 of the same
                                            ' row.
                                            AutoCalcIndex = CInt(AutoCalcIndex + (StartSubIndex + ((II * SubTable_1FieldCount)) - 1))

                                            .Int_AutoCalcItemIndex(II) = AutoCalcIndex

                                            '消費税(内税の時の消費税額)
                                            AutoCalcIndex = 10

                                            AutoCalcIndex = CInt(AutoCalcIndex + (StartSubIndex + ((II * SubTable_1FieldCount)) - 1))

                                            .Int_AutoCalcSubItemIndex(II) = AutoCalcIndex

                                        Next II

                                    ' Header column 21 adds up detail column 13 over all rows in
                                    ' both index arrays, with Bln_TaxCalc set.
                                    Case 21
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                'NOP
                                        End Select

                                        .Bln_SetConditions = False

                                        '外消費の時のみAutoCalc対象とする
                                        .Bln_TaxCalc = True

                                        '自動計算向けバッファのメモリを確保。
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I),
                                                           MeisaiMaxGyouCount - 1)


                                        'データのセット
                                        For II = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            If II <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                .Int_AutoCalcItemFormulaNo(II) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End If
                                            Dim AutoCalcIndex As Integer

                                            '請求額
                                            AutoCalcIndex = 13

                                            AutoCalcIndex = CInt(AutoCalcIndex + (StartSubIndex + ((II * SubTable_1FieldCount)) - 1))

                                            .Int_AutoCalcItemIndex(II) = AutoCalcIndex
                                            .Int_AutoCalcSubItemIndex(II) = AutoCalcIndex
                                        Next II

                                    ' Header column 22 pairs detail column 12 (item array) with
                                    ' column 13 (sub-item array) in each row, and sets both
                                    ' Bln_CheckTotalTeisei and Bln_TaxCalc.
                                    Case 22
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                'NOP
                                        End Select

                                        .Bln_SetConditions = False

                                        '内消費の時のみAutoCalc対象とする
                                        .Bln_CheckTotalTeisei = True
                                        .Bln_TaxCalc = True

                                        '自動計算向けバッファのメモリを確保。
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I),
                                                           MeisaiMaxGyouCount - 1)

                                        'データのセット
                                        For II = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            If II <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                .Int_AutoCalcItemFormulaNo(II) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End If
                                            Dim AutoCalcIndex As Integer

                                            '請求額(外税の時の請求額)
                                            AutoCalcIndex = 12

                                            ' With the example counts, column 12 is position 32 in
                                            ' row 0; column 13 of the same row, for the sub-item
                                            ' array, is 33.
                                            AutoCalcIndex = CInt(AutoCalcIndex + (StartSubIndex + ((II * SubTable_1FieldCount)) - 1))

                                            .Int_AutoCalcItemIndex(II) = AutoCalcIndex


                                            '請求額(内税の時の請求額)
                                            AutoCalcIndex = 13

                                            AutoCalcIndex = CInt(AutoCalcIndex + (StartSubIndex + ((II * SubTable_1FieldCount)) - 1))

                                            .Int_AutoCalcSubItemIndex(II) = AutoCalcIndex

                                        Next II

                                End Select

                            ' Each configured detail column is computed from two other columns in
                            ' the same row. KmkIndex from the split above locates that row.
                            Case 1 '明細
                                Select Case ItemIndex
                                    ' Detail column 10 is the product of columns 6 and 8 in its
                                    ' own row, with Bln_CheckHasuu set.
                                    Case 10
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                'NOP
                                        End Select

                                        .Bln_SetConditions = False

                                        '端数処理ありの時のみ
                                        .Bln_CheckHasuu = True

                                        Dim AryCnt As Integer
                                        ' AryCnt of 2 gives a two-slot buffer (bound AryCnt - 1),
                                        ' one slot per operand.
                                        AryCnt = 2

                                        '自動計算向けバッファのメモリを確保。
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I),
                                                           AryCnt - 1)

                                        Dim BuffIndex As Integer

                                        BuffIndex = 6
                                        ' The row base is StartSubIndex + KmkIndex * row width.
                                        ' With the example counts, column 10 of row 1 (position
                                        ' 44) takes its operands from positions 40 and 42.
                                        BuffIndex = CInt(BuffIndex + ((StartSubIndex + (KmkIndex * SubTable_1FieldCount)) - 1))

                                        .Int_AutoCalcItemIndex(0) = BuffIndex
                                        ' Only slot 0 is given a formula, Formula_Multiplication,
                                        ' which links the two operands; slot 1 gets no formula
                                        ' here.
                                        .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                        BuffIndex = 8
                                        BuffIndex = CInt(BuffIndex + ((StartSubIndex + (KmkIndex * SubTable_1FieldCount)) - 1))

                                        .Int_AutoCalcItemIndex(1) = BuffIndex

                                    ' Detail column 9 is the product of columns 5 and 8 in its own
                                    ' row, with both Bln_CheckHasuu and Bln_CheckTeiseiKbn set.
                                    Case 9
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                'NOP
                                        End Select

                                        .Bln_SetConditions = False

                                        '端数処理ありの時のみ
                                        .Bln_CheckHasuu = True

                                        '内消費(定額)の時のみ
                                        .Bln_CheckTeiseiKbn = True

                                        Dim AryCnt As Integer
                                        AryCnt = 2

                                        '自動計算向けバッファのメモリを確保。
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I),
                                                           AryCnt - 1)

                                        Dim BuffIndex As Integer

                                        BuffIndex = 5
                                        ' For row 0 with the example counts, the operands are
                                        ' positions 25 and 28.
                                        BuffIndex = CInt(BuffIndex + ((StartSubIndex + (KmkIndex * SubTable_1FieldCount)) - 1))

                                        .Int_AutoCalcItemIndex(0) = BuffIndex
                                        .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                        BuffIndex = 8
                                        BuffIndex = CInt(BuffIndex + ((StartSubIndex + (KmkIndex * SubTable_1FieldCount)) - 1))

                                        .Int_AutoCalcItemIndex(1) = BuffIndex

                                    ' Detail column 13 is the product of columns 6 and 11 in its
                                    ' own row, with no extra check flag.
                                    Case 13
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                'NOP
                                        End Select

                                        .Bln_SetConditions = False

                                        Dim AryCnt As Integer
                                        AryCnt = 2

                                        '自動計算向けバッファのメモリを確保。
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I),
                                                           AryCnt - 1)

                                        Dim BuffIndex As Integer

                                        BuffIndex = 6
                                        BuffIndex = CInt(BuffIndex + ((StartSubIndex + (KmkIndex * SubTable_1FieldCount)) - 1))

                                        .Int_AutoCalcItemIndex(0) = BuffIndex
                                        .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                        BuffIndex = 11
                                        ' With the example counts, column 11 of row 0 is 11 + 21 -
                                        ' 1 = 31.
                                        BuffIndex = CInt(BuffIndex + ((StartSubIndex + (KmkIndex * SubTable_1FieldCount)) - 1))

                                        .Int_AutoCalcItemIndex(1) = BuffIndex

                                    ' Detail column 12 is the product of columns 5 and 11 in its
                                    ' own row, with Bln_CheckTeiseiKbn set.
                                    Case 12
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                'NOP
                                        End Select

                                        .Bln_SetConditions = False

                                        '内消費(定額)の時のみ
                                        .Bln_CheckTeiseiKbn = True

                                        Dim AryCnt As Integer
                                        AryCnt = 2

                                        '自動計算向けバッファのメモリを確保。
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I),
                                                           AryCnt - 1)

                                        Dim BuffIndex As Integer

                                        BuffIndex = 5
                                        BuffIndex = CInt(BuffIndex + ((StartSubIndex + (KmkIndex * SubTable_1FieldCount)) - 1))

                                        .Int_AutoCalcItemIndex(0) = BuffIndex
                                        .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                        BuffIndex = 11
                                        BuffIndex = CInt(BuffIndex + ((StartSubIndex + (KmkIndex * SubTable_1FieldCount)) - 1))

                                        .Int_AutoCalcItemIndex(1) = BuffIndex

                                End Select

                            ' Footer items get no calculation setup.
                            Case 2 'フッター

                        End Select

                        'テーブルとバッファのインデックスを同期
                        If .Int_AutoCalcItemIndex IsNot Nothing Then
                            ' The value array is resized to the length of the index array, keeping
                            ' the values already there, so each index slot has a matching value
                            ' slot; items without an index array are left alone.
                            ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                        End If

                    End With
                Next
                '----------------------------------------------------------------------------------------------

                'データソースをセットする
                Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)
            End With

        Catch ex As Exception
        End Try
    End Sub
    '******************************************************************************
    '機能      :00379:   【画面】科目伝票入力　項目属性の読み込み
    '          : 
    '返り値    :
    '
    '機能説明  : 
    '
    '備考 　　 :
    '          : 
    'Create      :2012/06/19
    '更新履歴  :2013/09/05 テーブルインデックス変更対応
    '          :2014/08/28 項目追加による、テーブルインデックス変更対応
    '          :2015/06/16 項目追加による影響
    '          :
    '******************************************************************************
    Public Sub Init_ReadDataInfo_Kagu(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        ' Passes the kind control's Cls_Read_FileInfo to the Init_ReadDataInfo_Kagu overload that
        ' takes that type; this wrapper does nothing else.
        Init_ReadDataInfo_Kagu(ClsRef_DKind.Cls_Read_FileInfo)
    End Sub
End Module
