' Sets up the D_Gyousai sales slip kind. Init_Gyousai fills the shared slip-kind control object
' with printer layouts, printer settings and run info for each paper name, then prepares the
' initial-value and read-data CSV descriptions. All three setup methods use data slot 5 and the
' D_Gyousai header kind, and they size the CSV the same way: header fields, plus detail-row fields
' times the maximum row count, plus footer fields. This keeps their derived indices consistent.
' Init_SetAutoCalcInfo_Gyousai maps each flat CSV index to a header, detail-row or footer position
' and wires the automatic sums and products. Any exception in these methods is caught, and that
' method then stops quietly.
Option Strict Off
Option Explicit On
Imports NSD
Imports Menu.NSDClass
Imports NSD.NSD_DenpyoDataInfo
Imports NSD.NSDSystemTable
Imports NSD.NSDSystemTableWrite
Imports NSD.NSD_PrinterInfo
Imports NSD.NSDPrinterInfo
Imports NSD.NSDPrinterPrintInfo
Imports NSD.NSD_Denpyou_CSV_Info
Imports NSD.NSDUriageDenpyou
Partial Module Mdl_SystemMain
#Region "電票設定の取得"
    ''' <summary>
    ''' Fills ClsRef_DKind in a fixed order: kind settings, then Init_DenpyouKind, then print info
    ''' and run info, then the two read-file descriptions, and last the read-data initialisation.
    ''' Module-level objects are created only when still Nothing, so a second call reuses them.
    ''' Print info is built only when ClsRef_DKind.Cls_PrintInfo is Nothing. StrVal_ImageFileName
    ''' must have at least 13 entries, because index 12 is read for the first paper.
    ''' </summary>
    Public Sub Init_Gyousai(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo,
                            ByVal StrVal_ImageFileName() As String)

        Dim ClsLoc_DenpyoInfo As NSD_DenpyoDataInfo = Nothing

        Try
            ClsLoc_DenpyoInfo = New NSD_DenpyoDataInfo()

            ' Slot 5 selects this slip kind's entry in ClsPub_Denpyou_PRunInfo and in the
            ' system-table field counts; the other methods in this module use the same number.
            Dim I_DataNo As Integer = 5
            Dim Type As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai

            ' The shared NSDUriage_Gyousai is created on first use, and its folder is copied into
            ' the control info before Init_DenpyouKind runs.
            If ClsPub_UriageDenpyou_Gyousai Is Nothing = True Then
                ClsPub_UriageDenpyou_Gyousai = New NSDUriageDenpyou.NSDUriage_Gyousai
            End If
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Gyousai.DenpyoReadStructureInformationFolder
            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai '売上業務
            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

            ' Init_DenpyouKind is called only after Str_DenpyoReadStructureInformationFolder,
            ' Int_Kind and Int_SaikenStyle are set, so it sees this kind's values.
            Init_DenpyouKind(ClsRef_DKind)
            If ClsPub_UriageDenpyou_Header_Gyousai_Data Is Nothing = True Then
                ClsPub_UriageDenpyou_Header_Gyousai_Data = New NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info
            End If

            Dim Str_PrinterInformationParent As String
            Dim tbl1 As NSDSystemTable.TableNo
            Dim tbl2 As NSDSystemTable.TableNo
            Dim tbl3 As NSDSystemTable.TableNo
            Dim IntLoc_HeaderCount As Integer
            Dim intLoc_Meisai_Gyoucount As Integer
            Dim intLoc_Footer3Count As Integer
            Dim intLoc_MaxMeisaiCount As Integer
            Dim intloc_Meisai_FieldCount As Integer
            Dim intLoc_CSVFieldCount As Integer

            ' The shared detail-data array gets eight preallocated entries, and only when it does
            ' not exist yet; an existing array keeps its contents.
            If ClsPub_UriageDenpyou_Meisai_Gyousai_Data Is Nothing = True Then
                ReDim ClsPub_UriageDenpyou_Meisai_Gyousai_Data(8 - 1)
                For I_FieldCount As Integer = 0 To ClsPub_UriageDenpyou_Meisai_Gyousai_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_Gyousai_Data(I_FieldCount) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info
                Next
            End If
            ' Holds the printer-information folder later used to read the slip data. Both branches
            ' below leave it at the folder of the last paper entry, and it stays Nothing if there
            ' are no papers.
            Str_PrinterInformationParent = Nothing
            If ClsRef_DKind.Cls_PrintInfo Is Nothing = True Then
                ' Init_DenpyouPRunInfo runs before the slot's Cls_RunInfo is redimensioned below
                ' to one entry per paper name.
                Init_DenpyouPRunInfo(I_DataNo)

                Dim ClsLoc_DenpyouNameArray As ArrayList

                ClsLoc_DenpyouNameArray = ClsLoc_DenpyoInfo.GetDenpyouExclusiveName(Type, False)
                ' One print-info entry is made per exclusive paper name of this kind; a name list
                ' of N items gives indices 0 to N-1.
                ReDim ClsRef_DKind.Cls_PrintInfo(ClsLoc_DenpyouNameArray.Count - 1)

                ReDim ClsPub_Denpyou_PRunInfo(I_DataNo).Cls_RunInfo(ClsLoc_DenpyouNameArray.Count - 1)
                Dim ClsLoc_UriageGyousai As NSDUriageDenpyou.NSDUriage_Gyousai

                For I_PaperCount As Integer = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1
                    ClsRef_DKind.Cls_PrintInfo(I_PaperCount) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
                    With ClsRef_DKind.Cls_PrintInfo(I_PaperCount)
                        If .Cls_PPI_InitData Is Nothing = True Then
                            .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                        End If
                        ' ReDim Preserve gives 11 layout slots and 11 setting slots while keeping
                        ' any entries already there.
                        ReDim Preserve .Cls_PPI_List(11 - 1)
                        ReDim Preserve .Cls_Printer_SettingInfoList(11 - 1)

                        ' A fresh NSDUriage_Gyousai is made for each paper, with the paper index
                        ' as its style number, so PrinterInformationFolder refers to that paper.
                        ClsLoc_UriageGyousai = New NSDUriageDenpyou.NSDUriage_Gyousai
                        ClsLoc_UriageGyousai.Init_DenpyouStyleNo(I_PaperCount)

                        .Str_PaperName = ClsLoc_DenpyouNameArray(I_PaperCount)
                        .Str_PrinterInformationFolder = ClsLoc_UriageGyousai.PrinterInformationFolder
                        Str_PrinterInformationParent = .Str_PrinterInformationFolder

                        Dim ClsLoc_PInfo As NSDPrinterInfo = New NSDPrinterInfo
                        Using ClsLoc_Std As NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo = New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo()
                            ' The initial-data layout is filled with defaults first, and each of
                            ' the 11 list slots gets defaults too, before the stored layout and
                            ' settings for that slot are read over them.
                            ClsLoc_UriageGyousai.Init_Item(.Cls_PPI_InitData, I_PaperCount)
                            For I_ListCount As Integer = 0 To .Cls_PPI_List.Length - 1
                                ClsLoc_UriageGyousai.Init_Item(.Cls_PPI_List(I_ListCount), I_PaperCount)

                                ' BlnPub_ResetStarting is passed through to both readers, so they
                                ' share one reset decision for every slot.
                                ClsLoc_PInfo.ReadInfo_PrinterLayOut(ClsLoc_UriageGyousai.PrinterInformationFolder, I_ListCount, .Cls_PPI_List, .Cls_PPI_InitData, BlnPub_ResetStarting)
                                .Cls_Printer_SettingInfoList(I_ListCount) = New NSDPrinterInfo.SettingInfo
                                ClsLoc_PInfo.ReadInfo_PrinterSetting(ClsLoc_UriageGyousai.PrinterInformationFolder, I_ListCount, .Cls_Printer_SettingInfoList, BlnPub_ResetStarting)


                                ' After reading, each slot's name is replaced with the standard
                                ' pattern name for its index, so layout and setting entry k always
                                ' carry the same name.
                                .Cls_PPI_List(I_ListCount).Str_Name = ClsLoc_Std.GetStdPattenName(I_ListCount)
                                .Cls_Printer_SettingInfoList(I_ListCount).Str_Name = ClsLoc_Std.GetStdPattenName(I_ListCount)
                            Next
                        End Using
                        ClsLoc_PInfo = Nothing
                    End With


                    ClsPub_Denpyou_PRunInfo(I_DataNo).Cls_RunInfo(I_PaperCount) = New NSDPrinterInfo.RunInfoEntry
                    With ClsPub_Denpyou_PRunInfo(I_DataNo).Cls_RunInfo(I_PaperCount)
                        .Str_DenpyouPaperName = ClsLoc_DenpyouNameArray(I_PaperCount)

                        ' Each run entry holds a single picture file name.
                        ReDim .Str_DenpyouPictureFileName(1 - 1) '業務連絡は１画像

                        ' Only paper 0 gets a paper size (12 × 5 inches for both the paper and the
                        ' picture), no rotation, a back-reference to ClsRef_DKind and the image
                        ' file at index 12. Other papers keep their picture slot unset.
                        If I_PaperCount = 0 Then
                            .Sng_PaperSize_Inch_Width = 12
                            .Sng_PaperSize_Inch_Height = 5
                            .Sng_Picture_PaperSize_Inch_Width = 12
                            .Sng_Picture_PaperSize_Inch_Height = 5

                            .Sng_ImageRotate = 0
                            .Obj_Info = ClsRef_DKind
                            .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(12)
                        End If

                    End With
                Next
            ElseIf ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                ' When print info already exists, the folder comes from its last entry, matching
                ' the value the build loop would have left.
                Str_PrinterInformationParent = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
            End If
            ' Done in both branches, so the control info always shares the run-info entry of slot
            ' 5.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(I_DataNo)

            tbl1 = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            tbl2 = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' The third table supplies the footer field count for this kind.
            tbl3 = NSDSystemTable.TableNo.Tbl_Unknown

            IntLoc_HeaderCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(tbl1, I_DataNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            intLoc_Meisai_Gyoucount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(tbl2, I_DataNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            intLoc_Footer3Count = ClsPub_SystemTableWrite.GetTableFieldMaxCount(tbl3, I_DataNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            intLoc_MaxMeisaiCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(Type, 0)
            ' Total CSV field count. For example, 30 header fields, 12 fields per detail row, 8
            ' rows and 4 footer fields give 30 + 96 + 4 = 130.
            intloc_Meisai_FieldCount = IntLoc_HeaderCount + (intLoc_Meisai_Gyoucount * intLoc_MaxMeisaiCount) + intLoc_Footer3Count

            Dim IntLoc_MeisaiEnd As Integer
            intLoc_CSVFieldCount = IntLoc_HeaderCount + 1
            IntLoc_MeisaiEnd = IntLoc_HeaderCount + (intLoc_Meisai_Gyoucount * intLoc_MaxMeisaiCount)


            ' Pass 0 prepares the initial-value file description and pass 1 the actual read-data
            ' file. Each description object is created only if missing, so existing ones are
            ' reused.
            For I_FileCount As Integer = 0 To 1
                Dim ClsLoc_Read As NSD_Denpyo_ReadData_Info = Nothing
                Select Case I_FileCount
                    Case 0 '初期値ファイル
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing = True Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLoc_Read = ClsRef_DKind.Cls_Read_InitFileInfo
                    Case 1
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing = True Then
                            ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLoc_Read = ClsRef_DKind.Cls_Read_FileInfo
                End Select

                If ClsPub_SystemTableWrite Is Nothing = False Then
                    ' Init_CSVInfo sizes the CSV description to the total field count. No paper
                    ' name is given here, unlike Init_Gyousai_ReadData_Info.
                    Init_CSVInfo(ClsLoc_Read, I_DataNo, intloc_Meisai_FieldCount, Nothing)
                End If


                If I_FileCount = 1 Then
                    ' Only the read-data file is loaded from disk, using the parent printer folder
                    ' found above, and the result is stored back on the control info.
                    ClsLoc_DenpyoInfo.ReadInfo_DenpyouReadData(Str_PrinterInformationParent, ClsLoc_Read, BlnPub_ResetStarting, False)
                    ClsRef_DKind.Cls_Read_FileInfo = ClsLoc_Read
                End If

                ' Auto-calculation wiring is applied to both files, but only when a CSV
                ' description exists. It runs before Init_ReadDataInfo_Gyousai.
                If ClsLoc_Read.Cls_Csv_Info Is Nothing = False Then
                    Init_SetAutoCalcInfo_Gyousai(ClsLoc_Read.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If

                Select Case I_FileCount
                    Case 0 '初期値ファイル
                        ' The initial-value file is initialised directly here; the read-data file
                        ' is handled after the loop through the control-info overload.
                        Init_ReadDataInfo_Gyousai(ClsRef_DKind.Cls_Read_InitFileInfo)
                    Case 1
                End Select
            Next
            Init_ReadDataInfo_Gyousai(ClsRef_DKind)
        Catch ex As Exception
        Finally
            ' The local helper is released whether setup finished or stopped on an exception.
            ClsLoc_DenpyoInfo = Nothing
        End Try
    End Sub
#End Region
#Region "売上業務（業務連絡）"

    ''' <summary>
    ''' Builds a CSV description for a single style. The paper name at index IntVal_DenpyouStyle is
    ''' passed to Init_CSVInfo, using the same total field count as Init_Gyousai, and
    ''' auto-calculation is then wired with Set_CalcInfo_Setting.
    ''' </summary>
    Public Sub Init_Gyousai_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info,
                                        ByVal IntVal_DenpyouStyle As Integer)
        Try
            Dim ClsLoc_Info As NSD_DenpyoDataInfo
            ClsLoc_Info = New NSD_DenpyoDataInfo()

            Dim I_DataNo As Integer = 5
            Dim Type As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai

            Dim Tbl1 As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim Tbl2 As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim Tbl3 As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            Dim IntLoc_HeaderCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl1, I_DataNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim intLoc_Meisai_Gyoucount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl2, I_DataNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim intLoc_Footer3Count As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl3, I_DataNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim intLoc_MaxMeisaiCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(Type, 0)
            Dim intloc_Meisai_FieldCount As Integer = IntLoc_HeaderCount + (intLoc_Meisai_Gyoucount * intLoc_MaxMeisaiCount) + intLoc_Footer3Count

            Dim ClsLoc_DenpyouNameArray As ArrayList

            ClsLoc_DenpyouNameArray = ClsLoc_Info.GetDenpyouExclusiveName(Type, False)
            Dim StrLoc_FileName As String = Nothing
            ' When the style number is not below the name count, for example style 3 with two
            ' names, no name is set and Init_CSVInfo receives Nothing. A negative style makes the
            ' ArrayList index throw, and the Catch below absorbs it.
            If ClsLoc_DenpyouNameArray.Count > IntVal_DenpyouStyle Then
                ' Concatenating onto Nothing yields just the paper name.
                StrLoc_FileName = StrLoc_FileName & ClsLoc_DenpyouNameArray(IntVal_DenpyouStyle)
            End If
            Init_CSVInfo(ClsRef_Read_FileInfo, I_DataNo, intloc_Meisai_FieldCount, StrLoc_FileName)
            Init_SetAutoCalcInfo_Gyousai(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)

        Catch ex As Exception
        Finally
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Walks every CSV item once, classifying it as header, detail or footer from its flat index.
    ''' It marks the fixed header totals and detail-row products as automatically calculated and
    ''' fills their source indices and operators. Set_CalcInfo_Setting also switches Bln_AutoCalc
    ''' on; Set_CalcInfo_CheckAndSetting leaves that flag alone but still builds the same index
    ''' buffers.
    ''' </summary>
    Public Sub Init_SetAutoCalcInfo_Gyousai(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo,
                                            ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)
        Try
            Dim Type As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
            Dim I_DataNo As Integer = 5

            Dim Tbl1 As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim Tbl2 As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim Tbl3 As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            Dim IntLoc_HeaderCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl1, I_DataNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim intLoc_Meisai_Gyoucount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl2, I_DataNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim intLoc_Footer3Count As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl3, I_DataNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim intLoc_MaxMeisaiCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(Type, 0)
            Dim intloc_Meisai_FieldCount As Integer = IntLoc_HeaderCount + (intLoc_Meisai_Gyoucount * intLoc_MaxMeisaiCount) + intLoc_Footer3Count
            ' First detail-field index: the header occupies 0 to HeaderCount inclusive, so detail
            ' fields start at HeaderCount + 1.
            Dim intLoc_CSVFieldCount As Integer = IntLoc_HeaderCount + 1
            ' Last detail-field index, inclusive. With 30 header fields, 12 fields per row and 8
            ' rows it is 126, and footer fields follow from 127.
            Dim IntLoc_MeisaiEnd As Integer = IntLoc_HeaderCount + (intLoc_Meisai_Gyoucount * intLoc_MaxMeisaiCount)

            ' Sentinels that any real column number replaces. If no detail field exists, the
            ' stored start and end stay 999999 and -1.
            Dim intLoc_1Gyou_StartIndex As Integer = 999999
            Dim intLoc_1Gyou_EndIndex As Integer = -1

            ClsRef_CSV_FileInfo.IntCls_MaxMeisaiGyouCount = intLoc_MaxMeisaiCount
            ClsRef_CSV_FileInfo.IntCls_Meisai_1StartIndex = 999999
            ClsRef_CSV_FileInfo.IntCls_Meisai_1EndIndex = -1

            ' Every item slot is visited; empty ones are filled with a new item so later field
            ' access cannot hit Nothing.
            For I_Count As Integer = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I_Count) Is Nothing = True Then
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I_Count) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If
                Dim IntLoc_EntryType As Integer = 0
                Dim IntLoc_EntryIndex As Integer = 0
                Dim IntLoc_MaxGyou As Integer = 0
                ' Header items keep their flat index as their entry index, so header case 24 means
                ' CSV item 24.
                If IntLoc_HeaderCount >= I_Count Then
                    IntLoc_EntryType = 0
                    IntLoc_EntryIndex = I_Count
                ElseIf IntLoc_MeisaiEnd >= I_Count Then
                    IntLoc_EntryType = 1
                    ' Offset from the first detail field. With the example counts, item 31 gives 0
                    ' and item 55 gives 24.
                    IntLoc_EntryIndex = I_Count - intLoc_CSVFieldCount
                    If IntLoc_EntryIndex = 0 Then
                        IntLoc_MaxGyou = 0
                    Else
                        ' Row number within the detail area; Fix truncates, so offset 24 with 12
                        ' fields per row gives row 2, and 95 gives row 7. Offset 0 gives row 0
                        ' either way.
                        IntLoc_MaxGyou = CInt(Fix(IntLoc_EntryIndex / intLoc_Meisai_Gyoucount))
                    End If
                    ' Turns the offset into a 1-based column within the row: 24 Mod 12 + 1 = 1,
                    ' and 95 Mod 12 + 1 = 12.
                    IntLoc_EntryIndex = (IntLoc_EntryIndex Mod intLoc_Meisai_Gyoucount) + 1

                    With ClsRef_CSV_FileInfo
                        ' Strict comparisons keep the first item with the lowest column and the
                        ' first with the highest. The stored start and end are therefore the CSV
                        ' indices of detail row 0 (31 and 42 in the example).
                        If IntLoc_EntryIndex < intLoc_1Gyou_StartIndex Then
                            intLoc_1Gyou_StartIndex = IntLoc_EntryIndex
                            .IntCls_Meisai_1StartIndex = I_Count
                        End If
                        If IntLoc_EntryIndex > intLoc_1Gyou_EndIndex Then
                            intLoc_1Gyou_EndIndex = IntLoc_EntryIndex
                            .IntCls_Meisai_1EndIndex = I_Count
                        End If
                    End With
                Else
                    IntLoc_EntryType = 2
                    ' Footer items are numbered from 1, because item MeisaiEnd + 1 gives 1.
                    IntLoc_EntryIndex = I_Count - IntLoc_MeisaiEnd
                End If
                Dim ClsLoc_DDCITEM As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I_Count)

                Select Case IntLoc_EntryType
                    Case 0
                        Select Case IntLoc_EntryIndex
                            ' Header item 24 becomes the sum of detail column 5 across rows. Slot
                            ' k points to 5 + CSVFieldCount + RowFields × k - 1, which is column 5
                            ' of row k; with the example counts that is 35, 47, 59 and so on.
                            Case 24
                                Select Case IntVal_CalcSet
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                        ClsLoc_DDCITEM.Bln_AutoCalc = True
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                End Select
                                ClsLoc_DDCITEM.Bln_SetConditions = False

                                '任意のバッファー作成
                                CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I_Count), intLoc_MaxMeisaiCount - 1)

                                For I_Count1 As Integer = 0 To ClsLoc_DDCITEM.Int_AutoCalcItemIndex.Length - 1
                                    ' Every slot except the last gets a plus operator joining it
                                    ' to the next, so the last one carries no operator.
                                    If I_Count1 <> ClsLoc_DDCITEM.Int_AutoCalcItemIndex.Length - 1 Then
                                        ClsLoc_DDCITEM.Int_AutoCalcItemFormulaNo(I_Count1) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                    End If
                                    Dim IntLoc_AutoCalcindex As Integer = 5
                                    IntLoc_AutoCalcindex = IntLoc_AutoCalcindex + (intLoc_CSVFieldCount + (intLoc_Meisai_Gyoucount * I_Count1) - 1)
                                    ClsLoc_DDCITEM.Int_AutoCalcItemIndex(I_Count1) = IntLoc_AutoCalcindex
                                    ClsLoc_DDCITEM.Int_AutoCalcSubItemIndex(I_Count1) = IntLoc_AutoCalcindex
                                Next
                            ' Header item 25 is built like item 24, but sums detail column 6 of
                            ' every row.
                            Case 25
                                Select Case IntVal_CalcSet
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                        ClsLoc_DDCITEM.Bln_AutoCalc = True
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                End Select
                                ClsLoc_DDCITEM.Bln_SetConditions = False

                                '任意のバッファー作成
                                CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I_Count), intLoc_MaxMeisaiCount - 1)

                                For I_Count1 As Integer = 0 To ClsLoc_DDCITEM.Int_AutoCalcItemIndex.Length - 1
                                    If I_Count1 <> ClsLoc_DDCITEM.Int_AutoCalcItemIndex.Length - 1 Then
                                        ClsLoc_DDCITEM.Int_AutoCalcItemFormulaNo(I_Count1) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                    End If
                                    Dim IntLoc_AutoCalcindex As Integer = 6
                                    IntLoc_AutoCalcindex = IntLoc_AutoCalcindex + (intLoc_CSVFieldCount + (intLoc_Meisai_Gyoucount * I_Count1) - 1)
                                    ClsLoc_DDCITEM.Int_AutoCalcItemIndex(I_Count1) = IntLoc_AutoCalcindex
                                    ClsLoc_DDCITEM.Int_AutoCalcSubItemIndex(I_Count1) = IntLoc_AutoCalcindex
                                Next
                            ' Header item 26 sums detail column 7 of every row.
                            Case 26
                                Select Case IntVal_CalcSet
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                        ClsLoc_DDCITEM.Bln_AutoCalc = True
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                End Select
                                ClsLoc_DDCITEM.Bln_SetConditions = False

                                '任意のバッファー作成
                                CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I_Count), intLoc_MaxMeisaiCount - 1)

                                For I_Count1 As Integer = 0 To ClsLoc_DDCITEM.Int_AutoCalcItemIndex.Length - 1
                                    If I_Count1 <> ClsLoc_DDCITEM.Int_AutoCalcItemIndex.Length - 1 Then
                                        ClsLoc_DDCITEM.Int_AutoCalcItemFormulaNo(I_Count1) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                    End If
                                    Dim IntLoc_AutoCalcindex As Integer = 7
                                    IntLoc_AutoCalcindex = IntLoc_AutoCalcindex + (intLoc_CSVFieldCount + (intLoc_Meisai_Gyoucount * I_Count1) - 1)
                                    ClsLoc_DDCITEM.Int_AutoCalcItemIndex(I_Count1) = IntLoc_AutoCalcindex
                                    ClsLoc_DDCITEM.Int_AutoCalcSubItemIndex(I_Count1) = IntLoc_AutoCalcindex
                                Next
                            ' Header item 27 sums detail column 10 of every row.
                            Case 27
                                Select Case IntVal_CalcSet
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                        ClsLoc_DDCITEM.Bln_AutoCalc = True
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                End Select
                                ClsLoc_DDCITEM.Bln_SetConditions = False

                                '任意のバッファー作成
                                CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I_Count), intLoc_MaxMeisaiCount - 1)

                                For I_Count1 As Integer = 0 To ClsLoc_DDCITEM.Int_AutoCalcItemIndex.Length - 1
                                    If I_Count1 <> ClsLoc_DDCITEM.Int_AutoCalcItemIndex.Length - 1 Then
                                        ClsLoc_DDCITEM.Int_AutoCalcItemFormulaNo(I_Count1) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                    End If
                                    Dim IntLoc_AutoCalcindex As Integer = 10
                                    IntLoc_AutoCalcindex = IntLoc_AutoCalcindex + (intLoc_CSVFieldCount + (intLoc_Meisai_Gyoucount * I_Count1) - 1)
                                    ClsLoc_DDCITEM.Int_AutoCalcItemIndex(I_Count1) = IntLoc_AutoCalcindex
                                    ClsLoc_DDCITEM.Int_AutoCalcSubItemIndex(I_Count1) = IntLoc_AutoCalcindex
                                Next
                        End Select
                    Case 1
                        Select Case IntLoc_EntryIndex
                            ' Detail column 6 of each row becomes column 4 multiplied by column 5
                            ' of the same row; IntLoc_MaxGyou holds that row number. For row 2 in
                            ' the example, the sources are items 58 and 59.
                            Case 6
                                Select Case IntVal_CalcSet
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                        ClsLoc_DDCITEM.Bln_AutoCalc = True
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                End Select
                                ClsLoc_DDCITEM.Bln_SetConditions = False

                                ' Two source slots: the first carries the multiplication operator
                                ' and the second only an index.
                                Dim IntLoc_SrcMaxCount As Integer = 2
                                CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I_Count), IntLoc_SrcMaxCount - 1)

                                Dim IntLoc_AutoCalcindex As Integer = 4
                                IntLoc_AutoCalcindex = IntLoc_AutoCalcindex + (intLoc_CSVFieldCount + (intLoc_Meisai_Gyoucount * IntLoc_MaxGyou) - 1)
                                ClsLoc_DDCITEM.Int_AutoCalcItemIndex(0) = IntLoc_AutoCalcindex
                                ClsLoc_DDCITEM.Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                IntLoc_AutoCalcindex = 5
                                IntLoc_AutoCalcindex = IntLoc_AutoCalcindex + (intLoc_CSVFieldCount + (intLoc_Meisai_Gyoucount * IntLoc_MaxGyou) - 1)
                                ClsLoc_DDCITEM.Int_AutoCalcItemIndex(1) = IntLoc_AutoCalcindex
                            ' Detail column 10 of each row becomes column 6 multiplied by column 9
                            ' of the same row, and Bln_CheckHasuu is also switched on for this
                            ' item.
                            Case 10
                                Select Case IntVal_CalcSet
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                        ClsLoc_DDCITEM.Bln_AutoCalc = True
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                End Select
                                ClsLoc_DDCITEM.Bln_SetConditions = False
                                ClsLoc_DDCITEM.Bln_CheckHasuu = True

                                Dim IntLoc_SrcMaxCount As Integer = 2
                                CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(I_Count), IntLoc_SrcMaxCount - 1)

                                Dim IntLoc_AutoCalcindex As Integer = 6
                                IntLoc_AutoCalcindex = IntLoc_AutoCalcindex + (intLoc_CSVFieldCount + (intLoc_Meisai_Gyoucount * IntLoc_MaxGyou) - 1)
                                ClsLoc_DDCITEM.Int_AutoCalcItemIndex(0) = IntLoc_AutoCalcindex
                                ClsLoc_DDCITEM.Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                IntLoc_AutoCalcindex = 9
                                IntLoc_AutoCalcindex = IntLoc_AutoCalcindex + (intLoc_CSVFieldCount + (intLoc_Meisai_Gyoucount * IntLoc_MaxGyou) - 1)
                                ClsLoc_DDCITEM.Int_AutoCalcItemIndex(1) = IntLoc_AutoCalcindex
                        End Select
                End Select

                ' The value buffer is resized to match the number of source indices, keeping
                ' existing values. Items without auto-calc sources are skipped.
                If ClsLoc_DDCITEM.Int_AutoCalcItemIndex Is Nothing = False Then
                    ReDim Preserve ClsLoc_DDCITEM.Str_AutoCalcItemValue(ClsLoc_DDCITEM.Int_AutoCalcItemIndex.Length - 1)
                End If
                ClsLoc_DDCITEM = Nothing
            Next
            ' Called once, after every item has its final indices, so it works on the complete
            ' data-change info.
            Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Forwards the read-data file description of the control info to the Init_ReadDataInfo_Gyousai
    ''' overload that takes an NSD_Denpyo_ReadData_Info.
    ''' </summary>
    Public Sub Init_ReadDataInfo_Gyousai(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        Init_ReadDataInfo_Gyousai(ClsRef_DKind.Cls_Read_FileInfo)
    End Sub

End Module
