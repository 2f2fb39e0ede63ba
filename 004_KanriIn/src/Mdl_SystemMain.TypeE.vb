' Sets up the style-7 type E delivery slip. Init_TypeE fills the kind control record passed to it
' with its folder, a layout and setting for each paper, and the shared style-7 run information,
' then builds its initial and read CSV data in two passes. Both passes, and
' Init_TypeE_ReadData_Info, size the item list from the header count, plus the detail count per
' row times the detail row count, plus the footer count. Each hands the result to
' Init_SetAutoCalcInfo_TypeE, which maps every flat item index to header, detail row and column,
' or footer, and sets up the auto-calculated fields. Module-level shared objects are created only
' while still Nothing, so repeated calls reuse them.
Imports KanriIn.Mdl_Common
Imports KanriIn.Mdl_NSDSystemCommonInformation

Partial Module Mdl_SystemMain

#Region "てすと用"

#Region "納品書　Ｅタイプ"

    ''' <summary>
    ''' Fills ClsRef_DKind in a fixed order: kind fields, then papers and run info (only on the
    ''' first call), then the initial CSV info, then the read CSV info. Any exception is swallowed
    ''' by the empty Catch, so a failure stops the setup and leaves whatever was assigned up to that
    ''' point.
    ''' </summary>
    Public Sub Init_TypeE(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, StrVal_ImageFileName() As String)
        Dim ClsLoc_DenpyoData As NSD_DenpyoDataInfo = Nothing
        Try
            ClsLoc_DenpyoData = New NSD_DenpyoDataInfo

            ' Style 7 indexes ClsPub_Denpyou_PRunInfo and the table size queries; the same 7 is
            ' hard-coded in the other methods here and must stay in step with them.
            Dim IntLoc_DenpyouStyle As Integer = 7   'スタイル
            Dim EnmLoc_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E   '納品書種別

            If ClsPub_UriageDenpyou_TypeE Is Nothing Then
                ClsPub_UriageDenpyou_TypeE = New NSDUriageDenpyou.NSDUriage_TypeE
            End If

            ' The folder comes from the shared type E instance, which is why that instance is
            ' created just before.
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_TypeE.DenpyoReadStructureInformationFolder

            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

            ' Called after Int_Kind and Int_SaikenStyle are set, so Init_DenpyouKind sees this
            ' record's kind and style.
            Init_DenpyouKind(ClsRef_DKind)

            If ClsPub_UriageDenpyou_Header_TypeE_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_TypeE_Data = New NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info
            End If

            If ClsPub_UriageDenpyou_Meisai_TypeE_Data Is Nothing Then
                ' ReDim with upper bound 5 gives six detail entries, indexes 0 to 5, each filled
                ' with a new object below.
                ReDim ClsPub_UriageDenpyou_Meisai_TypeE_Data(5)
                For IntCountIndex As Integer = 0 To ClsPub_UriageDenpyou_Meisai_TypeE_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_TypeE_Data(IntCountIndex) = New NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info
                Next
            End If

            ' Ends up holding the printer folder of the last paper built below; the slip data read
            ' in the second pass uses it. When print info already exists, it is taken from the
            ' last existing paper.
            Dim StrLoc_FolderPath As String = Nothing
            If ClsRef_DKind.Cls_PrintInfo IsNot Nothing AndAlso ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                StrLoc_FolderPath = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
            End If

            'プリント関連情報
            If ClsRef_DKind.Cls_PrintInfo Is Nothing Then
                ' Papers and run info are built only when the record has no print info yet; on
                ' later calls the existing papers and the shared run entry are kept as they are.
                Init_DenpyouPRunInfo(IntLoc_DenpyouStyle)
                '仮指定
                Dim ClsLoc_ArrayList As ArrayList = ClsLoc_DenpyoData.GetDenpyouExclusiveName(EnmLoc_DenpyouKind, False)

                ' Each paper name gets one PrintInfo and one run entry. An empty name list gives
                ' an upper bound of -1, so both arrays are empty and the paper loop does not run.
                ReDim ClsRef_DKind.Cls_PrintInfo(ClsLoc_ArrayList.Count - 1)
                ReDim ClsPub_Denpyou_PRunInfo(IntLoc_DenpyouStyle).Cls_RunInfo(ClsLoc_ArrayList.Count - 1)

                For IntCount_PaperIndex As Integer = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1
                    ClsRef_DKind.Cls_PrintInfo(IntCount_PaperIndex) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo

                    With ClsRef_DKind.Cls_PrintInfo(IntCount_PaperIndex)
                        If .Cls_PPI_InitData Is Nothing Then
                            .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                        End If

                        ' ReDim Preserve with upper bound 10 gives 11 run slots (0 to 10) and
                        ' keeps any entries already there; the run loop below covers all 11.
                        ReDim Preserve .Cls_PPI_List(10)
                        ReDim Preserve .Cls_Printer_SettingInfoList(10)

                        Dim ClsLoc_UriageDenpyouMain As NSDUriageDenpyou.NSDUriage_TypeE = Nothing

                        ClsLoc_UriageDenpyouMain = New NSDUriageDenpyou.NSDUriage_TypeE
                        ' A new type E instance is made for each paper, and its style number is
                        ' set to the paper index before its PrinterInformationFolder and items are
                        ' read.
                        ClsLoc_UriageDenpyouMain.Init_DenpyouStyleNo(IntCount_PaperIndex)

                        .Str_PaperName = ClsLoc_ArrayList(IntCount_PaperIndex)
                        .Str_PrinterInformationFolder = ClsLoc_UriageDenpyouMain.PrinterInformationFolder

                        ' Overwritten on every paper, so after the loop the folder of the last
                        ' paper is the one the read pass uses.
                        StrLoc_FolderPath = .Str_PrinterInformationFolder

                        Dim ClsLoc_Printer As New NSDPrinterInfo
                        Using ClsLoc_PStd As New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
                            '伝票用紙種別ごとに
                            '伝票読み取り定義体ファイルごとに設定する
                            '伝票の各項目設定
                            ClsLoc_UriageDenpyouMain.Init_Item(.Cls_PPI_InitData, IntCount_PaperIndex)

                            ' For each run slot, the item layout is initialised first, then the
                            ' printer layout and the printer setting for that slot are read from
                            ' the paper's folder.
                            For IntCount_RunIndex As Integer = 0 To .Cls_PPI_List.Length - 1
                                ClsLoc_UriageDenpyouMain.Init_Item(.Cls_PPI_List(IntCount_RunIndex), IntCount_PaperIndex)

                                ClsLoc_Printer.ReadInfo_PrinterLayOut(ClsLoc_UriageDenpyouMain.PrinterInformationFolder, IntCount_RunIndex, .Cls_PPI_List, .Cls_PPI_InitData, BlnPub_ResetStarting)
                                ' A new SettingInfo is placed in the slot before
                                ' ReadInfo_PrinterSetting runs, so the read has an object at that
                                ' index to work on.
                                .Cls_Printer_SettingInfoList(IntCount_RunIndex) = New NSDPrinterInfo.SettingInfo
                                ClsLoc_Printer.ReadInfo_PrinterSetting(ClsLoc_UriageDenpyouMain.PrinterInformationFolder, IntCount_RunIndex, .Cls_Printer_SettingInfoList, BlnPub_ResetStarting)

                                ' The layout and the setting at the same run index are given the
                                ' same standard pattern name.
                                .Cls_PPI_List(IntCount_RunIndex).Str_Name = ClsLoc_PStd.GetStdPattenName(IntCount_RunIndex)
                                .Cls_Printer_SettingInfoList(IntCount_RunIndex).Str_Name = ClsLoc_PStd.GetStdPattenName(IntCount_RunIndex)
                            Next
                        End Using
                        ClsLoc_Printer = Nothing
                    End With

                    'プリント設定するデータの設定
                    ClsPub_Denpyou_PRunInfo(IntLoc_DenpyouStyle).Cls_RunInfo(IntCount_PaperIndex) = New NSDPrinterInfo.RunInfoEntry
                    With ClsPub_Denpyou_PRunInfo(IntLoc_DenpyouStyle).Cls_RunInfo(IntCount_PaperIndex)
                        .Str_DenpyouPaperName = ClsLoc_ArrayList(IntCount_PaperIndex)

                        ReDim .Str_DenpyouPictureFileName(1)

                        ' Only paper 0 gets a paper size, picture size, rotation, back-reference
                        ' and picture files. Any other paper keeps only its name and a two-slot
                        ' picture array left empty.
                        Select Case IntCount_PaperIndex
                            Case Is = 0
                                .Sng_PaperSize_Inch_Width = 10.0
                                .Sng_PaperSize_Inch_Height = 5.0
                                .Sng_Picture_PaperSize_Inch_Width = 10.0
                                .Sng_Picture_PaperSize_Inch_Height = 5.0
                                .Sng_ImageRotate = 0.0

                                ' Obj_Info points back at the kind record being filled, so the run
                                ' entry for paper 0 reaches its slot data.
                                .Obj_Info = ClsRef_DKind

                                ' Reads slots 14 and 15, so StrVal_ImageFileName needs at least 16
                                ' elements; a shorter array throws, which the Catch swallows, and
                                ' the rest of the setup is skipped.
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(14)
                                .Str_DenpyouPictureFileName(1) = StrVal_ImageFileName(15)
                        End Select
                    End With
                Next
            End If

            ' Assigned even when print info already existed and the block above was skipped, so
            ' the record takes whatever the shared style-7 entry holds.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(IntLoc_DenpyouStyle)

            '読込定義データ

            Dim EnmLoc_Uriage_HeaderField As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim EnmLoc_Uriage_MeisaiField As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim EnmLoc_Uriage_FooterField As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            Dim IntLoc_UriageHeader_TextMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLoc_Uriage_HeaderField, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLoc_UriageMeisai_TextMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLoc_Uriage_MeisaiField, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLoc_UriageFooter_TextMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLoc_Uriage_FooterField, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim IntLoc_UriageMeisaiMaxCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(EnmLoc_DenpyouKind, 0)

            ' The total item count is header plus detail-per-row times rows plus footer. For
            ' example, with header 20, 10 detail fields per row, 6 rows and footer 0, it is 20 +
            ' 60 + 0 = 80.
            Dim IntLoc_MaxCount As Integer = IntLoc_UriageHeader_TextMaxCount + (IntLoc_UriageMeisai_TextMaxCount * IntLoc_UriageMeisaiMaxCount) + IntLoc_UriageFooter_TextMaxCount

            Dim IntLoc_Haishi_FooterTextIndex As Integer = IntLoc_UriageHeader_TextMaxCount + 1
            Dim IntLoc_Haishi_MeisaiTextIndex As Integer = IntLoc_UriageHeader_TextMaxCount + (IntLoc_UriageMeisai_TextMaxCount * IntLoc_UriageMeisaiMaxCount)

            ' Pass 0 builds the initial (blank) CSV info and pass 1 builds the read CSV info,
            ' using the same count and the same auto-calc setup.
            For IntLoc_CountIndex As Integer = 0 To 1

                Dim ClsLoc_Read_FileInfo As NSD_Denpyo_ReadData_Info = Nothing

                Select Case IntLoc_CountIndex
                    Case Is = 0
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ' The existing object is reused when present, so values held by the
                        ' record's initial info stay with it.
                        ClsLoc_Read_FileInfo = ClsRef_DKind.Cls_Read_InitFileInfo
                    Case Is = 1
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLoc_Read_FileInfo = ClsRef_DKind.Cls_Read_FileInfo
                End Select

                '読取時用
                If ClsPub_SystemTableWrite IsNot Nothing Then
                    ' No extra name string is passed here, unlike Init_TypeE_ReadData_Info, which
                    ' passes the paper name.
                    Init_CSVInfo(ClsLoc_Read_FileInfo, IntLoc_DenpyouStyle, IntLoc_MaxCount, Nothing)
                End If

                Select Case IntLoc_CountIndex
                    Case Is = 0
                        '初期情報

                    Case Is = 1
                        '読取データ
                        ClsLoc_DenpyoData.ReadInfo_DenpyouReadData(StrLoc_FolderPath, ClsLoc_Read_FileInfo, BlnPub_ResetStarting, False)

                        ' The read before this line uses StrLoc_FolderPath, so the last paper's
                        ' folder decides which data is loaded; the local object is then stored
                        ' back in the record.
                        ClsRef_DKind.Cls_Read_FileInfo = ClsLoc_Read_FileInfo
                End Select

                ' Auto-calc settings are applied only when CSV info exists; otherwise the item
                ' list is left unconfigured.
                If ClsLoc_Read_FileInfo.Cls_Csv_Info IsNot Nothing Then
                    Init_SetAutoCalcInfo_TypeE(ClsLoc_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If

                Select Case IntLoc_CountIndex
                    ' Pass 0 hands the initial info to the read-info overload. The read info goes
                    ' through the same step after the loop, so the initial info is always handled
                    ' first.
                    Case Is = 0
                        '初期情報
                        Init_ReadDataInfo_TypeE(ClsRef_DKind.Cls_Read_InitFileInfo)

                    Case Is = 1
                        '読取データ

                End Select
            Next

            ' Goes through the overload below, which forwards Cls_Read_FileInfo.
            Init_ReadDataInfo_TypeE(ClsRef_DKind)

        Catch ex As Exception

        Finally
            ClsLoc_DenpyoData = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds CSV info for one read-info object with the same style-7 total count as Init_TypeE.
    ''' IntVal_DenpyouStyle only chooses which paper name is passed as the extra string; the table
    ''' style stays 7.
    ''' </summary>
    Public Sub Init_TypeE_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info, ByVal IntVal_DenpyouStyle As Integer)
        Dim ClsLoc_DenpyoData As NSD_DenpyoDataInfo = Nothing
        Try
            ClsLoc_DenpyoData = New NSD_DenpyoDataInfo

            Dim IntLoc_DenpyouStyle As Integer = 7    '伝票
            Dim EnmLoc_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E  '伝票種別

            Dim EnmLoc_Uriage_HeaderField As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim EnmLoc_Uriage_MeisaiField As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim EnmLoc_Uriage_FooterField As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            Dim IntLoc_UriageHeader_TextMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLoc_Uriage_HeaderField, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLoc_UriageMeisai_TextMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLoc_Uriage_MeisaiField, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLoc_UriageFooter_TextMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLoc_Uriage_FooterField, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim IntLoc_UriageMeisaiMaxCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(EnmLoc_DenpyouKind, 0)

            Dim IntLoc_MaxCount As Integer = IntLoc_UriageHeader_TextMaxCount + (IntLoc_UriageMeisai_TextMaxCount * IntLoc_UriageMeisaiMaxCount) + IntLoc_UriageFooter_TextMaxCount

            Dim ClsLoc_ArrayList As ArrayList = ClsLoc_DenpyoData.GetDenpyouExclusiveName(EnmLoc_DenpyouKind, False)

            Dim StrLoc_ExStr As String = Nothing

            ' When the index is outside the paper name list, StrLoc_ExStr stays Nothing.
            ' Otherwise, appending to Nothing yields just that paper name.
            If ClsLoc_ArrayList.Count > IntVal_DenpyouStyle Then
                StrLoc_ExStr &= ClsLoc_ArrayList(IntVal_DenpyouStyle)
            End If

            Init_CSVInfo(ClsRef_Read_FileInfo, IntLoc_DenpyouStyle, IntLoc_MaxCount, StrLoc_ExStr)

            Init_SetAutoCalcInfo_TypeE(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)

        Catch ex As Exception

        Finally
            ClsLoc_DenpyoData = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Maps each flat CSV item index to header, detail row and column, or footer, using the style-7
    ''' field counts. It sets the first-row detail bounds, then sets formulas for header items 18
    ''' and 19 and for detail column 9 of every row. Exceptions are swallowed.
    ''' </summary>
    Public Sub Init_SetAutoCalcInfo_TypeE(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo, ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)
        Try
            Dim EnmLoc_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
            Dim IntLoc_DenpyouStyle As Integer = 7

            Dim EnmLoc_UriageHeaderField As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim EnmLoc_UriageMeisaiField As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim EnmLoc_UriageFooterField As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            Dim IntLoc_UriageHeader_TextMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLoc_UriageHeaderField, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLoc_UriageMeisai_TextMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLoc_UriageMeisaiField, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLoc_UriageFooter_TextMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLoc_UriageFooterField, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim IntLoc_UriageMeisaiMaxCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(EnmLoc_DenpyouKind, 0)

            Dim IntLoc_MaxCount As Integer = IntLoc_UriageHeader_TextMaxCount + (IntLoc_UriageMeisai_TextMaxCount * IntLoc_UriageMeisaiMaxCount) + IntLoc_UriageFooter_TextMaxCount

            ' Despite the names, the first value is the first detail index (header + 1) and the
            ' second is the last detail index. With header 20, 10 detail fields per row and 6
            ' rows, these are 21 and 80.
            Dim IntLoc_Haishi_FooterTextIndex As Integer = IntLoc_UriageHeader_TextMaxCount + 1
            Dim IntLoc_Haishi_MeisaiTextIndex As Integer = IntLoc_UriageHeader_TextMaxCount + (IntLoc_UriageMeisai_TextMaxCount * IntLoc_UriageMeisaiMaxCount)

            ' Sentinels for the smallest and largest 1-based detail column seen so far; the first
            ' detail item replaces both.
            Dim IntLoc_1Start_Meisai As Integer = 999999
            Dim IntLoc_1End_Meisai As Integer = -1

            With ClsRef_CSV_FileInfo
                .IntCls_MaxMeisaiGyouCount = IntLoc_UriageMeisaiMaxCount
                ' Reset before the scan, so the bounds reflect only this item list.
                .IntCls_Meisai_1StartIndex = 999999
                .IntCls_Meisai_1EndIndex = -1
            End With

            ' The loop runs over the item list's own length, which comes from whatever sized
            ' Cls_ItemList, not from IntLoc_MaxCount.
            For IntCountIndex As Integer = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1

                ' Empty slots get a new item, so the With block below always has an object to
                ' configure.
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntCountIndex) Is Nothing Then
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntCountIndex) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                Dim IntLoc_HeadFoot As Integer = 0
                Dim IntLoc_ChangeIndex As Integer = 0
                Dim IntLoc_MeisaiGyou As Integer = 0

                ' Header indexes run from 0 to the header count inclusive, and the change index
                ' equals the flat index. With header 20, indexes 0 to 20 are header items.
                If IntLoc_UriageHeader_TextMaxCount >= IntCountIndex Then
                    IntLoc_HeadFoot = 0
                    IntLoc_ChangeIndex = IntCountIndex
                ElseIf IntLoc_Haishi_MeisaiTextIndex >= IntCountIndex Then
                    IntLoc_HeadFoot = 1
                    ' The offset from the first detail index is 0 for the first field of row 0.
                    IntLoc_ChangeIndex = IntCountIndex - IntLoc_Haishi_FooterTextIndex

                    If IntLoc_ChangeIndex = 0 Then
                        IntLoc_MeisaiGyou = 0
                    Else
                        ' The row is the offset divided by the fields per row, truncated; the zero
                        ' branch gives the same row 0.
                        IntLoc_MeisaiGyou = Fix(IntLoc_ChangeIndex / IntLoc_UriageMeisai_TextMaxCount)
                    End If

                    ' The change index becomes the 1-based column within the row. For example,
                    ' index 37 gives offset 16, row 1, column 16 mod 10 + 1 = 7.
                    IntLoc_ChangeIndex = IntLoc_ChangeIndex Mod IntLoc_UriageMeisai_TextMaxCount + 1

                    With ClsRef_CSV_FileInfo
                        ' Strict comparisons keep the first index that reaches the smallest and
                        ' the largest column. Because the scan ascends, start is header + 1 and
                        ' end is header + fields per row (21 and 30 in the example), both in row
                        ' 0.
                        If IntLoc_ChangeIndex < IntLoc_1Start_Meisai Then
                            IntLoc_1Start_Meisai = IntLoc_ChangeIndex
                            .IntCls_Meisai_1StartIndex = IntCountIndex
                        End If

                        If IntLoc_ChangeIndex > IntLoc_1End_Meisai Then
                            IntLoc_1End_Meisai = IntLoc_ChangeIndex
                            .IntCls_Meisai_1EndIndex = IntCountIndex
                        End If
                    End With

                Else
                    ' Footer indexes are 1-based past the last detail index, so index 81 becomes
                    ' footer item 1 in the example.
                    IntLoc_HeadFoot = 2
                    IntLoc_ChangeIndex = IntCountIndex - IntLoc_Haishi_MeisaiTextIndex
                End If

                With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntCountIndex)

                    Select Case IntLoc_HeadFoot
                        Case Is = 0 'ヘッダー
                            Select Case IntLoc_ChangeIndex

                                ' With CheckAndSetting, Bln_AutoCalc is left at its previous
                                ' value, and only Bln_SetConditions and the formula are written.
                                Case Is = 18    '回収額(9)
                                    Select Case IntVal_CalcSet
                                        Case Is = NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case Is = NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select

                                    .Bln_SetConditions = False

                                    ' The buffer's upper bound is rows minus 1, and the loop below
                                    ' treats each slot of Int_AutoCalcItemIndex as one detail row.
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntCountIndex), IntLoc_UriageMeisaiMaxCount - 1)

                                    For IntLoc_FormulaIndex As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case IntLoc_FormulaIndex
                                            ' Every slot except the last gets Formula_Plus, so the
                                            ' values are added together; the last slot's formula
                                            ' number is left as it is.
                                            Case Is <> .Int_AutoCalcItemIndex.Length - 1

                                                .Int_AutoCalcItemFormulaNo(IntLoc_FormulaIndex) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus

                                        End Select

                                        Dim IntLoc_IndexNo As Integer = 7

                                        ' The index is 7 + (header + 1) + row × fields per row -
                                        ' 1, which is column 7 of that row. In the example, row 0
                                        ' gives 27 and row 5 gives 77, so item 18 adds up column 7
                                        ' over all rows.
                                        IntLoc_IndexNo += (IntLoc_Haishi_FooterTextIndex + (IntLoc_FormulaIndex * IntLoc_UriageMeisai_TextMaxCount) - 1)

                                        .Int_AutoCalcItemIndex(IntLoc_FormulaIndex) = IntLoc_IndexNo
                                        ' The sub-item index mirrors the item index for each row.
                                        .Int_AutoCalcSubItemIndex(IntLoc_FormulaIndex) = IntLoc_IndexNo
                                    Next

                                Case Is = 19 '差額(10)
                                    Select Case IntVal_CalcSet
                                        Case Is = NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case Is = NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select

                                    .Bln_SetConditions = False

                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntCountIndex), IntLoc_UriageMeisaiMaxCount - 1)

                                    For IntLoc_FormulaIndex As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case IntLoc_FormulaIndex
                                            Case Is <> .Int_AutoCalcItemIndex.Length - 1

                                                .Int_AutoCalcItemFormulaNo(IntLoc_FormulaIndex) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus

                                        End Select

                                        Dim IntLoc_IndexNo As Integer = 9

                                        ' Same scheme with a base of 9, which is column 9 of each
                                        ' row: 29 for row 0 and 79 for row 5 in the example, so
                                        ' item 19 adds up column 9.
                                        IntLoc_IndexNo += (IntLoc_Haishi_FooterTextIndex + (IntLoc_FormulaIndex * IntLoc_UriageMeisai_TextMaxCount) - 1)

                                        .Int_AutoCalcItemIndex(IntLoc_FormulaIndex) = IntLoc_IndexNo
                                        .Int_AutoCalcSubItemIndex(IntLoc_FormulaIndex) = IntLoc_IndexNo
                                    Next

                            End Select

                        Case Is = 1 '明細
                            Select Case IntLoc_ChangeIndex
                                ' Detail column 9 of every row is calculated from two other
                                ' columns of the same row.
                                Case Is = 9
                                    Select Case IntVal_CalcSet
                                        Case Is = NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case Is = NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                    End Select

                                    .Bln_SetConditions = False

                                    ' The fraction check is switched on only for this detail
                                    ' column, not for the header totals.
                                    .Bln_CheckHasuu = True

                                    Dim IntLoc_FormulaCount As Integer = 2

                                    ' Two formula slots are made: slot 0 for column 7 and slot 1
                                    ' for column 8.
                                    CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntCountIndex), IntLoc_FormulaCount - 1)

                                    Dim IntLoc_IndexNo As Integer = 7

                                    ' Same row-relative scheme as the header totals, but limited
                                    ' to this item's own row; row 1 gives 7 + 21 + 10 - 1 = 37 in
                                    ' the example.
                                    IntLoc_IndexNo += (IntLoc_Haishi_FooterTextIndex + (IntLoc_MeisaiGyou * IntLoc_UriageMeisai_TextMaxCount) - 1)

                                    .Int_AutoCalcItemIndex(0) = IntLoc_IndexNo
                                    ' Only slot 0 gets a formula number: column 7 multiplied by
                                    ' column 8 (index 38 for row 1) gives column 9.
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    IntLoc_IndexNo = 8

                                    IntLoc_IndexNo += (IntLoc_Haishi_FooterTextIndex + (IntLoc_MeisaiGyou * IntLoc_UriageMeisai_TextMaxCount) - 1)

                                    .Int_AutoCalcItemIndex(1) = IntLoc_IndexNo

                            End Select

                        ' Footer items get no auto-calc settings.
                        Case Is = 2 'フッター

                    End Select

                    ' The value buffer is resized to match the formula slots; Preserve keeps
                    ' earlier values, and items without formulas are skipped.
                    If .Int_AutoCalcItemIndex IsNot Nothing Then
                        ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                    End If
                End With
            Next

            ' Runs after the loop, so it sees the final formula settings of every item.
            Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)
        Catch ex As Exception

        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Forwards only the record's read info to the read-info overload; the initial info is handled
    ''' separately in Init_TypeE.
    ''' </summary>
    Public Sub Init_ReadDataInfo_TypeE(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

        Init_ReadDataInfo_TypeE(ClsRef_DKind.Cls_Read_FileInfo)

    End Sub

#End Region

#End Region

End Module
