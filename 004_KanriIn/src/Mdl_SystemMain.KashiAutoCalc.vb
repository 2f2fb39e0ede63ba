' Builds the auto-calculation settings for the Kashi document's CSV item list. The list is read as
' three blocks: header items, then one block of detail items per allowed row, then footer items.
' Each block's size comes from the system-table field counts and the maximum row count. Selected
' header fields get a sum-style formula that points at the same detail field on every row.
' Selected detail fields get a one-slot buffer, and the position of the first detail row is
' recorded on the file info. Once every item is set, Init_SetAutoCalcSourceIndex runs over the
' whole change-info list, and a small overload forwards the read setup for the same kind.
Option Strict On
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Module Mdl_SystemMain
#Region "課税対象となる経理伝票データの編集オート計算情報設定"
    ''' <summary>
    ''' Walks every entry of Cls_DataChangeInfo.Cls_ItemList and sets its auto-calc fields from its
    ''' block and its position in that block. With Set_CalcInfo_Setting, each configured item gets
    ''' Bln_AutoCalc = True. With Set_CalcInfo_CheckAndSetting, or any other value, Bln_AutoCalc
    ''' keeps whatever it already held, and only the buffers and indexes are rebuilt.
    ''' </summary>
    Public Sub Init_SetAutoCalcInfo_Kashi(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo, _
                                                ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)

        Dim Int_DH_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
        Dim Int_Field_Header_MaxCount As Integer
        Dim Int_Field_Footer_MaxCount As Integer
        Dim Int_Field_Meisai_MaxCount As Integer

        Dim Int_HF As NSDSystemTable.TableNo
        Dim Int_Mei As NSDSystemTable.TableNo
        Dim Int_HF_Max As NSDSystemTable.TableNo

        Dim Int_Mei_MaxCount As Integer
        Dim Int_Field_MeisaiAllCount As Integer

        Dim Int_Field_MeisaiAllStartIndex As Integer
        Dim Int_Field_MeisaiAllEndIndex As Integer
        Dim Int_Field_Meisai_Start_Gyo As Integer
        Dim Int_Field_Meisai_End_Gyo As Integer

        Dim Int_Loop_I As Integer

        Dim Int_Field_Kind As Integer

        Dim Int_Field_SelectIndex As Integer

        Dim Int_Field_Gyou As Integer

        Dim Int_SNC As Integer

        Dim Int_AC As Integer

        Dim Int_Loop_J As Integer

        ' Any exception ends the loop at the item where it happened and is caught without being
        ' reported, so items handled before it keep their new settings and the final source-index
        ' step does not run.
        Try
            Int_DH_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi

            ' Header and detail field counts come from the sales document and sales detail tables;
            ' the footer count is requested with Tbl_Unknown.
            Int_HF = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Int_Mei = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Int_HF_Max = NSDSystemTable.TableNo.Tbl_Unknown

            Int_Field_Header_MaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Int_HF, 4, _
                                                        NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                        NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Int_Field_Meisai_MaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Int_Mei, 4, _
                                                        NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                        NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Int_Field_Footer_MaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Int_HF_Max, 4, _
                                                        NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                        NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' Maximum number of detail rows for the Kashi header kind; every detail-row
            ' calculation below multiplies by this.
            Int_Mei_MaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(Int_DH_Kind, 0)

            Int_Field_MeisaiAllCount = Int_Field_Header_MaxCount + Int_Field_Meisai_MaxCount * Int_Mei_MaxCount + Int_Field_Footer_MaxCount

            ' With H header fields, M fields per row and R rows, detail items run from H+1 to
            ' H+M*R. For example, H=40, M=20, R=5 gives a detail range of 41 to 140, and footer
            ' items start at 141.
            Int_Field_MeisaiAllStartIndex = Int_Field_Header_MaxCount + 1
            Int_Field_MeisaiAllEndIndex = Int_Field_Header_MaxCount + Int_Field_Meisai_MaxCount * Int_Mei_MaxCount

            ' Sentinels chosen so the first detail item seen always replaces both the smallest and
            ' the largest field number.
            Int_Field_Meisai_Start_Gyo = 999999
            Int_Field_Meisai_End_Gyo = -1

            With ClsRef_CSV_FileInfo
                ' The two 1Start/1End indexes start at the same sentinels and are narrowed inside
                ' the loop, so they stay at 999999 and -1 if the list never reaches the detail
                ' block.
                .IntCls_MaxMeisaiGyouCount = Int_Mei_MaxCount
                .IntCls_Meisai_1StartIndex = 999999
                .IntCls_Meisai_1EndIndex = -1
            End With

            ' Every slot is visited, and a missing item is created first, so the With block below
            ' never works on Nothing.
            For Int_Loop_I = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I) Is Nothing Then
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                Int_Field_Kind = 0
                Int_Field_SelectIndex = 0
                Int_Field_Gyou = 0

                ' The test is >=, so index H itself still counts as header; the header block is
                ' therefore indexes 0 to H, and its select index equals the list index.
                If Int_Field_Header_MaxCount >= Int_Loop_I Then
                    Int_Field_Kind = 0

                    Int_Field_SelectIndex = Int_Loop_I

                ElseIf Int_Field_MeisaiAllEndIndex >= Int_Loop_I Then
                    Int_Field_Kind = 1

                    ' Zero-based offset inside the detail block; for H=40, list index 41 gives 0
                    ' and index 61 gives 20.
                    Int_Field_SelectIndex = Int_Loop_I - Int_Field_MeisaiAllStartIndex

                    If Int_Field_SelectIndex = 0 Then
                        Int_Field_Gyou = 0
                    Else
                        ' Row number by truncating division; with M=20, offset 20 is row 1 and
                        ' offset 39 is still row 1. An offset of 0 gives row 0 either way.
                        Int_Field_Gyou = CType(Fix(Int_Field_SelectIndex / Int_Field_Meisai_MaxCount), Integer)
                    End If

                    ' Turns the offset into a 1-based field number within its row. With M=20,
                    ' offset 0 becomes 1, offset 19 becomes 20, and offset 20 wraps back to 1, so
                    ' every row reuses field numbers 1 to M.
                    Int_Field_SelectIndex = Int_Field_SelectIndex Mod Int_Field_Meisai_MaxCount + 1

                    With ClsRef_CSV_FileInfo
                        ' Both comparisons are strict, so only the first row can move these marks.
                        ' With H=40 and M=20, IntCls_Meisai_1StartIndex ends at 41 and
                        ' IntCls_Meisai_1EndIndex at 60, which is exactly the span of detail row
                        ' 0.
                        If Int_Field_SelectIndex < Int_Field_Meisai_Start_Gyo Then
                            Int_Field_Meisai_Start_Gyo = Int_Field_SelectIndex

                            .IntCls_Meisai_1StartIndex = Int_Loop_I
                        End If
                        If Int_Field_SelectIndex > Int_Field_Meisai_End_Gyo Then
                            Int_Field_Meisai_End_Gyo = Int_Field_SelectIndex

                            .IntCls_Meisai_1EndIndex = Int_Loop_I
                        End If
                    End With

                Else
                    ' Footer select index counts from 1, because the list index is offset by the
                    ' last detail index.
                    Int_Field_Kind = 2

                    Int_Field_SelectIndex = Int_Loop_I - Int_Field_MeisaiAllEndIndex
                End If

                With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I)
                    ' Kind 0 is header, 1 is detail and 2 is footer; only header and detail items
                    ' receive settings here.
                    Select Case Int_Field_Kind
                        Case 0
                            ' Each handled header field becomes a chain of references to one fixed
                            ' detail field number, one reference per detail row.
                            Select Case Int_Field_SelectIndex
                                Case 29 '計上日
                                    ' In CheckAndSetting mode the existing Bln_AutoCalc flag is
                                    ' left as it was, while the buffers below are rebuilt
                                    ' regardless.
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting : .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting : '処理なし
                                    End Select
                                    ' Header auto-calc items always have Bln_SetConditions
                                    ' cleared, whichever mode is used.
                                    .Bln_SetConditions = False
                                    ' The buffer is requested with one less than the detail row
                                    ' count, and the loop below follows the length of
                                    ' Int_AutoCalcItemIndex it actually receives.
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I), Int_Mei_MaxCount - 1)
                                    For Int_Loop_J = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        ' Every slot except the last gets Formula_Plus, which
                                        ' links one term to the next; the last slot's formula
                                        ' number is left as the buffer holds it.
                                        Select Case Int_Loop_J
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else : .Int_AutoCalcItemFormulaNo(Int_Loop_J) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        Int_SNC = 6
                                        ' Detail row J, field f sits at list index H+1+J*M+(f-1),
                                        ' so this expression lands on field 6 of row J. With H=40
                                        ' and M=20, row 0 gives 46 and row 1 gives 66.
                                        Int_SNC = Int_SNC + (Int_Field_MeisaiAllStartIndex + Int_Loop_J * Int_Field_Meisai_MaxCount - 1)
                                        .Int_AutoCalcItemIndex(Int_Loop_J) = Int_SNC
                                        ' The sub-item index is set to the same list index as the
                                        ' main item index.
                                        .Int_AutoCalcSubItemIndex(Int_Loop_J) = Int_SNC
                                    Next
                                ' Same pattern as field 29, but it reads detail field 7 of each
                                ' row.
                                Case 28 '承認日
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting : .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting : '処理なし
                                    End Select
                                    .Bln_SetConditions = False
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I), Int_Mei_MaxCount - 1)
                                    For Int_Loop_J = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case Int_Loop_J
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else : .Int_AutoCalcItemFormulaNo(Int_Loop_J) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        Int_SNC = 7
                                        Int_SNC = Int_SNC + (Int_Field_MeisaiAllStartIndex + Int_Loop_J * Int_Field_Meisai_MaxCount - 1)
                                        .Int_AutoCalcItemIndex(Int_Loop_J) = Int_SNC
                                        .Int_AutoCalcSubItemIndex(Int_Loop_J) = Int_SNC
                                    Next
                                ' Same pattern, reading detail field 8 of each row.
                                Case 31 '売上月
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting : .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting : '処理なし
                                    End Select
                                    .Bln_SetConditions = False
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I), Int_Mei_MaxCount - 1)
                                    For Int_Loop_J = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case Int_Loop_J
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else : .Int_AutoCalcItemFormulaNo(Int_Loop_J) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        Int_SNC = 8
                                        Int_SNC = Int_SNC + (Int_Field_MeisaiAllStartIndex + Int_Loop_J * Int_Field_Meisai_MaxCount - 1)
                                        .Int_AutoCalcItemIndex(Int_Loop_J) = Int_SNC
                                        .Int_AutoCalcSubItemIndex(Int_Loop_J) = Int_SNC
                                    Next
                                ' Same pattern, reading detail field 9 of each row.
                                Case 30 '売上週
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting : .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting : '処理なし
                                    End Select
                                    .Bln_SetConditions = False
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I), Int_Mei_MaxCount - 1)
                                    For Int_Loop_J = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case Int_Loop_J
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else : .Int_AutoCalcItemFormulaNo(Int_Loop_J) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        Int_SNC = 9
                                        Int_SNC = Int_SNC + (Int_Field_MeisaiAllStartIndex + Int_Loop_J * Int_Field_Meisai_MaxCount - 1)
                                        .Int_AutoCalcItemIndex(Int_Loop_J) = Int_SNC
                                        .Int_AutoCalcSubItemIndex(Int_Loop_J) = Int_SNC
                                    Next
                                ' Same pattern, reading detail field 10 of each row.
                                Case 32 '計上月
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting : .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting : '処理なし
                                    End Select
                                    .Bln_SetConditions = False
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I), Int_Mei_MaxCount - 1)
                                    For Int_Loop_J = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case Int_Loop_J
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else : .Int_AutoCalcItemFormulaNo(Int_Loop_J) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        Int_SNC = 10
                                        Int_SNC = Int_SNC + (Int_Field_MeisaiAllStartIndex + Int_Loop_J * Int_Field_Meisai_MaxCount - 1)
                                        .Int_AutoCalcItemIndex(Int_Loop_J) = Int_SNC
                                        .Int_AutoCalcSubItemIndex(Int_Loop_J) = Int_SNC
                                    Next
                                ' Same pattern, reading detail field 16 of each row.
                                Case 33 '定期区分
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting : .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting : '処理なし
                                    End Select
                                    .Bln_SetConditions = False
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I), Int_Mei_MaxCount - 1)
                                    For Int_Loop_J = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case Int_Loop_J
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else : .Int_AutoCalcItemFormulaNo(Int_Loop_J) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        Int_SNC = 16
                                        Int_SNC = Int_SNC + (Int_Field_MeisaiAllStartIndex + Int_Loop_J * Int_Field_Meisai_MaxCount - 1)
                                        .Int_AutoCalcItemIndex(Int_Loop_J) = Int_SNC
                                        .Int_AutoCalcSubItemIndex(Int_Loop_J) = Int_SNC
                                    Next
                                ' Same pattern, reading detail field 18 of each row, and this is
                                ' the only header item that also turns on Bln_TaxCalc.
                                Case 35 '売上区分
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting : .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting : '処理なし
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_TaxCalc = True
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I), Int_Mei_MaxCount - 1)
                                    For Int_Loop_J = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case Int_Loop_J
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else : .Int_AutoCalcItemFormulaNo(Int_Loop_J) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        Int_SNC = 18
                                        Int_SNC = Int_SNC + (Int_Field_MeisaiAllStartIndex + Int_Loop_J * Int_Field_Meisai_MaxCount - 1)
                                        .Int_AutoCalcItemIndex(Int_Loop_J) = Int_SNC
                                        .Int_AutoCalcSubItemIndex(Int_Loop_J) = Int_SNC
                                    Next
                                ' Field 36 and all other header fields get no settings here, so
                                ' they keep whatever values they already had.
                                Case 36 '計上開発ID
                                Case Else
                            End Select
                        Case 1
                            ' The select index is the field number within a row, so each case here
                            ' applies to that field on every detail row.
                            Select Case Int_Field_SelectIndex
                                Case 7 '取引先ID
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting : .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting : '処理なし
                                    End Select
                                    ' Int_AC = 1 asks for a single-slot buffer, because 0 is
                                    ' passed as the size argument.
                                    Int_AC = 1
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I), Int_AC - 1)
                                    ' Jumps past the block that follows the Select, so the buffer
                                    ' is not created a second time.
                                    GoTo lbl_Next_L_Loop

                                Case 9 '取引先部課ID
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting : .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting : '処理なし
                                    End Select
                                    Int_AC = 1
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I), Int_AC - 1)
                                    GoTo lbl_Next_L_Loop

                                Case 10 '自社部課ID
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting : .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting : '処理なし
                                    End Select
                                    Int_AC = 1
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I), Int_AC - 1)
                                    GoTo lbl_Next_L_Loop

                                Case 16 '社員ID
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting : .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting : '処理なし
                                    End Select
                                    Int_AC = 1
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I), Int_AC - 1)
                                    GoTo lbl_Next_L_Loop

                                Case 18 '売上日付数式
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting : .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting : '処理なし
                                    End Select
                                    Int_AC = 1
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I), Int_AC - 1)
                                    GoTo lbl_Next_L_Loop

                                ' Field 12 has no body and drops out of the Select into the block
                                ' below, which applies the same mode flag and single-slot buffer
                                ' as the cases above.
                                Case 12 '課税区分
                                Case Else
                                    ' Detail fields not listed are skipped, so their settings stay
                                    ' as they were.
                                    GoTo lbl_Next_L_Loop
                            End Select

                            Select Case IntVal_CalcSet
                                Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting : .Bln_AutoCalc = True
                                Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting : '処理なし
                            End Select
                            Int_AC = 1
                            CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(Int_Loop_I), Int_AC - 1)

                        ' Footer items receive no auto-calc settings.
                        Case 2
                    End Select
' Every item reaches this point, whether by falling through or through one of the GoTo jumps.
lbl_Next_L_Loop:
                    ' Resizes the value array so it always has one slot per index entry, and
                    ' Preserve keeps values already stored. This also resizes items that were not
                    ' configured in this pass but already held an index array; items without an
                    ' index array are left alone.
                    If Not .Int_AutoCalcItemIndex Is Nothing Then
                        ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                    End If
                End With
            Next

            ' Runs once, after every item's index arrays have been built, and is given the whole
            ' change-info object rather than a single item.
            Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)

        Catch ex As Exception
        Finally
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Entry point that takes the document-kind control info and passes only its read-file info
    ''' onward.
    ''' </summary>
    Public Sub Init_ReadDataInfo_Kashi(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        ' Calls the Init_ReadDataInfo_Kashi overload whose parameter matches the type of
        ' Cls_Read_FileInfo.
        Call Init_ReadDataInfo_Kashi(ClsRef_DKind.Cls_Read_FileInfo)
    End Sub
End Module
