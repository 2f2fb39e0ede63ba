' Builds the automatic-calculation settings for each item of the Hyakaten02 CSV layout. The layout
' is a run of header items, then a block of detail items repeated once per detail row, then
' trailing items. Init_SetAutoCalcInfo_Hyakaten02 sizes the header and detail regions from the
' system table definitions and walks the item list once. For each index it classifies the item and
' fills in its flags, source indexes and formulas. It then calls Init_SetAutoCalcSourceIndex on
' the finished list, so that call has to stay after the loop. Header totals add one detail column
' over every row, while some detail columns combine two columns of the same row by multiplication,
' and Init_ReadDataInfo_Hyakaten02 passes a kind control object's read-file info on to its other
' overload.
Partial Module Mdl_SystemMain
    ''' <summary>
    ''' °”„¼_‚bvr‰ñŽû“`“`î•ñ‚ÌCSVî•ñ‚ð‰Šú‰»‚·‚é
    ''' </summary>
    Public Sub Init_SetAutoCalcInfo_Hyakaten02(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo, ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)

        Try
            ' Slip kind, used here only to look up how many detail rows this layout allows.
            Dim Denpyou_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
            ' CSV layout number passed to every field-count lookup below, so the region sizes all
            ' come from the same layout.
            Dim r_CSV_No As Integer = 2

            ' Header fields are counted from Tbl_UriageDenpyou and the per-row detail fields from
            ' Tbl_UriageMeisai.
            Dim TBk_Denpyou As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim TBk_Meisai1 As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim TBk_Meisai2 As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            ' Each count uses the text-box count style, so it is the number of fields that table
            ' contributes for layout 2.
            Dim _Denpou_Count As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TBk_Denpyou, r_CSV_No, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount _
                                                                                                         , NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim _Meisai1_Count As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TBk_Meisai1, r_CSV_No, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount _
                                                                                                         , NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim _Meisai2_Count As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TBk_Meisai2, r_CSV_No, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount _
                                                                                                         , NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' Number of detail rows; the detail block holds _Meisai1_Count fields for each row,
            ' and this count also sizes the header sum buffers below.
            Dim _Meisai_Max_Gyou_Count As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(Denpyou_Kind, 0)

            Dim MaxIndex As Integer = _Denpou_Count + (_Meisai1_Count * _Meisai_Max_Gyou_Count) + _Meisai2_Count
            ' First item index of the detail block, one past the header region.
            Dim f_meisai_Start_no As Integer = _Denpou_Count + 1
            ' Last item index of the detail block. Example: with 40 header fields, 20 fields per
            ' row and 6 rows, the block runs from 41 to 40 + 120 = 160.
            Dim f_meisai_End_no As Integer = _Denpou_Count + (_Meisai1_Count * _Meisai_Max_Gyou_Count)

            ' Smallest and largest column numbers seen so far; the starting values are beyond any
            ' real column, so the first detail item replaces both.
            Dim tmp_Meisai1_Start_no As Integer = 999999
            Dim tmp_Meisai_End_no As Integer = -1

            ' Start and end indexes begin out of range and stay at 999999 and -1 when the list
            ' holds no detail item.
            ClsRef_CSV_FileInfo.IntCls_MaxMeisaiGyouCount = _Meisai_Max_Gyou_Count
            ClsRef_CSV_FileInfo.IntCls_Meisai_1StartIndex = 999999
            ClsRef_CSV_FileInfo.IntCls_Meisai_1EndIndex = -1

            ' Each item is classified by its position, created if missing, and then given the
            ' settings for its header number or detail column.
            For t_Idx As Integer = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1
                'Žè“®‚Åì¬‚³‚ê‚éî•ñ‚É‚Â‚¢‚ÄA‚±‚±‚Å’è‹`‚·‚é
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(t_Idx) Is Nothing Then
                    ' Empty slots get a fresh item so the With block below never works on Nothing.
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(t_Idx) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                Dim TableType As Integer = 0
                Dim Item_Meisai_No As Integer = 0
                Dim Meisai_Row_No As Integer = 0

                ' Indexes 0 through _Denpou_Count are header items and keep their own index as the
                ' item number; this range includes _Denpou_Count itself.
                If _Denpou_Count >= t_Idx Then
                    '“`“`
                    TableType = 0
                    Item_Meisai_No = t_Idx
                ElseIf f_meisai_End_no >= t_Idx Then
                    '–¾×
                    TableType = 1

                    ' Zero-based offset of this item inside the detail block.
                    Item_Meisai_No = t_Idx - f_meisai_Start_no
                    ' The zero branch gives the same row the division would, row 0.
                    If Item_Meisai_No = 0 Then
                        Meisai_Row_No = 0
                    Else
                        ' Row number is the offset divided by the fields per row, truncated;
                        ' offset 24 with 20 fields per row gives row 1.
                        Meisai_Row_No = Fix(Item_Meisai_No / _Meisai1_Count)
                    End If
                    ' Turns the offset into a 1-based column within its row: offset 24 gives
                    ' column 5 and offset 0 gives column 1.
                    Item_Meisai_No = (Item_Meisai_No Mod _Meisai1_Count) + 1

                    ' The first detail item has offset 0 and so column 1, which makes the start
                    ' index f_meisai_Start_no.
                    If Item_Meisai_No < tmp_Meisai1_Start_no Then
                        '1s–Ú
                        tmp_Meisai1_Start_no = Item_Meisai_No

                        ClsRef_CSV_FileInfo.IntCls_Meisai_1StartIndex = t_Idx
                    End If
                    ' Only a strictly larger column updates this, so the end index is the last
                    ' column of the first row: 60 in the 40/20/6 example, not 160.
                    If Item_Meisai_No > tmp_Meisai_End_no Then
                        '‰Ÿ–Ú
                        tmp_Meisai_End_no = Item_Meisai_No

                        ClsRef_CSV_FileInfo.IntCls_Meisai_1EndIndex = t_Idx
                    End If
                Else
                    '–¾×‚ÌŒã‚Ô‚µ
                    TableType = 2
                    ' Items after the detail block get a 1-based number counted from
                    ' f_meisai_End_no; no case below configures them.
                    Item_Meisai_No = t_Idx - f_meisai_End_no
                End If

                ' Every setting below is written to the item at t_Idx; header cases key on the
                ' header number and detail cases on the column.
                With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(t_Idx)
                    ' Only header and detail items have cases; trailing items skip straight to the
                    ' array resize at the end.
                    Select Case TableType
                        Case 0
                            '“`“`
                            Select Case Item_Meisai_No
                                ' Header item 28 adds up detail column 5 over every row, with the
                                ' item and sub-item indexes both pointing at column 5.
                                Case 28 '“`“`î•ñ/‰æ–Ê¸³ƒ`ƒFƒbƒNŽÀŽs‚µ‚È‚¢
                                    'v²³Šz
                                    Select Case IntVal_CalcSet
                                        ' Bln_AutoCalc is set only for Set_CalcInfo_Setting;
                                        ' Set_CalcInfo_CheckAndSetting leaves it as it was. Every
                                        ' case below follows the same pattern.
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    '‚²ˆøŠz
                                    .Bln_SetConditions = False

                                    ' The upper bound passed is one less than the detail row
                                    ' count; the loop then writes one entry per element of the
                                    ' index array, one per detail row.
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(t_Idx), _Meisai_Max_Gyou_Count - 1)

                                    ' Entry m_Idx refers to detail row m_Idx.
                                    For m_Idx As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case m_Idx
                                            Case Else
                                                ' Every entry but the last gets Formula_Plus,
                                                ' chaining the rows into a sum; the last entry is
                                                ' left without a formula.
                                                If m_Idx <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                    .Int_AutoCalcItemFormulaNo(m_Idx) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                                End If

                                                ' Column c of row m sits at f_meisai_Start_no + m *
                                                ' _Meisai1_Count + c - 1; with start 41 and 20
                                                ' fields per row, column 5 is 45 in row 0 and 65 in
                                                ' row 1.
                                                Dim BaseRow_Idx As Integer = 5
                                                BaseRow_Idx += f_meisai_Start_no + (m_Idx * _Meisai1_Count) - 1

                                                .Int_AutoCalcItemIndex(m_Idx) = BaseRow_Idx
                                                .Int_AutoCalcSubItemIndex(m_Idx) = BaseRow_Idx   '©“®ŒvŽZŒ³€–Ú
                                        End Select
                                    Next
                                ' Header item 29 adds up column 7 of every row as its item
                                ' indexes, points the sub-item indexes at column 5, and sets
                                ' Bln_CheckTotalTeisei.
                                Case 29 '“`“`î•ñ/‰æ–Ê‹¤’ÊƒXƒDƒXƒCƒbƒ`
                                    'v²³Šz
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    'î•ñ²³‚ð‘ÎÛ‚É‚·‚é
                                    .Bln_CheckTotalTeisei = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(t_Idx), _Meisai_Max_Gyou_Count - 1)

                                    For m_Idx As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case m_Idx
                                            Case Else
                                                If m_Idx <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                    .Int_AutoCalcItemFormulaNo(m_Idx) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                                End If

                                                Dim BaseRow_Idx As Integer
                                                ' Item index uses column 7 of row m_Idx.
                                                BaseRow_Idx = 7
                                                BaseRow_Idx += f_meisai_Start_no + (m_Idx * _Meisai1_Count) - 1

                                                .Int_AutoCalcItemIndex(m_Idx) = BaseRow_Idx

                                                ' The sub-item index is recomputed for column 5 of
                                                ' the same row, so item and sub-item differ for this
                                                ' header field.
                                                BaseRow_Idx = 5
                                                BaseRow_Idx += f_meisai_Start_no + (m_Idx * _Meisai1_Count) - 1

                                                .Int_AutoCalcSubItemIndex(m_Idx) = BaseRow_Idx  '©“®ŒvŽZŒ³€–Ú
                                        End Select
                                    Next
                                ' Header item 30 adds up column 11 of every row for both index
                                ' arrays and sets Bln_TaxCalc.
                                Case 30 '“`“`î•ñ/ÁÈÅ‘ÎÛŠz
                                    'v²³Šz
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_TaxCalc = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(t_Idx), _Meisai_Max_Gyou_Count - 1)

                                    For m_Idx As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case m_Idx
                                            Case Else
                                                If m_Idx <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                    .Int_AutoCalcItemFormulaNo(m_Idx) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                                End If

                                                Dim BaseRow_Idx As Integer
                                                BaseRow_Idx = 11
                                                BaseRow_Idx += f_meisai_Start_no + (m_Idx * _Meisai1_Count) - 1

                                                .Int_AutoCalcItemIndex(m_Idx) = BaseRow_Idx
                                                .Int_AutoCalcSubItemIndex(m_Idx) = BaseRow_Idx
                                        End Select
                                    Next
                                ' Items 31 and 34 match a case but receive no settings, the same
                                ' as any header number not listed.
                                Case 31 '“`“`î•ñ/——ªð”»’è
                                ' Header item 32 adds up column 10 with sub-items at column 11,
                                ' and sets both Bln_CheckTotalTeisei and Bln_TaxCalc.
                                Case 32 '“`“`î•ñ/‰æ–Ê•W€ƒXƒDƒXƒCƒbƒ`
                                    'v²³Šz
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    'î•ñ²³‚ð‘ÎÛ‚É‚·‚é
                                    .Bln_CheckTotalTeisei = True
                                    .Bln_TaxCalc = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(t_Idx), _Meisai_Max_Gyou_Count - 1)

                                    For m_Idx As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case m_Idx
                                            Case Else
                                                If m_Idx <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                    .Int_AutoCalcItemFormulaNo(m_Idx) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                                End If

                                                Dim BaseRow_Idx As Integer
                                                BaseRow_Idx = 10
                                                BaseRow_Idx += f_meisai_Start_no + (m_Idx * _Meisai1_Count) - 1

                                                .Int_AutoCalcItemIndex(m_Idx) = BaseRow_Idx

                                                ' Sub-item points at column 11 of the same row.
                                                BaseRow_Idx = 11
                                                BaseRow_Idx += f_meisai_Start_no + (m_Idx * _Meisai1_Count) - 1

                                                .Int_AutoCalcSubItemIndex(m_Idx) = BaseRow_Idx
                                        End Select
                                    Next
                                ' Header item 33 adds up column 14 of every row for both index
                                ' arrays and sets Bln_TaxCalc.
                                Case 33 '“`“`î•ñ/‰æ–Ê•W€ƒ`ƒFƒbƒN•W€ƒXƒxƒŠƒXƒCƒbƒ`
                                    'v²³Šz
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_TaxCalc = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(t_Idx), _Meisai_Max_Gyou_Count - 1)

                                    For m_Idx As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case m_Idx
                                            Case Else
                                                If m_Idx <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                    .Int_AutoCalcItemFormulaNo(m_Idx) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                                End If

                                                Dim BaseRow_Idx As Integer
                                                BaseRow_Idx = 14
                                                BaseRow_Idx += f_meisai_Start_no + (m_Idx * _Meisai1_Count) - 1

                                                .Int_AutoCalcItemIndex(m_Idx) = BaseRow_Idx
                                                .Int_AutoCalcSubItemIndex(m_Idx) = BaseRow_Idx
                                        End Select
                                    Next
                                Case 34 '“`“`î•ñ/‰ßŽåÜ²Ç¬Ö°ÌßÝ¸
                                ' Header item 35 adds up column 13 with sub-items at column 14,
                                ' and sets Bln_CheckTotalTeisei and Bln_TaxCalc.
                                Case 35 '“`“`î•ñ/•W€ƒXƒDƒXƒâ
                                    'v²³Šz
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select

                                    .Bln_SetConditions = False
                                    'î•ñ²³‚ð‘ÎÛ‚É‚·‚é
                                    .Bln_CheckTotalTeisei = True
                                    .Bln_TaxCalc = True

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(t_Idx), _Meisai_Max_Gyou_Count - 1)

                                    For m_Idx As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case m_Idx
                                            Case Else
                                                If m_Idx <> .Int_AutoCalcItemIndex.Length - 1 Then
                                                    .Int_AutoCalcItemFormulaNo(m_Idx) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                                End If

                                                Dim BaseRow_Idx As Integer
                                                BaseRow_Idx = 13
                                                BaseRow_Idx += f_meisai_Start_no + (m_Idx * _Meisai1_Count) - 1

                                                .Int_AutoCalcItemIndex(m_Idx) = BaseRow_Idx

                                                BaseRow_Idx = 14
                                                BaseRow_Idx += f_meisai_Start_no + (m_Idx * _Meisai1_Count) - 1

                                                .Int_AutoCalcSubItemIndex(m_Idx) = BaseRow_Idx
                                        End Select
                                    Next
                            End Select
                        ' Detail items are matched by column number, so each case applies to that
                        ' column in every row; Meisai_Row_No keeps the source indexes inside the
                        ' same row.
                        Case 1
                            'ŠOÁÈ‚È·/’ŽÔrŽü/—pŽ–‚³‚¯/—¿—¯

                            '‚Ð‚A/’ŽÔrŽü‘ÎÛŠz/’ŽÔrŽü‹àŠz/—p¨êŠO/——‚¤ÁÈÅŠz
                            Select Case Item_Meisai_No
                                ' Column 11 is built from columns 5 and 9 of its own row, with
                                ' Bln_CheckHasuu set.
                                Case 11
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False

                                    'ÄŒvŽZ‚³‚¹‚½‚¢‚ÆŠú‘Ò‚³‚ê‚é‹ÆŽÒ
                                    .Bln_CheckHasuu = True

                                    Dim MAX_NO As Integer
                                    ' Two source entries, so the buffer is created with upper
                                    ' bound 1.
                                    MAX_NO = 2

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(t_Idx), MAX_NO - 1)

                                    Dim BaseRow_Idx As Integer
                                    BaseRow_Idx = 5
                                    BaseRow_Idx += f_meisai_Start_no + (Meisai_Row_No * _Meisai1_Count) - 1
                                    .Int_AutoCalcItemIndex(0) = BaseRow_Idx
                                    ' Formula_Multiplication is stored on entry 0 and entry 1 gets
                                    ' none, matching the header loops where the last entry has no
                                    ' formula.
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    ' Example: in row 1 with start 41 and 20 fields per row,
                                    ' column 5 is 5 + 41 + 20 - 1 = 65 and column 9 is 69.
                                    BaseRow_Idx = 9
                                    BaseRow_Idx += f_meisai_Start_no + (Meisai_Row_No * _Meisai1_Count) - 1
                                    .Int_AutoCalcItemIndex(1) = BaseRow_Idx
                                ' Column 10 is built from columns 7 and 9 of its row and sets both
                                ' Bln_CheckHasuu and Bln_CheckTeiseiKbn.
                                Case 10
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select

                                    .Bln_SetConditions = False
                                    .Bln_CheckHasuu = True
                                    .Bln_CheckTeiseiKbn = True

                                    Dim MAX_NO As Integer
                                    MAX_NO = 2

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(t_Idx), MAX_NO - 1)

                                    Dim BaseRow_Idx As Integer
                                    BaseRow_Idx = 7
                                    BaseRow_Idx += f_meisai_Start_no + (Meisai_Row_No * _Meisai1_Count) - 1
                                    .Int_AutoCalcItemIndex(0) = BaseRow_Idx
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    BaseRow_Idx = 9
                                    BaseRow_Idx += f_meisai_Start_no + (Meisai_Row_No * _Meisai1_Count) - 1
                                    .Int_AutoCalcItemIndex(1) = BaseRow_Idx
                                ' Column 14 is built from columns 5 and 12 of its row, with no
                                ' extra check flags.
                                Case 14
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select

                                    .Bln_SetConditions = False
                                    Dim MAX_NO As Integer
                                    MAX_NO = 2

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(t_Idx), MAX_NO - 1)

                                    Dim BaseRow_Idx As Integer
                                    BaseRow_Idx = 5
                                    BaseRow_Idx += f_meisai_Start_no + (Meisai_Row_No * _Meisai1_Count) - 1
                                    .Int_AutoCalcItemIndex(0) = BaseRow_Idx
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    ' Second operand is column 12 of the same row.
                                    BaseRow_Idx = 12
                                    BaseRow_Idx += f_meisai_Start_no + (Meisai_Row_No * _Meisai1_Count) - 1
                                    .Int_AutoCalcItemIndex(1) = BaseRow_Idx
                                ' Column 13 is built from columns 7 and 12 of its row and sets
                                ' Bln_CheckTeiseiKbn.
                                Case 13
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select

                                    .Bln_SetConditions = False
                                    .Bln_CheckTeiseiKbn = True
                                    Dim MAX_NO As Integer
                                    MAX_NO = 2

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(t_Idx), MAX_NO - 1)

                                    Dim BaseRow_Idx As Integer
                                    BaseRow_Idx = 7
                                    BaseRow_Idx += f_meisai_Start_no + (Meisai_Row_No * _Meisai1_Count) - 1
                                    .Int_AutoCalcItemIndex(0) = BaseRow_Idx
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    BaseRow_Idx = 12
                                    BaseRow_Idx += f_meisai_Start_no + (Meisai_Row_No * _Meisai1_Count) - 1
                                    .Int_AutoCalcItemIndex(1) = BaseRow_Idx
                                ' Any other detail column gets no calculation settings.
                                Case Else

                            End Select
                    End Select

                    ' An item with an index array gets a value array of the same length; ReDim
                    ' Preserve keeps values already held. Items without an index array are left
                    ' unchanged.
                    If .Int_AutoCalcItemIndex Is Nothing = False Then
                        ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                    End If
                End With
            Next

            ' Runs once after every item is configured and takes the whole change-info object, so
            ' it sees the final indexes of all items.
            Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)

        Catch ex As Exception
        Finally

        End Try

    End Sub


    ''' <summary>
    ''' °”„¼_‚bvr‰ñŽû“`“`î•ñ‚ÌCSV“Ç‚Ýž‚ÝËÞ°‚Ì‰Šú‰»
    ''' </summary>
    Public Sub Init_ReadDataInfo_Hyakaten02(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

        ' Passes the kind control object's Cls_Read_FileInfo to the Init_ReadDataInfo_Hyakaten02
        ' overload that accepts that type; this wrapper adds no logic of its own.
        Call Init_ReadDataInfo_Hyakaten02(ClsRef_DKind.Cls_Read_FileInfo)

    End Sub

End Module
