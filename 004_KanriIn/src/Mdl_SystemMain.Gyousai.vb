' Builds the print, run and read-data setup for one invoice kind whose flat item list is a block
' of header fields, then a fixed number of equally wide detail rows, then footer fields.
' Init_Gyousai does the full setup. It lazily creates shared module objects, builds per-paper
' print and run info once, then fills the init-file and file read-data infos and applies the
' auto-calculation rules to each. Init_Gyousai_ReadData_Info redoes only the CSV and auto-calc
' part for one chosen paper style. Init_SetAutoCalcInfo_Gyousai maps each flat item index to a
' header field, a detail row and field, or a footer field, and wires header totals and per-row
' products from detail fields. All three methods recompute the same header, detail and row counts
' from ClsPub_SystemTableWrite with the same kind value 5, so they agree on where each block
' starts and ends.
Partial Module Mdl_SystemMain
    '売上請求書

    '売上請求書＞ヘッダー情報
    '売上請求書＞明細情報

    '請求書帳票情報
    ''' <summary>
    ''' Sets up the print, run and read-data information for this invoice kind. Print information is
    ''' only built when ClsRef_DKind has none yet. Any exception ends setup silently, leaving
    ''' whatever was already assigned in place.
    ''' </summary>
    Public Sub Init_Gyousai(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                  ByVal StrVal_ImageFileName() As String)
        Dim NSD_Denpyou As NSD_DenpyoDataInfo = Nothing
        Try
            Dim IntLoopCount As Integer
            Dim IntHedderImageCount As Integer
            Dim IntMeisaiImageCount As Integer
            Dim IntFooterImageCount As Integer
            Dim NSD_TableNo_Hedder As NSDSystemTable.TableNo
            Dim NSD_TableNo_Meisai As NSDSystemTable.TableNo
            Dim NSD_TableNo_Footer As NSDSystemTable.TableNo
            Dim IntDenpyoKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND

            Dim IntMaxMeisaiCount As Integer
            Dim IntFooterMeisaiStartIndex As Integer
            Dim IntFooterMeisaiEndIndex As Integer

            Dim IntDKind As Integer
            Dim IntKyokutouCnt As Integer

            NSD_Denpyou = New NSD_DenpyoDataInfo

            ' This value indexes ClsPub_Denpyou_PRunInfo and is passed to every table-count query
            ' below; the other two methods use the same literal, and their layouts only line up
            ' while all three match.
            IntDKind = 5

            IntDenpyoKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
            ' The shared invoice object is created only on first use and then reused; here it is
            ' needed only for its read-structure folder.
            If ClsPub_UriageDenpyou_Gyousai Is Nothing Then
                ClsPub_UriageDenpyou_Gyousai = New NSDUriageDenpyou.NSDUriage_Gyousai
            End If
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Gyousai.DenpyoReadStructureInformationFolder

            ' Kind and style are set on ClsRef_DKind before Init_DenpyouKind receives it, so that
            ' call sees this kind's values.
            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
            Call Init_DenpyouKind(ClsRef_DKind)       '基本帳票情報(売上請求書)
            ' The shared header record and detail records are created only when absent; an
            ' existing detail array is kept whatever its size.
            If ClsPub_UriageDenpyou_Header_Gyousai_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_Gyousai_Data = New NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info
            End If
            If ClsPub_UriageDenpyou_Meisai_Gyousai_Data Is Nothing Then
                ' ReDim with upper bound 7 gives eight slots, indices 0 to 7, and the loop fills
                ' every one with a fresh record.
                ReDim ClsPub_UriageDenpyou_Meisai_Gyousai_Data(7)
                For IntLoopCount = 0 To ClsPub_UriageDenpyou_Meisai_Gyousai_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_Gyousai_Data(IntLoopCount) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info
                Next
            End If
            Dim StrPrinterInfoFolder As String = Nothing
            ' Print and run info are built only on the first call for this ClsRef_DKind; later
            ' calls skip to the read-data part and reuse what is already there.
            If ClsRef_DKind.Cls_PrintInfo Is Nothing Then
                ' The run-info table entry at IntDKind must exist before its Cls_RunInfo is
                ' resized two lines below.
                Call Init_DenpyouPRunInfo(IntDKind)

                ' One print-info entry and one run-info entry are made per name in this list. An
                ' empty list gives zero-length arrays, because ReDim to -1 creates an empty array,
                ' and the loop body never runs.
                Dim list As ArrayList = NSD_Denpyou.GetDenpyouExclusiveName(IntDenpyoKind, False)

                ReDim ClsRef_DKind.Cls_PrintInfo(list.Count - 1)
                ReDim ClsPub_Denpyou_PRunInfo(IntDKind).Cls_RunInfo(list.Count - 1)
                For IntLoopCount = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1
                    ClsRef_DKind.Cls_PrintInfo(IntLoopCount) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
                    With ClsRef_DKind.Cls_PrintInfo(IntLoopCount)
                        ' The PrintInfo was just created on the line above, so this check only
                        ' skips creation if its constructor already supplied layout data.
                        If .Cls_PPI_InitData Is Nothing Then
                            .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                        End If
                        ' Upper bound 10 gives eleven layout slots and eleven printer-setting
                        ' slots; the inner loop below fills each index 0 to 10.
                        ReDim Preserve .Cls_PPI_List(10)
                        ReDim Preserve .Cls_Printer_SettingInfoList(10)
                        ' A fresh invoice object is made per paper so that Init_DenpyouStyleNo can
                        ' set the style for this paper index before PrinterInformationFolder is
                        ' read from it.
                        Dim ClsNSDUriage_Gyousai As New NSDUriageDenpyou.NSDUriage_Gyousai
                        ClsNSDUriage_Gyousai.Init_DenpyouStyleNo(IntLoopCount)
                        .Str_PaperName = CStr(list(IntLoopCount))
                        .Str_PrinterInformationFolder = ClsNSDUriage_Gyousai.PrinterInformationFolder

                        ' The variable is overwritten on each pass, so after the loop it holds the
                        ' folder of the last paper; the file read-data pass later reads from that
                        ' folder. With two papers, the second paper's folder is used.
                        StrPrinterInfoFolder = .Str_PrinterInformationFolder

                        Dim ClsNSDPrinterInfo As New NSDPrinterInfo
                        ' The layout-standard helper is disposed by Using once all eleven patterns
                        ' of this paper are done.
                        Using ClsNSD_PrinterInfo_PrinterLayoutStdInfo As New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
                            ' The shared init layout is prepared once per paper, and each list
                            ' slot is prepared in the loop, before the layout reads that receive
                            ' both.
                            Call ClsNSDUriage_Gyousai.Init_Item(.Cls_PPI_InitData, IntLoopCount)
                            For IntLoopCount2 As Integer = 0 To .Cls_PPI_List.Length - 1
                                Call ClsNSDUriage_Gyousai.Init_Item(.Cls_PPI_List(IntLoopCount2), IntLoopCount)
                                ' Each pattern index reads its layout from the paper's printer
                                ' folder into its own slot of Cls_PPI_List, passing
                                ' BlnPub_ResetStarting through.
                                Call ClsNSDPrinterInfo.ReadInfo_PrinterLayOut(ClsNSDUriage_Gyousai.PrinterInformationFolder, _
                                                                                  IntLoopCount2, _
                                                                                  .Cls_PPI_List, .Cls_PPI_InitData, _
                                                                                  BlnPub_ResetStarting)
                                ' A new setting object is placed in the slot before
                                ' ReadInfo_PrinterSetting fills that same index of the list.
                                .Cls_Printer_SettingInfoList(IntLoopCount2) = New NSDPrinterInfo.SettingInfo
                                Call ClsNSDPrinterInfo.ReadInfo_PrinterSetting(ClsNSDUriage_Gyousai.PrinterInformationFolder, _
                                                                                IntLoopCount2, _
                                                                                .Cls_Printer_SettingInfoList, _
                                                                                BlnPub_ResetStarting)

                                ' The names are assigned after both reads, so any name a read put
                                ' there is replaced by the standard pattern name for that index.
                                .Cls_PPI_List(IntLoopCount2).Str_Name = ClsNSD_PrinterInfo_PrinterLayoutStdInfo.GetStdPattenName(IntLoopCount2)
                                .Cls_Printer_SettingInfoList(IntLoopCount2).Str_Name = ClsNSD_PrinterInfo_PrinterLayoutStdInfo.GetStdPattenName(IntLoopCount2)
                            Next
                        End Using
                        ClsNSDPrinterInfo = Nothing
                    End With
                    ' The run-info entry uses the same index as the print-info entry, pairing them
                    ' by paper through the shared list position.
                    ClsPub_Denpyou_PRunInfo(IntDKind).Cls_RunInfo(IntLoopCount) = New NSDPrinterInfo.RunInfoEntry
                    With ClsPub_Denpyou_PRunInfo(IntDKind).Cls_RunInfo(IntLoopCount)
                        .Str_DenpyouPaperName = CStr(list(IntLoopCount))
                        ' One picture-file slot is made for every paper, but it is only filled for
                        ' paper index 0; other papers keep it Nothing and keep default sizes.
                        ReDim .Str_DenpyouPictureFileName(0)
                        ' Only the first paper gets a 12 by 5 inch page and picture size, no
                        ' rotation, and a back-reference to ClsRef_DKind.
                        Select Case IntLoopCount
                            Case 0
                                .Sng_PaperSize_Inch_Width = 12
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 12
                                .Sng_Picture_PaperSize_Inch_Height = 5

                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                ' StrVal_ImageFileName must have at least thirteen elements; a
                                ' shorter array throws here, and the catch ends setup with the
                                ' read-data part not done.
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(12)
                        End Select
                    End With
                Next
            End If
            ' This line sits outside the If, so Cls_RunInfo is assigned from the shared table
            ' entry on every call, including calls that skipped building print info.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(IntDKind)

            NSD_TableNo_Hedder = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            NSD_TableNo_Meisai = NSDSystemTable.TableNo.Tbl_UriageMeisai
            NSD_TableNo_Footer = NSDSystemTable.TableNo.Tbl_Unknown

            ' Each count is the maximum text-box field count for one table under this kind; the
            ' footer uses Tbl_Unknown and contributes whatever count the query returns for it.
            IntHedderImageCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSD_TableNo_Hedder, IntDKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntMeisaiImageCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSD_TableNo_Meisai, IntDKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntFooterImageCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSD_TableNo_Footer, IntDKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' The maximum number of detail rows, called IntKyokutouCnt here; the detail block is
            ' this many rows times the detail field count.
            IntKyokutouCnt = ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntDenpyoKind, 0)

            ' The flat item count is header plus rows times detail fields plus footer. For
            ' example, 30 header, 12 detail, 8 rows and 0 footer give 30 + 96 + 0 = 126.
            IntMaxMeisaiCount = IntHedderImageCount _
                            + IntMeisaiImageCount * IntKyokutouCnt _
                            + IntFooterImageCount
            ' With the same numbers the detail block starts at index 31 and ends at 126.
            IntFooterMeisaiStartIndex = IntHedderImageCount + 1
            IntFooterMeisaiEndIndex = IntHedderImageCount + (IntMeisaiImageCount * IntKyokutouCnt)
            ' Pass 0 prepares the init-file read-data info and pass 1 the file read-data info;
            ' each is created only if absent, so existing objects are refilled rather than
            ' replaced.
            For IntLoopCount = 0 To 1
                Dim NSD_RData As NSD_Denpyo_ReadData_Info = Nothing
                Select Case IntLoopCount
                    Case 0
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        NSD_RData = ClsRef_DKind.Cls_Read_InitFileInfo
                    Case 1
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        NSD_RData = ClsRef_DKind.Cls_Read_FileInfo
                End Select
                ' Init_CSVInfo sizes the CSV info for IntMaxMeisaiCount items; no folder name is
                ' passed here, unlike in Init_Gyousai_ReadData_Info.
                If ClsPub_SystemTableWrite IsNot Nothing Then
                    Call Init_CSVInfo(NSD_RData, IntDKind, IntMaxMeisaiCount, Nothing)
                End If
                Select Case IntLoopCount
                    Case 0
                    Case 1
                        'ini以外の情報読み込み
                        Call NSD_Denpyou.ReadInfo_DenpyouReadData(StrPrinterInfoFolder, _
                                                            NSD_RData, _
                                                            BlnPub_ResetStarting, _
                                                            False)
                        ' On pass 1, after the non-ini data is read from the last paper's printer
                        ' folder, the same object is assigned back to Cls_Read_FileInfo.
                        ClsRef_DKind.Cls_Read_FileInfo = NSD_RData
                End Select
                ' Auto-calc rules are applied to each pass's CSV info only when Init_CSVInfo left
                ' one in place; both passes use Set_CalcInfo_Setting, so the affected items get
                ' Bln_AutoCalc set to True.
                If NSD_RData.Cls_Csv_Info IsNot Nothing Then
                    Call Init_SetAutoCalcInfo_Gyousai(NSD_RData.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If
                Select Case IntLoopCount
                    Case 0
                        ' Only the init-file info is handled inside the loop; the file info gets
                        ' the same treatment after the loop through the overload that takes the
                        ' whole kind object.
                        Call Init_ReadDataInfo_Gyousai(ClsRef_DKind.Cls_Read_InitFileInfo)

                    Case 1
                End Select
            Next
            ' This runs after both passes, so Cls_Read_FileInfo already holds the data read on
            ' pass 1.
            Call Init_ReadDataInfo_Gyousai(ClsRef_DKind)
        Catch ex As Exception
            '無し
        Finally
            NSD_Denpyou = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds only the CSV and auto-calc setup of one read-data info for the paper style at
    ''' IntVal_DenpyouStyle, without touching print or run info. The counts are derived exactly as
    ''' in Init_Gyousai, so item indices match. Any exception ends the method silently.
    ''' </summary>
    Public Sub Init_Gyousai_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info, _
                                     ByVal IntVal_DenpyouStyle As Integer)
        Dim NSD_Denpyou As NSD_DenpyoDataInfo = Nothing
        Try
            NSD_Denpyou = New NSD_DenpyoDataInfo

            Dim IntDKind As Integer = 5

            Dim IntDenpyoKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
            Dim NSD_TableNo_Hedder As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim NSD_TableNo_Meisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim NSD_TableNo_Footer As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            Dim IntHedderImageCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSD_TableNo_Hedder, IntDKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntMeisaiImageCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSD_TableNo_Meisai, IntDKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntFooterImageCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSD_TableNo_Footer, IntDKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim IntKyokutouCnt As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntDenpyoKind, 0)

            ' Same flat size as in Init_Gyousai: header plus detail fields times rows plus footer.
            Dim IntMaxMeisaiCount As Integer = IntHedderImageCount _
                            + IntMeisaiImageCount * IntKyokutouCnt _
                            + IntFooterImageCount

            ' The paper-name list gives the folder name for the requested style.
            Dim list As ArrayList = NSD_Denpyou.GetDenpyouExclusiveName(IntDenpyoKind, False)
            Dim StrFolderName As String = Nothing
            ' A style index at or past the list end leaves StrFolderName Nothing, and Init_CSVInfo
            ' then gets Nothing as its folder. A negative index passes this test, but list access
            ' then throws, and the catch skips the rest of the method.
            If list.Count > IntVal_DenpyouStyle Then
                ' Appending to a Nothing string gives just the item's text, so the result is the
                ' paper name itself.
                StrFolderName &= list(IntVal_DenpyouStyle)
            End If
            Call Init_CSVInfo(ClsRef_Read_FileInfo, IntDKind, IntMaxMeisaiCount, _
                              StrFolderName)
            ' Unlike Init_Gyousai, there is no Nothing check on Cls_Csv_Info here, and the rules
            ' are always applied with Set_CalcInfo_Setting.
            Call Init_SetAutoCalcInfo_Gyousai(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)

        Catch ex As Exception
            '無し
        Finally
            NSD_Denpyou = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Walks every item of the CSV data-change list, decides from its flat index whether it is a
    ''' header field, a detail row and field, or a footer field, and attaches auto-calculation
    ''' sources to a fixed set of fields. It also records the flat index range of the first detail
    ''' row. Any exception ends it silently.
    ''' </summary>
    Public Sub Init_SetAutoCalcInfo_Gyousai(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo, _
                                             ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)
        Try
            Dim IntDenpyoKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
            Dim IntDKind As Integer = 5
            Dim NSD_TableNo_Hedder As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim NSD_TableNo_Meisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim NSD_TableNo_Footer As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            Dim IntHedderImageCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSD_TableNo_Hedder, IntDKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntMeisaiImageCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSD_TableNo_Meisai, IntDKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntFooterImageCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(NSD_TableNo_Footer, IntDKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim IntKyokutouCnt As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntDenpyoKind, 0)

            Dim IntMaxMeisaiCount As Integer = IntHedderImageCount _
                            + IntMeisaiImageCount * IntKyokutouCnt _
                            + IntFooterImageCount
            ' Both bounds are inclusive. Detail item number g = index - start gives row Fix(g /
            ' detail count) and field (g Mod detail count) + 1.
            Dim IntFooterMeisaiStartIndex As Integer = IntHedderImageCount + 1
            Dim IntFooterMeisaiEndIndex As Integer = IntHedderImageCount + (IntMeisaiImageCount * IntKyokutouCnt)

            ' Sentinels: any real detail field number is below the first and above the second, so
            ' the first detail item found updates both.
            Dim IntMinMeisaiIndex As Integer = 999999
            Dim IntMaxMeisaiIndex As Integer = -1
            With ClsRef_CSV_FileInfo
                ' The start and end indices keep these sentinel values if the list holds no detail
                ' items.
                .IntCls_MaxMeisaiGyouCount = IntKyokutouCnt
                .IntCls_Meisai_1StartIndex = 999999
                .IntCls_Meisai_1EndIndex = -1
            End With
            ' The list must already be sized, as Init_CSVInfo does in both callers; empty slots
            ' are filled with new items so every index can be configured.
            For IntLoopCount As Integer = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoopCount) Is Nothing Then
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoopCount) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If
                Dim IntGyouType As Integer = 0
                Dim IntGyounum As Integer = 0
                Dim IntRowNum As Integer = 0
                ' The test uses >=, so indices 0 through the header count all count as header.
                ' With 30 header fields that is 31 entries, and index 31 is the first detail item.
                If IntHedderImageCount >= IntLoopCount Then
                    'ヘッダー
                    IntGyouType = 0
                    IntGyounum = IntLoopCount
                ElseIf IntFooterMeisaiEndIndex >= IntLoopCount Then
                    '明細
                    IntGyouType = 1
                    ' g is the item's offset inside the detail block. With start 31 and 12 fields
                    ' per row, index 31 gives 0, index 42 gives 11 and index 43 gives 12.
                    IntGyounum = IntLoopCount - IntFooterMeisaiStartIndex
                    If IntGyounum = 0 Then
                        IntRowNum = 0
                    Else
                        ' Index 42 gives Fix(11 / 12) = 0, row 0; index 43 gives Fix(12 / 12) = 1,
                        ' row 1. A detail count of 0 makes the Mod below throw, which ends the
                        ' method through the catch.
                        IntRowNum = Fix(IntGyounum / IntMeisaiImageCount)
                    End If
                    ' The field number is 1-based. Index 31 gives 0 Mod 12 + 1 = 1, index 42 gives
                    ' 12 and index 43 gives 1 again.
                    IntGyounum = IntGyounum Mod IntMeisaiImageCount + 1
                    With ClsRef_CSV_FileInfo
                        ' Field 1 first appears in row 0, so the start is the first detail index,
                        ' 31 in the example; later rows never go below it.
                        If IntGyounum < IntMinMeisaiIndex Then
                            IntMinMeisaiIndex = IntGyounum
                            .IntCls_Meisai_1StartIndex = IntLoopCount
                        End If
                        ' The maximum field number is first reached at the last field of row 0,
                        ' index 42 in the example, so the range covers exactly the first detail
                        ' row.
                        If IntGyounum > IntMaxMeisaiIndex Then
                            IntMaxMeisaiIndex = IntGyounum
                            .IntCls_Meisai_1EndIndex = IntLoopCount
                        End If
                    End With
                Else
                    'フッター
                    IntGyouType = 2
                    ' The first footer item gets number 1; with detail end 126, index 127 gives 1.
                    IntGyounum = IntLoopCount - (IntFooterMeisaiEndIndex)
                End If
                With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoopCount)
                    Select Case IntGyouType
                        Case 0 'ヘッダー
                            Select Case IntGyounum
                                ' Header fields 24 to 27 each sum one detail field across all
                                ' rows. They differ only in the base field number: 5, 6, 7 or 10.
                                Case 24                  '合計
                                    ' Set_CalcInfo_Setting turns auto-calc on;
                                    ' Set_CalcInfo_CheckAndSetting and any other value leave
                                    ' Bln_AutoCalc as it was.
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    ' The buffer is sized from the row count minus one, and the
                                    ' loop below covers its full length, one source per detail
                                    ' row.
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoopCount), _
                                                            IntKyokutouCnt - 1)
                                    ' Every source except the last gets Formula_Plus; the last is
                                    ' left unchanged because no operator follows it.
                                    For IntLoopCount2 As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case IntLoopCount2
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else
                                                .Int_AutoCalcItemFormulaNo(IntLoopCount2) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        ' Source for row r is base + start + r * detail count - 1.
                                        ' With base 5, start 31 and 12 fields: row 0 gives 35
                                        ' (field 5 of row 0), row 1 gives 47 and row 7 gives 119.
                                        Dim Datai As Integer = 5
                                        Datai += IntFooterMeisaiStartIndex + (IntLoopCount2 * IntMeisaiImageCount) - 1
                                        .Int_AutoCalcItemIndex(IntLoopCount2) = Datai
                                        .Int_AutoCalcSubItemIndex(IntLoopCount2) = Datai
                                    Next
                                Case 25                  '消費税
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoopCount), _
                                                            IntKyokutouCnt - 1)
                                    For IntLoopCount2 As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case IntLoopCount2
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else
                                                .Int_AutoCalcItemFormulaNo(IntLoopCount2) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        ' Base 6 points at detail field 6 of each row; with the
                                        ' example numbers, row 0 gives 36.
                                        Dim Datai As Integer = 6
                                        Datai += IntFooterMeisaiStartIndex + (IntLoopCount2 * IntMeisaiImageCount) - 1
                                        .Int_AutoCalcItemIndex(IntLoopCount2) = Datai
                                        .Int_AutoCalcSubItemIndex(IntLoopCount2) = Datai
                                    Next
                                Case 26                   '残高
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoopCount), _
                                                            IntKyokutouCnt - 1)
                                    For IntLoopCount2 As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case IntLoopCount2
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else
                                                .Int_AutoCalcItemFormulaNo(IntLoopCount2) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        ' Base 7 points at detail field 7 of each row; with the
                                        ' example numbers, row 0 gives 37.
                                        Dim Datai As Integer = 7
                                        Datai += IntFooterMeisaiStartIndex + (IntLoopCount2 * IntMeisaiImageCount) - 1
                                        .Int_AutoCalcItemIndex(IntLoopCount2) = Datai
                                        .Int_AutoCalcSubItemIndex(IntLoopCount2) = Datai
                                    Next
                                Case 27                   '担当者
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoopCount), _
                                                            IntKyokutouCnt - 1)
                                    For IntLoopCount2 As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1
                                        Select Case IntLoopCount2
                                            Case .Int_AutoCalcItemIndex.Length - 1
                                            Case Else
                                                .Int_AutoCalcItemFormulaNo(IntLoopCount2) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End Select
                                        ' Base 10 points at detail field 10 of each row; with the
                                        ' example numbers, row 0 gives 40.
                                        Dim Datai As Integer = 10
                                        Datai += IntFooterMeisaiStartIndex + (IntLoopCount2 * IntMeisaiImageCount) - 1
                                        .Int_AutoCalcItemIndex(IntLoopCount2) = Datai
                                        .Int_AutoCalcSubItemIndex(IntLoopCount2) = Datai
                                    Next
                                Case Else
                            End Select
                        Case 1 '明細
                            Select Case IntGyounum
                                ' Detail field 10 is the product of fields 6 and 9 of the same
                                ' row. Field 6 is itself computed just below, so field 10 depends
                                ' on it.
                                Case 10 '小計
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    ' Among the fields configured in this method, only this field
                                    ' has Bln_CheckHasuu set.
                                    .Bln_CheckHasuu = True
                                    '計算用バッファ生成
                                    Dim BuffRow As Integer = 2
                                    ' BuffRow minus one is passed, the same way the header cases
                                    ' pass the row count minus one; here that prepares the two
                                    ' sources filled below.
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoopCount), _
                                                            BuffRow - 1)

                                    ' With start 31 and 12 fields, row 1 gives 6 + 31 + 12 - 1 =
                                    ' 48, field 6 of row 1. The first source carries the
                                    ' multiplication, and the second, at 51, carries none.
                                    Dim Datai As Integer = 6
                                    Datai += IntFooterMeisaiStartIndex + (IntRowNum * IntMeisaiImageCount) - 1
                                    .Int_AutoCalcItemIndex(0) = Datai
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    Datai = 9
                                    Datai += IntFooterMeisaiStartIndex + (IntRowNum * IntMeisaiImageCount) - 1
                                    .Int_AutoCalcItemIndex(1) = Datai
                                ' Detail field 6 is the product of fields 4 and 5 of the same row.
                                Case 6 '員数
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    '計算用バッファ生成
                                    Dim BuffRow As Integer = 2
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLoopCount), _
                                                            BuffRow - 1)

                                    ' With the example numbers, row 0 gives 4 + 31 + 0 - 1 = 34
                                    ' and 35, fields 4 and 5 of that row.
                                    Dim Datai As Integer = 4
                                    Datai += IntFooterMeisaiStartIndex + (IntRowNum * IntMeisaiImageCount) - 1
                                    .Int_AutoCalcItemIndex(0) = Datai
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    Datai = 5
                                    Datai += IntFooterMeisaiStartIndex + (IntRowNum * IntMeisaiImageCount) - 1
                                    .Int_AutoCalcItemIndex(1) = Datai
                                Case Else

                            End Select
                        Case 2 'フッター

                    End Select
                    ' Items that received sources get a value array of matching length, with
                    ' existing values kept by Preserve; items without sources are skipped.
                    If .Int_AutoCalcItemIndex IsNot Nothing Then
                        ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                    End If
                End With
            Next
            ' This runs once after every item is configured, so it receives the complete
            ' data-change info rather than a half-filled one.
            Call Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)
        Catch ex As Exception

        Finally

        End Try
    End Sub



    ''' <summary>
    ''' Hands the kind's Cls_Read_FileInfo to the overload that takes a read-data info, so
    ''' Init_Gyousai can treat both read-data infos the same way.
    ''' </summary>
    Public Sub Init_ReadDataInfo_Gyousai(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

        Call Init_ReadDataInfo_Gyousai(ClsRef_DKind.Cls_Read_FileInfo)
    End Sub
End Module
