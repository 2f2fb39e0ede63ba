' Builds the automatic-calculation settings for every column item of a CSV slip record. The record
' is laid out as header columns, then a block of detail columns repeated once per detail row, then
' footer columns. The widths come from the sales header and sales detail table definitions.
' Selected header columns are set up to add up one detail column across all detail rows, and one
' of them is also flagged for tax calculation. Selected detail columns only get a one-entry
' buffer, and footer columns get nothing. Init_SetAutoCalcSourceIndex runs once every item is set
' up, because it works from these settings.
Option Compare Text
Imports Menu.NSD_DenpyoDataInfo
Partial Module Mdl_SystemMain

#Region "掛売上伝票関連"
    ''' <summary>
    ''' 掛売上書き込みデータからCSV書き込みデータに情報を書き込む
    ''' </summary>
    ''' <param name="ClsRef_CSV_FileInfo">書き込みデータ情報</param>
    Public Sub Init_SetAutoCalcInfo_Kashi(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo _
                                           , ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)
        ' Any exception thrown inside this block is caught and discarded. Items handled before the
        ' failure keep their settings, and Init_SetAutoCalcSourceIndex is then not reached.
        Try
#Region "変数初期化"
            'システムテーブル情報
            Dim DKind As NSD_DENPYOU_HEADER_KIND = NSD_DENPYOU_HEADER_KIND.D_Kashi
            Dim TableWriteStyle As Integer = 4                                      '掛売上はUnion

            ' The header and detail widths below are read from these two tables, so changing
            ' either table's field count moves every detail and footer index.
            Dim HeaderTableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim DetailTableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim FooterTableNo = NSDSystemTable.TableNo.Tbl_Unknown          '掛売上で未使用
            Dim TableMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(HeaderTableNo, TableWriteStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim DetailMaxCount As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(DetailTableNo, TableWriteStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim FooterMaxCount As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(FooterTableNo, TableWriteStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' This is the number of detail rows in one record. It sets how many times the detail
            ' block repeats and how many terms each header sum gets.
            Dim MeisaiMaxCount As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(DKind, 0)

            Dim MaxColCount As Integer = TableMaxCount + DetailMaxCount * MeisaiMaxCount + FooterMaxCount

            'ヘッダーフッター開始
            Dim HDStartIndex As Integer = TableMaxCount + 1
            ' HDStartIndex and HDEndIndex are the first and last column index of the whole detail
            ' area. For example, with TableMaxCount 40, DetailMaxCount 20 and MeisaiMaxCount 5,
            ' the detail area runs from 41 to 140.
            Dim HDEndIndex As Integer = TableMaxCount + DetailMaxCount * MeisaiMaxCount

            ' These act as sentinels for a running min/max search over detail positions. The first
            ' detail column seen always replaces them.
            Dim Meisai1_ColStart As Integer = 999999
            Dim Meisai1_ColEnd As Integer = -1

            With ClsRef_CSV_FileInfo
                ' The first-row range on the file info is reset to the same sentinels. If the item
                ' list ends before the detail area, they stay at 999999 and -1.
                .IntCls_MaxMeisaiGyouCount = MeisaiMaxCount
                .IntCls_Meisai_1StartIndex = 999999
                .IntCls_Meisai_1EndIndex = -1
            End With
#End Region
            ' The loop runs over the item list's own length, not over the computed column count.
            ' Empty slots get a fresh item so the With block below never works on Nothing.
            For i As Integer = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i) Is Nothing Then
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                Dim Area As Integer = 0           'ヘッダー、ディテール、フッターの大きな枠
                Dim LocalColIndex As Integer = 0  'そのエリアの中で自分がどこに位置するかを返す
                ' The header covers indices 0 through TableMaxCount inclusive, so header positions
                ' are 0-based and equal to i.
                If TableMaxCount >= i Then
                    Area = 0
                    LocalColIndex = i
                Else
                    If HDEndIndex >= i Then
                        Area = 1
                        LocalColIndex = i - HDStartIndex
                        If LocalColIndex <> 0 Then
                            Dim tmp As Integer = LocalColIndex \ DetailMaxCount
                        End If
                        ' Detail positions are 1-based within each row and repeat per row. With
                        ' HDStartIndex 41 and DetailMaxCount 20, i = 41 gives 1, i = 60 gives 20,
                        ' and i = 61 gives 1 again.
                        LocalColIndex = LocalColIndex Mod DetailMaxCount + 1
                        With ClsRef_CSV_FileInfo
                            ' The comparisons are strict, so only the first row can set the range.
                            ' Using the example above, Meisai_1StartIndex becomes 41 and
                            ' Meisai_1EndIndex becomes 60, which are the first and last columns of
                            ' row one.
                            If LocalColIndex < Meisai1_ColStart Then
                                Meisai1_ColStart = LocalColIndex
                                .IntCls_Meisai_1StartIndex = i
                            End If
                            If LocalColIndex > Meisai1_ColEnd Then
                                Meisai1_ColEnd = LocalColIndex
                                .IntCls_Meisai_1EndIndex = i
                            End If
                        End With
                    Else
                        Area = 2
                        ' Footer positions are also 1-based. The first column after HDEndIndex
                        ' gets position 1.
                        LocalColIndex = i - HDEndIndex
                    End If
                End If

                With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i)
                    Select Case Area
                        Case 0
                            Select Case LocalColIndex
                                ' Header position 36 matches its own empty case, so it gets no
                                ' automatic-calculation settings here.
                                Case 36
                                Case 29
                                    ' Set_CalcInfo_Setting turns the automatic flag on.
                                    ' Set_CalcInfo_CheckAndSetting and any other value leave
                                    ' Bln_AutoCalc as it already was.
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '無変換
                                    End Select
                                    .Bln_SetConditions = False
                                    ' The buffer is requested with upper bound MeisaiMaxCount - 1.
                                    ' The loop below sizes itself from whatever
                                    ' Int_AutoCalcItemIndex length results, giving one term per
                                    ' slot.
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MeisaiMaxCount - 1)

                                    For c As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        ' Every term except the last is joined to the next by
                                        ' addition. The last term's operator slot is left
                                        ' untouched, so the result is the sum of all terms.
                                        If c <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(c) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        '計算元のセルを指定
                                        Dim tmpSourceIndex As Integer = 6

                                        '列インデックスを取得
                                        tmpSourceIndex += HDStartIndex + c * DetailMaxCount - 1

                                        ' The item index and sub-item index both receive the same
                                        ' absolute column index.
                                        .Int_AutoCalcItemIndex(c) = tmpSourceIndex
                                        .Int_AutoCalcSubItemIndex(c) = tmpSourceIndex
                                    Next
                                ' Header position 28 takes the same sum pattern as 29, but over
                                ' detail position 7 of each row.
                                Case 28
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '無変換
                                    End Select
                                    .Bln_SetConditions = False
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MeisaiMaxCount - 1)

                                    For c As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If c <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(c) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        '計算元のセルを指定
                                        Dim tmpSourceIndex As Integer = 7

                                        '列インデックスを取得
                                        tmpSourceIndex += HDStartIndex + c * DetailMaxCount - 1

                                        .Int_AutoCalcItemIndex(c) = tmpSourceIndex
                                        .Int_AutoCalcSubItemIndex(c) = tmpSourceIndex
                                    Next
                                ' The same pattern continues for the next header positions: 31
                                ' sums detail position 8, 30 sums 9, 32 sums 10 and 33 sums 16.
                                Case 31
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '無変換
                                    End Select
                                    .Bln_SetConditions = False
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MeisaiMaxCount - 1)

                                    For c As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If c <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(c) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        '計算元のセルを指定
                                        Dim tmpSourceIndex As Integer = 8

                                        '列インデックスを取得
                                        tmpSourceIndex += HDStartIndex + c * DetailMaxCount - 1

                                        .Int_AutoCalcItemIndex(c) = tmpSourceIndex
                                        .Int_AutoCalcSubItemIndex(c) = tmpSourceIndex
                                    Next
                                Case 30
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '無変換
                                    End Select
                                    .Bln_SetConditions = False
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MeisaiMaxCount - 1)

                                    For c As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If c <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(c) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        '計算元のセルを指定
                                        Dim tmpSourceIndex As Integer = 9

                                        '列インデックスを取得
                                        tmpSourceIndex += HDStartIndex + c * DetailMaxCount - 1

                                        .Int_AutoCalcItemIndex(c) = tmpSourceIndex
                                        .Int_AutoCalcSubItemIndex(c) = tmpSourceIndex
                                    Next
                                Case 32
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '無変換
                                    End Select
                                    .Bln_SetConditions = False
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MeisaiMaxCount - 1)

                                    For c As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If c <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(c) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        '計算元のセルを指定
                                        Dim tmpSourceIndex As Integer = 10

                                        '列インデックスを取得
                                        tmpSourceIndex += HDStartIndex + c * DetailMaxCount - 1

                                        .Int_AutoCalcItemIndex(c) = tmpSourceIndex
                                        .Int_AutoCalcSubItemIndex(c) = tmpSourceIndex
                                    Next
                                Case 33
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '無変換
                                    End Select
                                    .Bln_SetConditions = False
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MeisaiMaxCount - 1)

                                    For c As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If c <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(c) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        '計算元のセルを指定
                                        Dim tmpSourceIndex As Integer = 16

                                        '列インデックスを取得
                                        tmpSourceIndex += HDStartIndex + c * DetailMaxCount - 1

                                        .Int_AutoCalcItemIndex(c) = tmpSourceIndex
                                        .Int_AutoCalcSubItemIndex(c) = tmpSourceIndex
                                    Next
                                ' Header position 35 sums detail position 18 across the rows. It
                                ' is the only header column that also sets the tax flag.
                                Case 35
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '無変換
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_TaxCalc = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MeisaiMaxCount - 1)

                                    For c As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        If c <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            .Int_AutoCalcItemFormulaNo(c) = NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        '計算元のセルを指定
                                        Dim tmpSourceIndex As Integer = 18

                                        '列インデックスを取得
                                        tmpSourceIndex += HDStartIndex + c * DetailMaxCount - 1

                                        .Int_AutoCalcItemIndex(c) = tmpSourceIndex
                                        .Int_AutoCalcSubItemIndex(c) = tmpSourceIndex
                                    Next
                                Case Else

                            End Select
                        ' Detail settings are chosen by position within the row, so each case
                        ' below applies to the same column in every detail row.
                        Case 1
                            Select Case LocalColIndex
                                ' Detail positions 8 and 11 match empty cases and get no settings
                                ' here.
                                Case 8
                                Case 11
                                Case 7
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '無変換
                                    End Select
                                    ' Detail positions 7, 9, 10, 16, 18 and 12 each get a buffer
                                    ' with upper bound 0 and only the mode-dependent flag. No
                                    ' source indices or operators are assigned to them in this
                                    ' method.
                                    Dim MeisaiCount As Integer = 1
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MeisaiCount - 1)
                                Case 9
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '無変換
                                    End Select
                                    Dim MeisaiCount As Integer = 1
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MeisaiCount - 1)
                                Case 10
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '無変換
                                    End Select
                                    Dim MeisaiCount As Integer = 1
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MeisaiCount - 1)
                                Case 16
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '無変換
                                    End Select
                                    Dim MeisaiCount As Integer = 1
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MeisaiCount - 1)
                                Case 18
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '無変換
                                    End Select
                                    Dim MeisaiCount As Integer = 1
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MeisaiCount - 1)
                                Case 12
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                            '無変換
                                    End Select
                                    Dim MeisaiCount As Integer = 1
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), MeisaiCount - 1)
                                Case Else

                            End Select
                        ' Footer columns, like header and detail positions not named above, keep
                        ' whatever settings the item already had.
                        Case 2
                            'フッターで自動計算設定をしているものはない！
                        Case Else

                    End Select

                    ' Only items that have an index array get their value array resized to match
                    ' it. ReDim Preserve keeps existing values, and it creates the array if there
                    ' was none.
                    If .Int_AutoCalcItemIndex IsNot Nothing Then
                        ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                    End If
                    '初期化完了
                End With
            Next

            '自動計算情報のインデックスから計算元のインデックスを求める
            Call Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 掛売上伝票の設定情報を初期化する
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票データ制御情報</param>
    Public Sub Init_ReadDataInfo_Kashi(ByRef ClsRef_DKind As NSD_DenpyouKindCtrlInfo)
        ' Only the Cls_Read_FileInfo member is passed on, to an Init_ReadDataInfo_Kashi that takes
        ' that object, so the setup works on the read-side file info rather than the whole control
        ' object.
        Init_ReadDataInfo_Kashi(ClsRef_DKind.Cls_Read_FileInfo)
    End Sub
#End Region

End Module
