' Sets up the automatic calculation settings for every item of a Hyakaten02 slip file.
' Init_SetAutoCalcInfo_Hyakaten02 treats Cls_ItemList as one flat index range. That range is split
' into a header area, a detail area made of MaxMeisaiCount repeated rows, and a trailing area.
' Chosen header fields become sums of one detail field over all rows. Chosen detail fields become
' products of two fields in the same row. Along the way it records the list span of the first
' detail row, and once every item is configured it calls Init_SetAutoCalcSourceIndex.
' Init_ReadDataInfo_Hyakaten02 only forwards the read file info of a slip kind.
Option Strict Off
Option Explicit On

Imports SyneLin
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Partial Module Mdl_SystemMain
    ''' <summary>
    ''' 百貨店③のシステム日付情報
    ''' </summary>
    ''' <param name="ClsRef_CSV_FileInfo"></param>
    ''' <param name="IntVal_CalcSet"></param>
    ''' <remarks></remarks>
    Public Sub Init_SetAutoCalcInfo_Hyakaten02(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo, ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)
        ' An exception is caught and dropped. The items handled up to that point keep their
        ' changes, and Init_SetAutoCalcSourceIndex is not reached.
        Try
            Dim NowDKindNo As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
            ' The slip kind is used only to get the maximum detail count. The maker type 2 and the
            ' two table numbers give the header and detail field counts, and those counts fix
            ' where each area begins in the flat list.
            Dim NowMakerType As Integer = 2
            Dim UriageDenpyouTable As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim UriageMeisaiTable As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim UriageSubMeisaiTable As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
            '伝票部のテーブル項目数(インデックスの数)
            Dim DenpyouTableIndexMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(UriageDenpyouTable, NowMakerType, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '明細部のテーブル項目数(インデックスの数)
            Dim MeisaiTableIndexMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(UriageMeisaiTable, NowMakerType, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '明細部のテーブル項目数(インデックスの数)
            Dim SubMeisaiTableIndexMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(UriageSubMeisaiTable, NowMakerType, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '最大明細数
            Dim MaxMeisaiCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(NowDKindNo, 0)
            '1明細目の開始インデックス
            Dim Meisai1StartIndex As Integer = DenpyouTableIndexMaxCount + 1
            '明細の最終インデックス
            Dim MeisaiLastIndex As Integer = DenpyouTableIndexMaxCount + (MeisaiTableIndexMaxCount * MaxMeisaiCount)

            ' These sentinels make the first detail field seen replace both values. They track the
            ' smallest and largest 1-based field number within a row, not list indexes.
            Dim Meisai1StartIndexNo As Integer = 999999
            Dim Meisai1EndIndexNo As Integer = -1

            With ClsRef_CSV_FileInfo
                '明細行数を記録しておく
                .IntCls_MaxMeisaiGyouCount = MaxMeisaiCount
                ' These are reset so that values from an earlier call do not carry over. Only the
                ' detail branch updates them, so when no slot falls in the detail area they stay
                ' at 999999 and -1.
                .IntCls_Meisai_1StartIndex = 999999
                .IntCls_Meisai_1EndIndex = -1

                ' Every slot of the list is visited. Slots past the detail area fall into the
                ' trailing part.
                For ii As Integer = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1
                    ' An empty slot gets a new item so that the With block below has an object to
                    ' write to.
                    If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ii) Is Nothing = True Then
                        ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ii) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                    End If
                    ' These are reset for each slot. Header and trailing slots leave MeisaiIndex
                    ' at 0.
                    Dim PartNo As Integer = 0
                    Dim WorkIndex As Integer = 0
                    Dim MeisaiIndex As Integer = 0
                    ' The header area includes index DenpyouTableIndexMaxCount itself, and the
                    ' detail area starts one after it. Example: with 40 header fields, 20 detail
                    ' fields and 10 rows, the header is 0–40, the detail area is 41–240 and the
                    ' trailing area starts at 241.
                    If DenpyouTableIndexMaxCount >= ii Then
                        'データの開始インデックスが伝票インデックス
                        PartNo = 0
                        WorkIndex = ii

                    ElseIf MeisaiLastIndex >= ii Then
                        '明細
                        PartNo = 1
                        '現在の明細の始点を０として現在のインデックスを設定する
                        WorkIndex = ii - Meisai1StartIndex
                        ' Dividing 0 would also give row 0. This branch only makes the first slot
                        ' explicit.
                        If WorkIndex = 0 Then
                            '0行目のデータは 0 、
                            MeisaiIndex = 0
                        Else
                            ' WorkIndex is never negative here, so Fix works as a floor. Example:
                            ' ii = 72 gives WorkIndex 31, and 31 / 20 gives row 1.
                            MeisaiIndex = CInt(Fix(WorkIndex / MeisaiTableIndexMaxCount))
                        End If
                        '現在の明細の始点を０として現在のインデックスを設定する
                        WorkIndex = WorkIndex Mod MeisaiTableIndexMaxCount
                        ' This converts the offset to a 1-based field number. Continuing the
                        ' example, 31 Mod 20 = 11, and adding 1 gives field 12. The case labels
                        ' 10–14 and the operand bases below all use this numbering.
                        WorkIndex += 1

                        With ClsRef_CSV_FileInfo
                            ' The strict comparison lets the first row win. The start ends as the
                            ' list index of field 1 in row 0, which is 41 in the example.
                            If WorkIndex < Meisai1StartIndexNo Then
                                Meisai1StartIndexNo = WorkIndex
                                .IntCls_Meisai_1StartIndex = ii
                            End If

                            ' Later rows only repeat the same field numbers, so the end ends as
                            ' the list index of the last field in row 0, which is 60 in the
                            ' example.
                            If WorkIndex > Meisai1EndIndexNo Then
                                Meisai1EndIndexNo = WorkIndex
                                .IntCls_Meisai_1EndIndex = ii
                            End If
                        End With
                    Else
                        '小計
                        PartNo = 2
                        ' Trailing offsets are 1-based. The first trailing slot, 241 in the
                        ' example, gives 1.
                        WorkIndex = ii - MeisaiLastIndex
                    End If

                    With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ii)
                        Select Case PartNo
                            Case 0
                                '伝票



                                Select Case WorkIndex
                                    ' Header index 28 is set up as the sum of detail field 5 over
                                    ' every row, with the sub index pointing at the same field.
                                    Case 28
                                        '外税（通常明細消費税額）

                                        Select Case IntVal_CalcSet
                                            ' Only Set_CalcInfo_Setting switches the flag on. With
                                            ' CheckAndSetting or any other value, Bln_AutoCalc is
                                            ' left as it was.
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                '外税（通常明細消費税額）
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                '現在は自動計算が未実装なので常に無効にしておく
                                        End Select

                                        ' Each item configured here gets Bln_SetConditions =
                                        ' False.
                                        .Bln_SetConditions = False
                                        ' The upper bound passed is MaxMeisaiCount - 1. The loop
                                        ' below treats each slot zz as detail row zz.
                                        Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ii), MaxMeisaiCount - 1)
                                        For zz As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            ' Operators sit between consecutive operands, so n
                                            ' operands get n - 1 Plus entries and the last slot
                                            ' has no formula.
                                            If zz <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                .Int_AutoCalcItemFormulaNo(zz) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End If
                                            Dim OperandItemIndex As Integer = 5
                                            ' The base field in row zz is at Meisai1StartIndex +
                                            ' zz × MeisaiTableIndexMaxCount + base - 1. In the
                                            ' example, row 2 and base 5 give 5 + 41 + 40 - 1 = 85,
                                            ' and the detail branch maps 85 back to field 5.
                                            OperandItemIndex += (Meisai1StartIndex + ((zz * MeisaiTableIndexMaxCount) - 1))
                                            .Int_AutoCalcItemIndex(zz) = OperandItemIndex
                                            .Int_AutoCalcSubItemIndex(zz) = OperandItemIndex
                                        Next
                                    ' Header index 29 sums detail field 7 over all rows. Its sub
                                    ' index points at field 5 of the same row, and
                                    ' Bln_CheckTotalTeisei is set.
                                    Case 29
                                        '外税（特殊伝票消費税額）
                                        'ヘッダーにあるから設定不可

                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                '現在は自動計算が未実装なので常に無効にしておく
                                        End Select
                                        .Bln_SetConditions = False
                                        .Bln_CheckTotalTeisei = True
                                        Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ii), MaxMeisaiCount - 1)
                                        For zz As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            If zz <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                .Int_AutoCalcItemFormulaNo(zz) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End If
                                            Dim OperandItemIndex As Integer = 7
                                            OperandItemIndex += (Meisai1StartIndex + ((zz * MeisaiTableIndexMaxCount) - 1))
                                            .Int_AutoCalcItemIndex(zz) = OperandItemIndex
                                            ' The variable is reset before the second base.
                                            ' Otherwise += would add onto the item index just
                                            ' computed.
                                            OperandItemIndex = 5
                                            OperandItemIndex += (Meisai1StartIndex + ((zz * MeisaiTableIndexMaxCount) - 1))
                                            .Int_AutoCalcSubItemIndex(zz) = OperandItemIndex
                                        Next
                                    ' Header index 30 sums detail field 11 over all rows, which is
                                    ' the product built in detail case 11. Bln_TaxCalc is set.
                                    Case 30
                                        '明細非課禎売上計
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                '現在は自動計算が未実装なので常に無効にしておく
                                        End Select
                                        .Bln_SetConditions = False
                                        .Bln_TaxCalc = True
                                        Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ii), MaxMeisaiCount - 1)
                                        For zz As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            If zz <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                .Int_AutoCalcItemFormulaNo(zz) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End If
                                            Dim OperandItemIndex As Integer = 11
                                            OperandItemIndex += (Meisai1StartIndex + ((zz * MeisaiTableIndexMaxCount) - 1))
                                            .Int_AutoCalcItemIndex(zz) = OperandItemIndex
                                            .Int_AutoCalcSubItemIndex(zz) = OperandItemIndex
                                        Next

                                    ' Header index 32 sums detail field 10, with the sub index on
                                    ' field 11. It sets both Bln_CheckTotalTeisei and Bln_TaxCalc.
                                    Case 32
                                        '課禎売上計
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                '現在は自動計算が未実装なので常に無効にしておく
                                        End Select
                                        .Bln_SetConditions = False
                                        .Bln_CheckTotalTeisei = True
                                        .Bln_TaxCalc = True
                                        Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ii), MaxMeisaiCount - 1)
                                        For zz As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            If zz <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                .Int_AutoCalcItemFormulaNo(zz) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End If
                                            Dim OperandItemIndex As Integer = 10
                                            OperandItemIndex += (Meisai1StartIndex + ((zz * MeisaiTableIndexMaxCount) - 1))
                                            .Int_AutoCalcItemIndex(zz) = OperandItemIndex
                                            OperandItemIndex = 11
                                            OperandItemIndex += (Meisai1StartIndex + ((zz * MeisaiTableIndexMaxCount) - 1))
                                            .Int_AutoCalcSubItemIndex(zz) = OperandItemIndex
                                        Next

                                    ' Header index 33 sums detail field 14 over all rows and uses
                                    ' the same field as the sub index.
                                    Case 33
                                        '外計売上計
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                '現在は自動計算が未実装なので常に無効にしておく
                                        End Select
                                        .Bln_SetConditions = False
                                        .Bln_TaxCalc = True
                                        Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ii), MaxMeisaiCount - 1)
                                        For zz As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            If zz <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                .Int_AutoCalcItemFormulaNo(zz) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End If
                                            Dim OperandItemIndex As Integer = 14
                                            OperandItemIndex += (Meisai1StartIndex + ((zz * MeisaiTableIndexMaxCount) - 1))
                                            .Int_AutoCalcItemIndex(zz) = OperandItemIndex
                                            .Int_AutoCalcSubItemIndex(zz) = OperandItemIndex
                                        Next
                                    ' Header index 35 sums detail field 13, with the sub index on
                                    ' field 14. This matches the 29 and 32 pattern, where the sub
                                    ' index points at the field built from field 5 instead of
                                    ' field 7.
                                    Case 35
                                        '共通売上計（伝票の消費税額）
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                '現在は自動計算が未実装なので常に無効にしておく
                                        End Select

                                        .Bln_SetConditions = False
                                        .Bln_CheckTotalTeisei = True
                                        .Bln_TaxCalc = True
                                        Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ii), MaxMeisaiCount - 1)
                                        For zz As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                            If zz <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                .Int_AutoCalcItemFormulaNo(zz) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                            End If
                                            Dim OperandItemIndex As Integer = 13
                                            OperandItemIndex += (Meisai1StartIndex + ((zz * MeisaiTableIndexMaxCount) - 1))
                                            .Int_AutoCalcItemIndex(zz) = OperandItemIndex
                                            OperandItemIndex = 14
                                            OperandItemIndex += (Meisai1StartIndex + ((zz * MeisaiTableIndexMaxCount) - 1))

                                            .Int_AutoCalcSubItemIndex(zz) = OperandItemIndex
                                        Next

                                    ' All other header fields are left untouched.
                                    Case Else

                                End Select
                            ' Detail fields use only operands from their own row, so the same
                            ' field in every row gets the same formula.
                            Case 1
                                '明細

                                '現在の明細(0を開始として)
                                '明細開始を０として 0-**の範囲

                                Select Case WorkIndex


                                    ' Field 11 is set up as field 5 × field 9 of the same row,
                                    ' with Bln_CheckHasuu set.
                                    Case 11
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                '現在は自動計算が未実装なので常に無効にしておく
                                        End Select
                                        .Bln_SetConditions = False
                                        .Bln_CheckHasuu = True
                                        ' Two operands, so the buffer upper bound passed is 1.
                                        Dim CreateCount As Integer = 2
                                        Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ii), CreateCount - 1)


                                        Dim OperandItemIndex As Integer = 5
                                        ' MeisaiIndex is used here instead of a loop counter,
                                        ' which picks this item's own row. For row 1 in the
                                        ' example, 5 + 41 + 20 - 1 = 65.
                                        OperandItemIndex += (Meisai1StartIndex + ((MeisaiIndex * MeisaiTableIndexMaxCount) - 1))
                                        .Int_AutoCalcItemIndex(0) = OperandItemIndex


                                        ' Slot 0 holds the operator between operand 0 and operand
                                        ' 1. Slot 1 needs none.
                                        .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication
                                        OperandItemIndex = 9
                                        OperandItemIndex += (Meisai1StartIndex + ((MeisaiIndex * MeisaiTableIndexMaxCount) - 1))
                                        .Int_AutoCalcItemIndex(1) = OperandItemIndex
                                    ' Field 10 is set up as field 7 × field 9 of the same row. It
                                    ' sets Bln_CheckHasuu and Bln_CheckTeiseiKbn, and header 32
                                    ' sums this field.
                                    Case 10

                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                '現在は自動計算が未実装なので常に無効にしておく
                                        End Select
                                        .Bln_SetConditions = False
                                        .Bln_CheckHasuu = True
                                        .Bln_CheckTeiseiKbn = True
                                        Dim CreateCount As Integer = 2
                                        Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ii), CreateCount - 1)


                                        Dim OperandItemIndex As Integer = 7
                                        OperandItemIndex += (Meisai1StartIndex + ((MeisaiIndex * MeisaiTableIndexMaxCount) - 1))
                                        .Int_AutoCalcItemIndex(0) = OperandItemIndex


                                        .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication
                                        OperandItemIndex = 9
                                        OperandItemIndex += (Meisai1StartIndex + ((MeisaiIndex * MeisaiTableIndexMaxCount) - 1))

                                        .Int_AutoCalcItemIndex(1) = OperandItemIndex
                                    ' Field 14 is set up as field 5 × field 12 of the same row,
                                    ' with no check flags. Header 33 sums it.
                                    Case 14
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                '現在は自動計算が未実装なので常に無効にしておく
                                        End Select
                                        .Bln_SetConditions = False

                                        Dim CreateCount As Integer = 2
                                        Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ii), CreateCount - 1)


                                        Dim OperandItemIndex As Integer = 5
                                        OperandItemIndex += (Meisai1StartIndex + ((MeisaiIndex * MeisaiTableIndexMaxCount) - 1))
                                        .Int_AutoCalcItemIndex(0) = OperandItemIndex


                                        .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication
                                        OperandItemIndex = 12
                                        OperandItemIndex += (Meisai1StartIndex + ((MeisaiIndex * MeisaiTableIndexMaxCount) - 1))

                                        .Int_AutoCalcItemIndex(1) = OperandItemIndex
                                    ' Field 13 is set up as field 7 × field 12, with
                                    ' Bln_CheckTeiseiKbn. As with field 10, the products built
                                    ' from field 7 carry that check.
                                    Case 13
                                        Select Case IntVal_CalcSet
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                                .Bln_AutoCalc = True
                                            Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                                '現在は自動計算が未実装なので常に無効にしておく
                                        End Select
                                        .Bln_SetConditions = False
                                        .Bln_CheckTeiseiKbn = True

                                        Dim CreateCount As Integer = 2
                                        Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ii), CreateCount - 1)


                                        Dim OperandItemIndex As Integer = 7
                                        OperandItemIndex += (Meisai1StartIndex + ((MeisaiIndex * MeisaiTableIndexMaxCount) - 1))
                                        .Int_AutoCalcItemIndex(0) = OperandItemIndex


                                        .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication
                                        OperandItemIndex = 12
                                        OperandItemIndex += (Meisai1StartIndex + ((MeisaiIndex * MeisaiTableIndexMaxCount) - 1))

                                        .Int_AutoCalcItemIndex(1) = OperandItemIndex
                                    ' All other detail fields are left untouched.
                                    Case Else
                                End Select

                            ' No trailing field is configured, so every slot here falls to Case
                            ' Else.
                            Case 2
                                '小計

                                Select Case WorkIndex


                                    Case Else
                                        '想定にないインデックス
                                End Select


                        End Select


                        ' The value buffer is resized to match the operand count, and Preserve
                        ' keeps any values already there. This applies to every item that has an
                        ' operand array, including arrays left from earlier setup.
                        If .Int_AutoCalcItemIndex Is Nothing = False Then
                            ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                        End If
                    End With

                Next

                ' This runs once after the loop so that it sees the fully configured list.
                Call Init_SetAutoCalcSourceIndex(.Cls_DataChangeInfo)

            End With

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' 百貨店のシステム日付情報
    ''' </summary>
    ''' <param name="ClsRef_DKind"></param>
    ''' <remarks></remarks>
    Public Sub Init_ReadDataInfo_Hyakaten02(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        ' The read file info of the slip kind is passed to the Init_ReadDataInfo_Hyakaten02
        ' overload that takes that type.
        Init_ReadDataInfo_Hyakaten02(ClsRef_DKind.Cls_Read_FileInfo)
    End Sub
End Module
