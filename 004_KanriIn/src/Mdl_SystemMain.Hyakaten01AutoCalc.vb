Partial Module Mdl_SystemMain

    ''' <summary>
    ''' 自動計算情報を設定する
    ''' </summary>
    Public Sub Init_SetAutoCalcInfo_Hyakaten01(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo, ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)
        ' Builds the auto-calc and copy rules for every field of this slip. Header totals sum one
        ' field across all detail lines, detail amounts multiply two fields of the same line, and
        ' one detail field copies another. Each rule stores absolute field indexes, so they all
        ' depend on the table sizes read below.
        Try
            ' The empty Catch swallows any exception raised below, so a failure midway returns
            ' normally with only the items set so far and skips the final source-index step. The
            ' header kind is used only to look up the detail line count.
            Dim Int_HeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
            ' Passed unchanged as the index argument to all three field-count lookups below, for
            ' the header, detail and footer tables alike.
            Dim Int_HeaderIndex As Integer = 1
            Dim Int_HeaderSeqFieldCount As Integer                  'ヘッダーシーケンスの項目数
            Dim Int_MaxHeaderIndex As Integer
            Dim Int_MaxMeisaiIndex As Integer
            Dim Int_MaxFooterIndex As Integer
            Dim Int_MeisaiFirstIndex As Integer
            Dim Int_MeisaiLastIndex As Integer
            ' The header field count comes from this table and the per-line detail field count
            ' from the next one. Every absolute slot built later is derived from these two counts
            ' and the line count.
            Dim Int_HeaderTableNo_Temp As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim Int_MeisaiTableNo_Temp As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' The footer count read from this table only feeds the total at Int_MaxHeaderIndex.
            ' Which slots count as footer later depends on the item list length, not on this
            ' count.
            Dim Int_FooterTableNo_Temp As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
            ' Worked number: a header count of 40 makes slots 0 to 40 header, 41 slots in all,
            ' because slot 0 is also classed as header.
            Int_HeaderSeqFieldCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Int_HeaderTableNo_Temp, Int_HeaderIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Fields per detail line. Every detail offset is divided by this and taken modulo it,
            ' so every line is treated as having the same field layout.
            Int_MaxMeisaiIndex = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Int_MeisaiTableNo_Temp, Int_HeaderIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Int_MaxFooterIndex = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Int_FooterTableNo_Temp, Int_HeaderIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Number of detail lines on one slip. The header sums take one term per line, and the
            ' detail block size is this count times the fields per line.
            Dim Int_Meisai1MaxGyouCount As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(Int_HeaderKind, 0)
            ' Total slot count: header, then the full detail block, then footer. Example: 40 + 20
            ' × 6 + 5 = 165 for a five-field footer.
            Int_MaxHeaderIndex = Int_HeaderSeqFieldCount + Int_MaxMeisaiIndex * Int_Meisai1MaxGyouCount + Int_MaxFooterIndex

            ' The detail block is Int_MaxMeisaiIndex fields per line times Int_Meisai1MaxGyouCount
            ' lines. Example: 40 header fields, 20 per line and 6 lines give 41 to 160.
            Int_MeisaiFirstIndex = Int_HeaderSeqFieldCount + 1
            ' Inclusive last detail slot. Any item index above it, up to the end of the item list,
            ' falls into the footer branch.
            Int_MeisaiLastIndex = Int_HeaderSeqFieldCount + (Int_MaxMeisaiIndex * Int_Meisai1MaxGyouCount)

            ' These start values are only replaced when a detail field exists. With no detail
            ' fields, IntCls_Meisai_1StartIndex stays 999999 and IntCls_Meisai_1EndIndex stays -1.
            Dim Int_1StartIndex_Min As Integer = 999999
            ' Both bounds are compared against the field number within the line, not against wkI.
            ' That is why the stored span ends up covering only the first detail line.
            Dim Int_1StartIndex_Max As Integer = -1
            With ClsRef_CSV_FileInfo
                ' The line count and the first-line span are stored on the file info for use
                ' outside this method.
                .IntCls_MaxMeisaiGyouCount = Int_Meisai1MaxGyouCount
                ' Reset on every call, so a repeated call rebuilds the span instead of keeping
                ' values from an earlier layout.
                .IntCls_Meisai_1StartIndex = 999999
                .IntCls_Meisai_1EndIndex = -1
            End With

            With ClsRef_CSV_FileInfo.Cls_DataChangeInfo
                ' Walks every slot of the item list in index order. The list length comes from the
                ' list itself, and every slot past Int_MeisaiLastIndex is classed as footer.
                For wkI As Integer = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1
                    ' Empty slots get a fresh item, so the flag and index settings below always
                    ' have an object to write to.
                    If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(wkI) Is Nothing Then
                        ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(wkI) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                    End If
                    ' Reset for each slot: the section kind (0 header, 1 detail, 2 footer), the
                    ' number the rule selection uses, and the 0-based line, which stays 0 outside
                    ' the detail block.
                    Dim wkINT_DenpyoKbn As Integer = 0
                    Dim wkINT_MeisaiIndex As Integer = 0                        '1始まりの明細行index
                    Dim wkINT_MeisaiGyouIndex As Integer = 0                    '0始まりの明細行数
                    ' Index 0 through Int_HeaderSeqFieldCount is header, and the header field
                    ' number equals the array index. The detail range starts exactly one past it,
                    ' at Int_MeisaiFirstIndex.
                    If Int_HeaderSeqFieldCount >= wkI Then
                        wkINT_DenpyoKbn = 0
                        ' Header rules below select on this absolute index, so header cases 25 to
                        ' 30 refer to item slots 25 to 30.
                        wkINT_MeisaiIndex = wkI
                        '明細行においてはindex管理
                    ElseIf Int_MeisaiLastIndex >= wkI Then
                        wkINT_DenpyoKbn = 1
                        ' 0-based offset into the detail block. With 41 as the first detail slot,
                        ' slot 67 gives offset 26.
                        wkINT_MeisaiIndex = wkI - Int_MeisaiFirstIndex
                        ' Offset 0 is the first field of the first line. The division below would
                        ' also give 0, so both paths agree.
                        If wkINT_MeisaiIndex = 0 Then
                            wkINT_MeisaiGyouIndex = 0
                        Else
                            wkINT_MeisaiGyouIndex = Fix(wkINT_MeisaiIndex / Int_MaxMeisaiIndex)
                        End If
                        ' From here on wkINT_MeisaiIndex is the 1-based field number within its
                        ' line (offset 26 gives field 7). The Case 1 branch below selects on this
                        ' value, not on the absolute index.
                        wkINT_MeisaiIndex = wkINT_MeisaiIndex Mod Int_MaxMeisaiIndex + 1
                        With ClsRef_CSV_FileInfo
                            ' The first detail slot has field number 1, and no later slot is
                            ' smaller. The start index therefore ends as Int_MeisaiFirstIndex, 41
                            ' in the example.
                            If wkINT_MeisaiIndex < Int_1StartIndex_Min Then
                                Int_1StartIndex_Min = wkINT_MeisaiIndex
                                .IntCls_Meisai_1StartIndex = wkI
                            End If
                            ' The test is strictly greater, so later lines that reach the same top
                            ' field number don't move it. The end index stays at the last field of
                            ' the first line: 41 + 20 − 1 = 60 in the example.
                            If wkINT_MeisaiIndex > Int_1StartIndex_Max Then
                                Int_1StartIndex_Max = wkINT_MeisaiIndex
                                .IntCls_Meisai_1EndIndex = wkI
                            End If
                        End With
                    Else
                        wkINT_DenpyoKbn = 2
                        ' Footer fields are numbered from 1 after the last detail index. Case 2
                        ' below gives them no rule.
                        wkINT_MeisaiIndex = wkI - Int_MeisaiLastIndex
                    End If
                    ' Inside this block a leading dot means the current item. Here .Cls_ItemList
                    ' resolves through the outer With on Cls_DataChangeInfo, because the nested
                    ' With on the file info has already closed.
                    With .Cls_ItemList(wkI)
                        'フラグ設定
                        Select Case wkINT_DenpyoKbn
                            Case 0
                                Select Case wkINT_MeisaiIndex
                                    ' Header slot 25 sums field 7 of every detail line. With first
                                    ' detail slot 41 and 20 fields per line, the terms are slots
                                    ' 47, 67, 87 and so on, one per line.
                                    Case 25
                                        ' Only Set_CalcInfo_Setting turns Bln_AutoCalc on. With
                                        ' Set_CalcInfo_CheckAndSetting the flag keeps whatever
                                        ' value the item already had.
                                        Select Case IntVal_CalcSet
                                            ' A setting value other than these two also leaves the
                                            ' flag unchanged. The rule indexes below are written
                                            ' whatever the setting is.
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        End Select
                                        ' Every header and detail slot that gets a calculation
                                        ' rule sets this to False. The copy-only field 5 does not
                                        ' touch it.
                                        .Bln_SetConditions = False
                                        ' One sum term per detail line. The loop below takes its
                                        ' bound from the buffer length, so the buffer size decides
                                        ' how many lines are summed.
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(wkI), Int_Meisai1MaxGyouCount - 1)
                                        For wkJ As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            Dim Int_Index_Add As Integer
                                            Select Case wkJ
                                                ' The last term gets no Formula_Plus. Only the terms
                                                ' before it are marked to be added to the next one.
                                                Case .Int_AutoCalcItemIndex.Length - 1
                                                Case Else
                                                    .Int_AutoCalcItemFormulaNo(wkJ) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End Select
                                            ' This is the 1-based field number within the line.
                                            ' Adding the start of line wkJ minus one turns it into
                                            ' an absolute slot.
                                            Int_Index_Add = 7
                                            ' Line wkJ starts at Int_MeisaiFirstIndex + wkJ ×
                                            ' Int_MaxMeisaiIndex, and the −1 turns the 1-based
                                            ' field number into an offset. Example: wkJ 2 gives 7
                                            ' + 41 + 40 − 1 = 87.
                                            Int_Index_Add += (Int_MeisaiFirstIndex + wkJ * Int_MaxMeisaiIndex - 1)
                                            .Int_AutoCalcItemIndex(wkJ) = Int_Index_Add
                                            .Int_AutoCalcSubItemIndex(wkJ) = Int_Index_Add
                                        Next
                                    ' Header slot 26 is the field-6 counterpart of slot 25: the
                                    ' same per-line sum, but over field 6, with field 7 kept as
                                    ' the sub item. Bln_CheckTotalTeisei, like a differing sub
                                    ' item, appears only on slots 26, 28 and 30.
                                    Case 26
                                        '釣銭
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        End Select
                                        .Bln_SetConditions = False
                                        .Bln_CheckTotalTeisei = True
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(wkI), Int_Meisai1MaxGyouCount - 1)
                                        For wkJ As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            Dim Int_Index_Add As Integer
                                            Dim Int_Index_Add_meisai As Integer
                                            Select Case wkJ
                                                Case .Int_AutoCalcItemIndex.Length - 1
                                                Case Else
                                                    .Int_AutoCalcItemFormulaNo(wkJ) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End Select

                                            ' The summed item is field 6 of each line, while the
                                            ' sub item is field 7 of the same line. The two index
                                            ' lists differ here, unlike fields 25, 27 and 29 where
                                            ' both are the same.
                                            Int_Index_Add = 6
                                            Int_Index_Add += (Int_MeisaiFirstIndex + wkJ * Int_MaxMeisaiIndex - 1)
                                            .Int_AutoCalcItemIndex(wkJ) = Int_Index_Add

                                            Int_Index_Add_meisai = 7
                                            Int_Index_Add_meisai += (Int_MeisaiFirstIndex + wkJ * Int_MaxMeisaiIndex - 1)
                                            .Int_AutoCalcSubItemIndex(wkJ) = Int_Index_Add_meisai

                                        Next

                                    ' Header slot 27 sums field 11 of each line. The detail rule
                                    ' for field 11 computes it as field 7 times field 9, so this
                                    ' total follows the per-line products.
                                    Case 27
                                        '消費税額
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        End Select
                                        .Bln_SetConditions = False
                                        ' Bln_TaxCalc is set only on header slots 27 to 30, never
                                        ' on slots 25 and 26 nor on any detail field.
                                        .Bln_TaxCalc = True
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(wkI), Int_Meisai1MaxGyouCount - 1)
                                        For wkJ As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            Dim Int_Index_Add As Integer
                                            Select Case wkJ
                                                Case .Int_AutoCalcItemIndex.Length - 1
                                                Case Else
                                                    .Int_AutoCalcItemFormulaNo(wkJ) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End Select
                                            ' Sums field 11 of each line as both the item and the
                                            ' sub item.
                                            Int_Index_Add = 11
                                            Int_Index_Add += (Int_MeisaiFirstIndex + wkJ * Int_MaxMeisaiIndex - 1)
                                            .Int_AutoCalcItemIndex(wkJ) = Int_Index_Add
                                            .Int_AutoCalcSubItemIndex(wkJ) = Int_Index_Add
                                        Next

                                    ' Header slot 28 pairs with 27 as 26 pairs with 25. It sums
                                    ' field 10, the detail product of fields 6 and 9, and keeps
                                    ' field 11 as the sub item.
                                    Case 28
                                        '内消費税額等
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        End Select
                                        .Bln_SetConditions = False
                                        .Bln_CheckTotalTeisei = True
                                        .Bln_TaxCalc = True
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(wkI), Int_Meisai1MaxGyouCount - 1)
                                        For wkJ As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            Dim Int_Index_Add As Integer
                                            Dim Int_Index_Add_meisai As Integer

                                            Select Case wkJ
                                                Case .Int_AutoCalcItemIndex.Length - 1
                                                Case Else
                                                    .Int_AutoCalcItemFormulaNo(wkJ) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End Select
                                            ' Sums field 10 of each line, with field 11 of the
                                            ' same line as the sub item.
                                            Int_Index_Add = 10
                                            Int_Index_Add += (Int_MeisaiFirstIndex + wkJ * Int_MaxMeisaiIndex - 1)
                                            .Int_AutoCalcItemIndex(wkJ) = Int_Index_Add

                                            Int_Index_Add_meisai = 11
                                            Int_Index_Add_meisai += (Int_MeisaiFirstIndex + wkJ * Int_MaxMeisaiIndex - 1)
                                            .Int_AutoCalcSubItemIndex(wkJ) = Int_Index_Add_meisai
                                        Next
                                    ' Header slot 29 sums field 15, which the detail rule builds
                                    ' as field 7 times field 13.
                                    Case 29
                                        '内消費税率
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        End Select
                                        .Bln_SetConditions = False
                                        .Bln_TaxCalc = True
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(wkI), Int_Meisai1MaxGyouCount - 1)
                                        For wkJ As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            Dim Int_Index_Add As Integer
                                            Select Case wkJ
                                                Case .Int_AutoCalcItemIndex.Length - 1
                                                Case Else
                                                    .Int_AutoCalcItemFormulaNo(wkJ) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End Select
                                            ' Sums field 15 of each line as both the item and the
                                            ' sub item.
                                            Int_Index_Add = 15
                                            Int_Index_Add += (Int_MeisaiFirstIndex + wkJ * Int_MaxMeisaiIndex - 1)
                                            .Int_AutoCalcItemIndex(wkJ) = Int_Index_Add
                                            .Int_AutoCalcSubItemIndex(wkJ) = Int_Index_Add
                                        Next
                                    ' Header slot 30 sums field 14, the detail product of fields 6
                                    ' and 13, with field 15 as the sub item. It sets the same
                                    ' check flags as slot 28.
                                    Case 30
                                        '非課税売上を確認

                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        End Select
                                        .Bln_SetConditions = False
                                        .Bln_CheckTotalTeisei = True
                                        .Bln_TaxCalc = True
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(wkI), Int_Meisai1MaxGyouCount - 1)
                                        For wkJ As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            Dim Int_Index_Add As Integer
                                            Dim Int_Index_Add_meisai As Integer

                                            Select Case wkJ
                                                Case .Int_AutoCalcItemIndex.Length - 1
                                                Case Else
                                                    .Int_AutoCalcItemFormulaNo(wkJ) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End Select
                                            ' Sums field 14 of each line, with field 15 of the
                                            ' same line as the sub item.
                                            Int_Index_Add = 14
                                            Int_Index_Add += (Int_MeisaiFirstIndex + wkJ * Int_MaxMeisaiIndex - 1)
                                            .Int_AutoCalcItemIndex(wkJ) = Int_Index_Add

                                            Int_Index_Add_meisai = 15
                                            Int_Index_Add_meisai += (Int_MeisaiFirstIndex + wkJ * Int_MaxMeisaiIndex - 1)
                                            .Int_AutoCalcSubItemIndex(wkJ) = Int_Index_Add_meisai
                                        Next


                                End Select
                            ' Detail rules select on the 1-based field number within the line, so
                            ' each rule applies on every line. All of a rule's source slots come
                            ' from the line in wkINT_MeisaiGyouIndex.
                            Case 1
                                Select Case wkINT_MeisaiIndex
                                    ' Field 5 gets no calculation buffer, only a one-element copy
                                    ' rule. The ReDim calls discard any copy arrays the item held
                                    ' before.
                                    Case 5
                                        '内消費税率
                                        .Bln_Copy = True
                                        ReDim .Int_CopyItemIndex(0)
                                        ReDim .Int_CopyItemCopyNo(0)
                                        Dim Int_Index_Add As Integer
                                        Int_Index_Add = 7
                                        ' Copy source is field 7 on the same detail line.
                                        ' wkINT_MeisaiGyouIndex keeps the copy inside the line
                                        ' being set up.
                                        Int_Index_Add += (Int_MeisaiFirstIndex + wkINT_MeisaiGyouIndex * Int_MaxMeisaiIndex - 1)
                                        .Int_CopyItemIndex(0) = Int_Index_Add
                                        .Int_CopyItemCopyNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CopyNo.Style_NothingCopy
                                    ' Field 11 is a product and sets Bln_CheckHasuu, as field 10
                                    ' does. Fields 14 and 15 don't set it.
                                    Case 11
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        End Select
                                        .Bln_SetConditions = False
                                        .Bln_CheckHasuu = True
                                        ' Two terms, with the formula stored on the first. Field
                                        ' 11 of a line is field 7 times field 9 of that same line.
                                        Dim Int_AutoCalcCount As Integer = 2
                                        ' The argument is the term count minus one, the same form
                                        ' the header sums pass with the line count.
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(wkI), Int_AutoCalcCount - 1)
                                        Dim Int_Index_Add As Integer
                                        Int_Index_Add = 7
                                        Int_Index_Add += (Int_MeisaiFirstIndex + wkINT_MeisaiGyouIndex * Int_MaxMeisaiIndex - 1)
                                        .Int_AutoCalcItemIndex(0) = Int_Index_Add
                                        ' Only term 0 carries a formula, linking it to term 1 by
                                        ' multiplication, just as Formula_Plus links consecutive
                                        ' terms in the header sums.
                                        .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication
                                        Int_Index_Add = 9
                                        Int_Index_Add += (Int_MeisaiFirstIndex + wkINT_MeisaiGyouIndex * Int_MaxMeisaiIndex - 1)
                                        .Int_AutoCalcItemIndex(1) = Int_Index_Add

                                    ' Field 10 uses field 6 instead of 7 as its first factor. It
                                    ' also sets Bln_CheckTeiseiKbn, which only field 14 shares.
                                    Case 10
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        End Select
                                        .Bln_SetConditions = False
                                        .Bln_CheckHasuu = True
                                        .Bln_CheckTeiseiKbn = True
                                        ' Field 10 of a line is field 6 times field 9 of that same
                                        ' line.
                                        Dim Int_AutoCalcCount As Integer = 2
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(wkI), Int_AutoCalcCount - 1)
                                        Dim Int_Index_Add As Integer
                                        Int_Index_Add = 6
                                        Int_Index_Add += (Int_MeisaiFirstIndex + wkINT_MeisaiGyouIndex * Int_MaxMeisaiIndex - 1)
                                        .Int_AutoCalcItemIndex(0) = Int_Index_Add
                                        .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication
                                        Int_Index_Add = 9
                                        Int_Index_Add += (Int_MeisaiFirstIndex + wkINT_MeisaiGyouIndex * Int_MaxMeisaiIndex - 1)
                                        .Int_AutoCalcItemIndex(1) = Int_Index_Add
                                    ' Field 15 mirrors field 11 with field 13 as the second
                                    ' factor, and sets neither check flag.
                                    Case 15
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        End Select
                                        .Bln_SetConditions = False
                                        ' Field 15 of a line is field 7 times field 13 of that
                                        ' same line.
                                        Dim Int_AutoCalcCount As Integer = 2
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(wkI), Int_AutoCalcCount - 1)
                                        Dim Int_Index_Add As Integer
                                        Int_Index_Add = 7
                                        Int_Index_Add += (Int_MeisaiFirstIndex + wkINT_MeisaiGyouIndex * Int_MaxMeisaiIndex - 1)
                                        .Int_AutoCalcItemIndex(0) = Int_Index_Add
                                        .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication
                                        Int_Index_Add = 13
                                        Int_Index_Add += (Int_MeisaiFirstIndex + wkINT_MeisaiGyouIndex * Int_MaxMeisaiIndex - 1)
                                        .Int_AutoCalcItemIndex(1) = Int_Index_Add

                                    ' Field 14 mirrors field 10 with field 13 as the second
                                    ' factor. It keeps Bln_CheckTeiseiKbn but not Bln_CheckHasuu.
                                    Case 14
                                        '非課税売上を確認

                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                        End Select
                                        .Bln_SetConditions = False

                                        .Bln_CheckTeiseiKbn = True
                                        ' Field 14 of a line is field 6 times field 13 of that
                                        ' same line.
                                        Dim Int_AutoCalcCount As Integer = 2
                                        CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(wkI), Int_AutoCalcCount - 1)
                                        Dim Int_Index_Add As Integer
                                        Int_Index_Add = 6
                                        Int_Index_Add += (Int_MeisaiFirstIndex + wkINT_MeisaiGyouIndex * Int_MaxMeisaiIndex - 1)
                                        .Int_AutoCalcItemIndex(0) = Int_Index_Add
                                        .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication
                                        Int_Index_Add = 13
                                        Int_Index_Add += (Int_MeisaiFirstIndex + wkINT_MeisaiGyouIndex * Int_MaxMeisaiIndex - 1)
                                        .Int_AutoCalcItemIndex(1) = Int_Index_Add

                                    ' Every other detail field gets no flags or rule here and
                                    ' keeps whatever settings the item already had.
                                    Case Else


                                End Select
                            ' Footer slots get no rule, so only the value-array step below can
                            ' change them.
                            Case 2

                        End Select
                        ' Only items that received an auto-calc buffer get a value array, sized to
                        ' match their term count. ReDim Preserve keeps any values already held.
                        If .Int_AutoCalcItemIndex IsNot Nothing Then
                            ' Only the auto-calc index list sets this size. Field 5's copy arrays
                            ' play no part in it.
                            ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                        End If
                    End With
                Next
            End With

            ' Runs once after every item has its rules, so it works from the finished item list.
            Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)

        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Hands only the Cls_Read_FileInfo member of the kind info to the overload of this name that
    ''' takes that member, so callers holding the kind info don't pick the member out themselves.
    ''' </summary>
    Public Sub Init_ReadDataInfo_Hyakaten01(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        Init_ReadDataInfo_Hyakaten01(ClsRef_DKind.Cls_Read_FileInfo)
    End Sub

End Module
