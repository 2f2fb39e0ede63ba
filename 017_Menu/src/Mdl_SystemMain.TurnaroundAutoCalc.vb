' Builds the automatic-calculation setup for the turnaround slip's CSV item list.
' Init_SetAutoCalcInfo_Turnaround reads three counts: the header field count, the width of one
' detail row and the number of detail rows. It maps every position in the item list to a header
' column, to a detail row and column, or to an offset past the detail block. For chosen columns it
' fills each item's operand index list and operator list. Header totals add one detail column over
' all rows, and detail amounts multiply two columns of the same row. The finished list is then
' handed to Init_SetAutoCalcSourceIndex. Init_ReadDataInfo_Turnaround passes a slip-kind object's
' read file info on to the overload that takes file info.
Option Strict On
Option Explicit On
Imports DllSeekFileInfoAccess
Imports DllFileNameInfoAccess
Partial Module Mdl_SystemMain

    ''' <summary>
    ''' ターンアラウンド伝票入力 自動計算情報設定処理
    ''' </summary>
    ''' <param name="ClsRef_CSV_FileInfo">自動計算情報設定を行うCSVファイル情報クラスの参照</param>
    ''' <param name="IntVal_CalcSet">自動計算設定区分</param>
    ''' <remarks></remarks>
    Public Sub Init_SetAutoCalcInfo_Turnaround(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo, _
                                      ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)
        ' Any exception ends the setup at once and is swallowed. Items already processed keep
        ' their settings, later items keep whatever they held before, and
        ' Init_SetAutoCalcSourceIndex is not reached.
        Try

            Dim HeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = _
                NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround

            ' The same DataNo goes to every field-count lookup below, so the header, detail and
            ' footer counts all come from one data set.
            Dim DataNo As Integer = 9

            Dim TblNo_1 As NSDSystemTable.TableNo
            Dim TblNo_2 As NSDSystemTable.TableNo
            Dim TblNo_3 As NSDSystemTable.TableNo
            TblNo_1 = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            TblNo_2 = NSDSystemTable.TableNo.Tbl_UriageMeisai
            TblNo_3 = NSDSystemTable.TableNo.Tbl_Unknown

            ' HeaderItemMaxCount is the highest header position. List positions 0 through this
            ' value, inclusive, are treated as header in the loop, and detail positions start
            ' right after it.
            Dim HeaderItemMaxCount As Integer = _
                ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo_1, _
                                                              DataNo, _
                                                              NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                              NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' MeisaiItemCount is the width of one detail row. Every detail operand index below
            ' moves forward by this amount for each row.
            Dim MeisaiItemCount As Integer = _
                ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo_2, _
                                                              DataNo, _
                                                              NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                              NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)


            Dim FooterItemMaxCount As Integer = _
                ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo_3, _
                                                              DataNo, _
                                                              NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                              NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' MeisaiMaxCount is the number of detail rows. It sets the size of the detail block,
            ' and it is passed to CreateAutoCalcBuff as the last row number for the header totals.
            Dim MeisaiMaxCount As Integer = _
                ClsPub_SystemTableWrite.GetMaxMeisaiCount(HeaderKind, 0)

            '明細情報開始位置
            Dim HeaderIndexStart As Integer = _
                HeaderItemMaxCount + 1

            '明細情報終了位置

            Dim MeisaiIndexEnd As Integer = _
                HeaderItemMaxCount + (MeisaiItemCount * MeisaiMaxCount)

            '明細情報１＋数がある場合の開始カラム

            Dim BackUp_Meisai_1StartIndex As Integer = 999999
            ' These backups start at sentinel values so that the first detail column seen replaces
            ' both. If the list holds no detail positions, the file info keeps the same sentinels
            ' set just below.
            Dim BackUp_Meisai_1EndIndex As Integer = -1

            With ClsRef_CSV_FileInfo
                ' The row count is stored on the file info, so later code sees the same value that
                ' sized the header-total operand lists here.
                .IntCls_MaxMeisaiGyouCount = MeisaiMaxCount
                '明細情報が開始行の場合があるため

                .IntCls_Meisai_1StartIndex = 999999
                ' Reset before the loop because the loop only writes these two fields when a
                ' detail position beats the backup values.
                .IntCls_Meisai_1EndIndex = -1
            End With

            ' Walks the whole item list, including positions past the detail block. Empty slots
            ' are filled with a new item first, so the With block below never works on Nothing.
            For Ctr As Integer = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr) Is Nothing Then
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                ' EndIndexKind 0 means header, 1 means detail and 2 means past the detail block.
                ' EndIndex holds the column or offset within that part, and MeisaiNo holds the
                ' zero-based detail row.
                Dim EndIndexKind As Integer = 0

                Dim EndIndex As Integer = 0
                Dim MeisaiNo As Integer = 0

                ' If MeisaiItemCount or MeisaiMaxCount is zero, MeisaiIndexEnd equals
                ' HeaderItemMaxCount. No position then reaches the detail branch, so the division
                ' and Mod there never see a zero row width.
                If HeaderItemMaxCount >= Ctr Then

                    'ヘッダー情報

                    EndIndexKind = 0
                    EndIndex = Ctr
                ElseIf MeisaiIndexEnd >= Ctr Then

                    '明細情報

                    EndIndexKind = 1
                    ' Converts the position to a zero-based offset inside the detail block.
                    ' Example with HeaderItemMaxCount 40 and MeisaiItemCount 20: position 72 gives
                    ' offset 31, then row Fix(31/20)=1, then column (31 Mod 20)+1=12.
                    EndIndex = Ctr - HeaderIndexStart
                    If EndIndex = 0 Then
                        MeisaiNo = 0
                    Else
                        MeisaiNo = CInt(Fix(EndIndex / MeisaiItemCount))
                    End If

                    ' The column number is one-based, so column c of row r sits at list position
                    ' HeaderItemMaxCount + r*MeisaiItemCount + c. All operand formulas below
                    ' depend on this layout.
                    EndIndex = (EndIndex Mod MeisaiItemCount) + 1

                    '明細情報１の一番開始マスタの番号

                    With ClsRef_CSV_FileInfo
                        ' The check is strictly less-than, so only the first position with column
                        ' 1 is kept. That is the first position of detail row 0, which is
                        ' HeaderIndexStart.
                        If EndIndex < BackUp_Meisai_1StartIndex Then
                            BackUp_Meisai_1StartIndex = EndIndex
                            .IntCls_Meisai_1StartIndex = Ctr

                        End If


                        ' The check is strictly greater-than, so the kept position is the first
                        ' one holding the widest column. That is the last position of detail row
                        ' 0: with 40 and 20 it is position 60.
                        If EndIndex > BackUp_Meisai_1EndIndex Then
                            BackUp_Meisai_1EndIndex = EndIndex
                            .IntCls_Meisai_1EndIndex = Ctr

                        End If
                    End With
                Else

                    'フッター情報（暫定）
                    EndIndexKind = 2
                    ' The offset counts from 1 after the detail block. With 40 header positions,
                    ' 20 columns and 10 rows, MeisaiIndexEnd is 240 and position 241 gives 1. No
                    ' case below handles kind 2, so these items get no operands.
                    EndIndex = Ctr - MeisaiIndexEnd
                End If

                ' The columns named in the cases below are the only ones configured here. Every
                ' other header or detail position falls through both Select blocks without any
                ' settings.
                With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr)
                    Select Case EndIndexKind
                        Case 0

                            ' The header total cases share one pattern. Set_CalcInfo_Setting turns
                            ' Bln_AutoCalc on, while Set_CalcInfo_CheckAndSetting leaves it as it
                            ' was. Bln_SetConditions is cleared, and one operand per detail row is
                            ' created.
                            Select Case EndIndex ' EndIndexItemのカラムを計算元判断

                                Case 31
                                    '消費税額（合計用）

                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select
                                    .Bln_SetConditions = False

                                    ' The last row number is passed so the operand arrays cover
                                    ' the detail rows. The loop then runs over whatever length the
                                    ' index array has after this call.
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr), MeisaiMaxCount - 1)

                                    For AutoCalcCtr As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        ' Every operand except the last gets Formula_Plus, which
                                        ' chains all rows into one sum. The last entry's operator
                                        ' is left as CreateAutoCalcBuff set it.
                                        If AutoCalcCtr <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(AutoCalcCtr) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If


                                        ' Since HeaderIndexStart - 1 equals HeaderItemMaxCount,
                                        ' this points at column 12 of row AutoCalcCtr. With 40 and
                                        ' 20, row 0 gives 52 and row 1 gives 72, the same
                                        ' positions the loop assigns to that column.
                                        .Int_AutoCalcItemIndex(AutoCalcCtr) = _
                                            12 + _
                                            (HeaderIndexStart + (AutoCalcCtr * MeisaiItemCount) - 1)

                                        ' For this total the sub-index list matches the operand
                                        ' list exactly. The totals for columns 32, 34 and 36
                                        ' instead point their sub-index at a different column.
                                        .Int_AutoCalcSubItemIndex(AutoCalcCtr) = .Int_AutoCalcItemIndex(AutoCalcCtr)

                                    Next

                                ' Header column 30 adds detail column 9 over all rows, using the
                                ' same pattern as column 31.
                                Case 30
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select
                                    .Bln_SetConditions = False

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr), MeisaiMaxCount - 1)

                                    For AutoCalcCtr As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If AutoCalcCtr <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(AutoCalcCtr) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If


                                        .Int_AutoCalcItemIndex(AutoCalcCtr) = _
                                            9 + _
                                            (HeaderIndexStart + (AutoCalcCtr * MeisaiItemCount) - 1)

                                        .Int_AutoCalcSubItemIndex(AutoCalcCtr) = .Int_AutoCalcItemIndex(AutoCalcCtr)

                                    Next

                                ' Header column 33 adds detail column 16 over all rows. It also
                                ' turns Bln_TaxCalc on, which columns 30 and 31 do not.
                                Case 33   '現金計
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True

                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_TaxCalc = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr), MeisaiMaxCount - 1)

                                    For AutoCalcCtr As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If AutoCalcCtr <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(AutoCalcCtr) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If

                                        .Int_AutoCalcItemIndex(AutoCalcCtr) = _
                                            16 + _
                                            (HeaderIndexStart + (AutoCalcCtr * MeisaiItemCount) - 1)

                                        .Int_AutoCalcSubItemIndex(AutoCalcCtr) = .Int_AutoCalcItemIndex(AutoCalcCtr)
                                    Next

                                ' Header column 35 adds detail column 19 over all rows and turns
                                ' Bln_TaxCalc on, like column 33.
                                Case 35   '振込計
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True

                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_TaxCalc = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr), MeisaiMaxCount - 1)

                                    For AutoCalcCtr As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If AutoCalcCtr <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(AutoCalcCtr) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If


                                        .Int_AutoCalcItemIndex(AutoCalcCtr) = _
                                            19 + _
                                            (HeaderIndexStart + (AutoCalcCtr * MeisaiItemCount) - 1)

                                        .Int_AutoCalcSubItemIndex(AutoCalcCtr) = .Int_AutoCalcItemIndex(AutoCalcCtr)
                                    Next


                                ' Header column 32 adds detail column 11 over all rows. It turns
                                ' Bln_CheckTotalTeisei on, and its sub-index list points at column
                                ' 12 of the same rows.
                                Case 32   '合計不足額
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckTotalTeisei = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr), MeisaiMaxCount - 1)

                                    For AutoCalcCtr As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If AutoCalcCtr <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(AutoCalcCtr) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If


                                        .Int_AutoCalcItemIndex(AutoCalcCtr) = _
                                            11 + _
                                            (HeaderIndexStart + (AutoCalcCtr * MeisaiItemCount) - 1)

                                        ' The sub-index differs from the operand index by one
                                        ' column. With 40 and 20, row 0 has operand 51 and
                                        ' sub-index 52.
                                        .Int_AutoCalcSubItemIndex(AutoCalcCtr) = _
                                            12 + _
                                            (HeaderIndexStart + (AutoCalcCtr * MeisaiItemCount) - 1)
                                    Next

                                ' Header column 34 adds detail column 17 over all rows, with
                                ' sub-indexes on column 16. It sets both Bln_CheckTotalTeisei and
                                ' Bln_TaxCalc.
                                Case 34 '現金内訳調整額

                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True


                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckTotalTeisei = True
                                    .Bln_TaxCalc = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr), MeisaiMaxCount - 1)

                                    For AutoCalcCtr As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If AutoCalcCtr <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(AutoCalcCtr) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If


                                        .Int_AutoCalcItemIndex(AutoCalcCtr) = _
                                            17 + _
                                            (HeaderIndexStart + (AutoCalcCtr * MeisaiItemCount) - 1)

                                        .Int_AutoCalcSubItemIndex(AutoCalcCtr) = _
                                            16 + _
                                            (HeaderIndexStart + (AutoCalcCtr * MeisaiItemCount) - 1)
                                    Next

                                ' Header column 36 adds detail column 20 over all rows, with
                                ' sub-indexes on column 19. It sets the same two flags as column
                                ' 34.
                                Case 36 '振込内訳調整額

                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True

                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckTotalTeisei = True
                                    .Bln_TaxCalc = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr), MeisaiMaxCount - 1)

                                    For AutoCalcCtr As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If AutoCalcCtr <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(AutoCalcCtr) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If


                                        .Int_AutoCalcItemIndex(AutoCalcCtr) = _
                                            20 + _
                                            (HeaderIndexStart + (AutoCalcCtr * MeisaiItemCount) - 1)


                                        .Int_AutoCalcSubItemIndex(AutoCalcCtr) = _
                                            19 + _
                                            (HeaderIndexStart + (AutoCalcCtr * MeisaiItemCount) - 1)
                                    Next

                            End Select
                        ' Each detail case builds a two-operand product inside its own row.
                        ' MeisaiNo ties both operands to the row of the current position, so every
                        ' row computes from its own columns only.
                        Case 1 '明細

                            Select Case EndIndex
                                Case 12   '数量

                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True

                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select
                                    .Bln_SetConditions = False
                                    ' Column 12 clears Bln_CheckHasuu explicitly. Columns 16 and
                                    ' 17 set it, and columns 19 and 20 leave it unchanged.
                                    .Bln_CheckHasuu = False

                                    ' Upper bound 1 gives exactly the two slots written below.
                                    ' Only slot 0 gets an operator, Formula_Multiplication, which
                                    ' joins it to slot 1.
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr), 2 - 1)

                                    ' Column 12 of a row is that row's column 7 times its column
                                    ' 9. With 40 and 20, row 1 (position 72) gets operands 67 and
                                    ' 69.
                                    .Int_AutoCalcItemIndex(0) = _
                                        7 + _
                                        (HeaderIndexStart + (MeisaiNo * MeisaiItemCount) - 1)

                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    .Int_AutoCalcItemIndex(1) = _
                                         9 + _
                                         (HeaderIndexStart + (MeisaiNo * MeisaiItemCount) - 1)

                                ' Column 16 is the row's column 12 times its column 15. Its first
                                ' operand is the result of the column 12 product above, so the two
                                ' products are chained.
                                Case 16  '数量
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True

                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckHasuu = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr), 2 - 1)

                                    .Int_AutoCalcItemIndex(0) = _
                                        12 + _
                                        (HeaderIndexStart + (MeisaiNo * MeisaiItemCount) - 1)

                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    .Int_AutoCalcItemIndex(1) = _
                                         15 + _
                                         (HeaderIndexStart + (MeisaiNo * MeisaiItemCount) - 1)

                                ' Column 17 is the row's column 11 times its column 15. It also
                                ' turns on both Bln_CheckHasuu and Bln_CheckTeiseiKbn.
                                Case 17  '源泉対象額
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True

                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckHasuu = True
                                    .Bln_CheckTeiseiKbn = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr), 2 - 1)

                                    .Int_AutoCalcItemIndex(0) = _
                                        11 + _
                                        (HeaderIndexStart + (MeisaiNo * MeisaiItemCount) - 1)

                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    .Int_AutoCalcItemIndex(1) = _
                                         15 + _
                                         (HeaderIndexStart + (MeisaiNo * MeisaiItemCount) - 1)

                                ' Column 19 is the row's column 12 times its column 18. No extra
                                ' check flags are set beyond clearing Bln_SetConditions.
                                Case 19  '金額
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True

                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select
                                    .Bln_SetConditions = False

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr), 2 - 1)

                                    .Int_AutoCalcItemIndex(0) = _
                                        12 + _
                                        (HeaderIndexStart + (MeisaiNo * MeisaiItemCount) - 1)

                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    .Int_AutoCalcItemIndex(1) = _
                                         18 + _
                                         (HeaderIndexStart + (MeisaiNo * MeisaiItemCount) - 1)

                                ' Column 20 is the row's column 11 times its column 18, with
                                ' Bln_CheckTeiseiKbn turned on.
                                Case 20  '消費税額（集計用）
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True


                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckTeiseiKbn = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Ctr), 2 - 1)

                                    .Int_AutoCalcItemIndex(0) = _
                                        11 + _
                                        (HeaderIndexStart + (MeisaiNo * MeisaiItemCount) - 1)

                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    .Int_AutoCalcItemIndex(1) = _
                                         18 + _
                                         (HeaderIndexStart + (MeisaiNo * MeisaiItemCount) - 1)

                            End Select
                    End Select
                    ' Only items that received an operand list reach the ReDim. It sizes the value
                    ' buffer to one slot per operand and keeps any values already present.
                    If .Int_AutoCalcItemIndex IsNot Nothing Then
                        ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                    End If
                End With

            Next

            ' This runs only after every item in the list has been configured, so it sees the
            ' finished operand index lists for the whole list.
            Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ターンアラウンド伝票入力処理、データ読込処理の前処理
    ''' </summary>
    ''' <param name="ClsRef_DKind">読込に使用する伝票種類個別情報クラスの参照</param>
    ''' <remarks></remarks>
    Public Sub Init_ReadDataInfo_Turnaround(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

        ' Selects the other Init_ReadDataInfo_Turnaround overload through the argument type, so
        ' the read file info of the slip-kind object receives the turnaround read setup.
        Init_ReadDataInfo_Turnaround(ClsRef_DKind.Cls_Read_FileInfo)

    End Sub

End Module
