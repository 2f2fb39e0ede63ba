' Sets up the turnaround slip kind: it fills the passed kind-control object with its folder, kind
' and style, and creates one header record and 20 detail records in module-level fields if they
' are missing. While the kind object has no print info yet, it builds print info and a run-info
' entry for each style, storing the run info in column 9 of the shared run-info array. It then
' sizes the CSV layout from table field counts, prepares the initial and the file read-data
' objects, loads the file one and applies the turnaround auto-calculation settings.
' Init_Turnaround_ReadData_Info repeats only the CSV sizing and auto-calculation step for one
' read-data object and one style index. Both methods discard any exception, so a failure part way
' leaves the objects partly filled.
Option Strict Off
Option Explicit On

Imports KanriIn.NSDPrinterInfo
Imports KanriIn.NSDSystemTable
Imports KanriIn.NSDSystemTableWrite

Partial Module Mdl_SystemMain

#Region "ターンアラウンド用"

    ''' <summary>
    ''' ClsRef_DKind is filled in place and is also stored as Obj_Info of each run-info entry it
    ''' builds. StrVal_ImageFileName must hold at least 26 entries, because styles 0 to 7 read
    ''' indexes 18 to 25. A shorter array throws inside the Try, the exception is discarded, and
    ''' setup stops at that style.
    ''' </summary>
    Public Sub Init_Turnaround(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                  ByVal StrVal_ImageFileName() As String)

        Dim ClsLocal_Denpyou As NSD_DenpyoDataInfo = Nothing

        Try
            ClsLocal_Denpyou = New NSD_DenpyoDataInfo

            ' Column 9 is both this kind's slot in ClsPub_Denpyou_PRunInfo and the column passed
            ' to the field-count queries. Init_Turnaround_ReadData_Info uses the same value, so
            ' the two must stay in step.
            Const IntLocal_DenpyouColumn As Integer = 9
            Const LocalConst_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround

            ' The module-level turnaround object is created once and reused; its
            ' DenpyoReadStructureInformationFolder is copied into the kind object on every call.
            If ClsPub_UriageDenpyou_Turnaround Is Nothing Then
                ClsPub_UriageDenpyou_Turnaround = New NSDUriageDenpyou.NSDUriage_Turnaround
            End If
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Turnaround.DenpyoReadStructureInformationFolder
            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
            ClsRef_DKind.Int_SaikenStyle = NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
            ' Init_DenpyouKind is called only after the folder, Int_Kind and Int_SaikenStyle are
            ' set, so it sees these values.
            Call Init_DenpyouKind(ClsRef_DKind)

            If ClsPub_UriageDenpyou_Header_Turnaround_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_Turnaround_Data = New NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info
            End If
            ' The 20 detail records are allocated only when the array is Nothing, so an existing
            ' array of any length is kept as it is.
            If ClsPub_UriageDenpyou_Meisai_Turnaround_Data Is Nothing Then
                ReDim ClsPub_UriageDenpyou_Meisai_Turnaround_Data(20 - 1)
                For i As Integer = 0 To ClsPub_UriageDenpyou_Meisai_Turnaround_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_Turnaround_Data(i) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info
                Next
            End If

            Dim StrLocal_Denpyou_PrinterInfoFolder As String = Nothing
            ' Print info is built only on the first setup of this kind object; otherwise the
            ' existing entries are kept and the printer folder comes from the last one.
            If ClsRef_DKind.Cls_PrintInfo Is Nothing Then

                Call Init_DenpyouPRunInfo(IntLocal_DenpyouColumn)
                Dim ArrLst_DenpyouStyle As ArrayList = ClsLocal_Denpyou.GetDenpyouExclusiveName(LocalConst_DenpyouKind, False)
                ' Both arrays are sized to the number of style names. With no names, ReDim to -1
                ' gives empty arrays and the loop below does nothing.
                ReDim ClsRef_DKind.Cls_PrintInfo(ArrLst_DenpyouStyle.Count - 1)
                ReDim ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouColumn).Cls_RunInfo(ArrLst_DenpyouStyle.Count - 1)


                For i As Integer = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1

                    ClsRef_DKind.Cls_PrintInfo(i) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo

                    With ClsRef_DKind.Cls_PrintInfo(i)

                        If .Cls_PPI_InitData Is Nothing Then
                            .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                        End If
                        ' Eleven slots each, one per printer pattern number 0 to 10, which the
                        ' inner loop walks.
                        ReDim Preserve .Cls_PPI_List(11 - 1)
                        ReDim Preserve .Cls_Printer_SettingInfoList(11 - 1)

                        ' A fresh turnaround object is set to style i before its
                        ' PrinterInformationFolder is read and its items are initialised for that
                        ' style.
                        Dim CLsLocal_UriTurn As New NSDUriageDenpyou.NSDUriage_Turnaround
                        CLsLocal_UriTurn.Init_DenpyouStyleNo(i)

                        .Str_PaperName = ("ターンアラウンド用 " & ArrLst_DenpyouStyle(i))
                        .Str_PrinterInformationFolder = CLsLocal_UriTurn.PrinterInformationFolder

                        ' Overwritten on each style, so after the loop it holds the last style's
                        ' folder. This matches the Else branch, which also takes the last print
                        ' info entry.
                        StrLocal_Denpyou_PrinterInfoFolder = .Str_PrinterInformationFolder

                        Dim ClsLocal_PrinterInfo As New NSDPrinterInfo
                        Using MethodClass As New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
                            ' The init layout is filled before the loop because
                            ' ReadInfo_PrinterLayOut receives it alongside the list.
                            Call CLsLocal_UriTurn.Init_Item(.Cls_PPI_InitData, i)
                            For IntLocal_PrnNo As Integer = 0 To .Cls_PPI_List.Length - 1
                                Call CLsLocal_UriTurn.Init_Item(.Cls_PPI_List(IntLocal_PrnNo), i)
                                Call ClsLocal_PrinterInfo.ReadInfo_PrinterLayOut(CLsLocal_UriTurn.PrinterInformationFolder, IntLocal_PrnNo, .Cls_PPI_List, .Cls_PPI_InitData, _
                                                                   Mdl_NSDSystemCommonInformation.BlnPub_ResetStarting)
                                ' A new setting entry is put in place before
                                ' ReadInfo_PrinterSetting is handed the list, so each pattern slot
                                ' holds an object when it is read.
                                .Cls_Printer_SettingInfoList(IntLocal_PrnNo) = New NSDPrinterInfo.SettingInfo
                                Call ClsLocal_PrinterInfo.ReadInfo_PrinterSetting(CLsLocal_UriTurn.PrinterInformationFolder, IntLocal_PrnNo, .Cls_Printer_SettingInfoList, _
                                                                    Mdl_NSDSystemCommonInformation.BlnPub_ResetStarting)
                                ' The names are set after both reads, so the standard pattern name
                                ' replaces any name the reads left.
                                .Cls_PPI_List(IntLocal_PrnNo).Str_Name = MethodClass.GetStdPattenName(IntLocal_PrnNo)
                                .Cls_Printer_SettingInfoList(IntLocal_PrnNo).Str_Name = MethodClass.GetStdPattenName(IntLocal_PrnNo)
                            Next
                        End Using
                        ClsLocal_PrinterInfo = Nothing

                    End With

                    ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouColumn).Cls_RunInfo(i) = New NSDPrinterInfo.RunInfoEntry
                    With ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouColumn).Cls_RunInfo(i)
                        .Str_DenpyouPaperName = "ターンアラウンド用 " & ArrLst_DenpyouStyle(i)
                        ReDim .Str_DenpyouPictureFileName(1 - 1)

                        ' Only styles 0 to 7 get sizes, rotation and an image; any further style
                        ' keeps just its name and an empty one-slot picture array. Picture size
                        ' always equals paper size. For example, style 4 is 10.5 by 5 inches with
                        ' image 22, and style 7 is 12 by 10 inches with image 25.
                        Select Case i
                            Case 0
                                .Sng_PaperSize_Inch_Width = 11.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 11.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind

                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(18)
                            Case 1
                                .Sng_PaperSize_Inch_Width = 11.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 11.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind

                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(19)
                            Case 2
                                .Sng_PaperSize_Inch_Width = 10.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 10.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind

                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(20)
                            Case 3
                                .Sng_PaperSize_Inch_Width = 11.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 11.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind

                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(21)
                            Case 4
                                .Sng_PaperSize_Inch_Width = 10.5!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 10.5!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind

                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(22)
                            Case 5
                                .Sng_PaperSize_Inch_Width = 11.4!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 11.4!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind

                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(23)
                            Case 6
                                .Sng_PaperSize_Inch_Width = 12.0!
                                .Sng_PaperSize_Inch_Height = 6.0!
                                .Sng_Picture_PaperSize_Inch_Width = 12.0!
                                .Sng_Picture_PaperSize_Inch_Height = 6.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind

                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(24)
                            Case 7
                                .Sng_PaperSize_Inch_Width = 12.0!
                                .Sng_PaperSize_Inch_Height = 10.0!
                                .Sng_Picture_PaperSize_Inch_Width = 12.0!
                                .Sng_Picture_PaperSize_Inch_Height = 10.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind

                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(25)
                        End Select
                    End With

                Next
            Else
                ' The guard on an empty print info array leaves the folder Nothing, and that value
                ' is then passed to the read below.
                If ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                    StrLocal_Denpyou_PrinterInfoFolder = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
                End If
            End If
            ' The kind object shares the same run-info entry object as the shared array, whichever
            ' branch ran.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouColumn)

            Dim LocalConst_TantouHeaderTable As TableNo = TableNo.Tbl_UriageDenpyou
            Dim LocalConst_TantouMeisaiTable As TableNo = TableNo.Tbl_UriageMeisai
            Dim LocalConst_TantouHMFTable As TableNo = TableNo.Tbl_Unknown


            Dim LocalConst_TantouHeaderMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(LocalConst_TantouHeaderTable, IntLocal_DenpyouColumn, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim LocalConst_TantouMeisaiMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(LocalConst_TantouMeisaiTable, IntLocal_DenpyouColumn, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim LocalConst_TantouHMFMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(LocalConst_TantouHMFTable, IntLocal_DenpyouColumn, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim LocalConst_Denpyou_Meisai_View_Max_Count_byOne As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(LocalConst_DenpyouKind, 0)

            Dim LocalConst_CSVInfoLineCount As Integer  'ファイル内行数

            ' The line count is header fields plus detail fields times visible detail rows plus
            ' the third table's fields. For example, 30 + 10 × 5 + 0 = 80 lines.
            LocalConst_CSVInfoLineCount = LocalConst_TantouHeaderMaxCount + _
                                            LocalConst_TantouMeisaiMaxCount * LocalConst_Denpyou_Meisai_View_Max_Count_byOne + _
                                            LocalConst_TantouHMFMaxCount


            Dim LocalConst_HeaderMeisai1LineCol As Integer = LocalConst_TantouHeaderMaxCount + 1 'ヘッダ明細1行目への項目列数加算値

            Dim LocalConst_Detail_Copy_Minus_1_Count As Integer = LocalConst_TantouHeaderMaxCount + LocalConst_TantouMeisaiMaxCount * LocalConst_Denpyou_Meisai_View_Max_Count_byOne   'ヘッダ+明細-1行目 カラム数

            ' Pass 0 prepares the initial-file info and pass 1 the file info; each is created on
            ' the kind object if missing, then worked on through the same local.
            For i As Integer = 0 To 1
                Dim ClsLocal_ReadInfo As NSD_Denpyo_ReadData_Info = Nothing
                Select Case i
                    Case 0
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLocal_ReadInfo = ClsRef_DKind.Cls_Read_InitFileInfo

                    Case 1
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLocal_ReadInfo = ClsRef_DKind.Cls_Read_FileInfo

                End Select

                If ClsPub_SystemTableWrite Is Nothing = False Then
                    ' Nothing is passed as the name here, unlike Init_Turnaround_ReadData_Info,
                    ' which passes the style name.
                    Call Init_CSVInfo(ClsLocal_ReadInfo, IntLocal_DenpyouColumn, LocalConst_CSVInfoLineCount, Nothing)
                End If


                Select Case i
                    Case 0

                    Case 1

                        ' Only the file info is loaded from disk, using the last style's printer
                        ' folder; the initial info keeps what Init_CSVInfo set up.
                        Call ClsLocal_Denpyou.ReadInfo_DenpyouReadData(StrLocal_Denpyou_PrinterInfoFolder, ClsLocal_ReadInfo, Mdl_NSDSystemCommonInformation.BlnPub_ResetStarting, False)

                        ' Assigned back so the kind object holds whatever object the local refers
                        ' to after the read.
                        ClsRef_DKind.Cls_Read_FileInfo = ClsLocal_ReadInfo

                End Select

                'ターンアラウンドは自動計算項目あり！
                If ClsLocal_ReadInfo.Cls_Csv_Info Is Nothing = False Then
                    ' On pass 1 this runs after the read, so the settings are applied to the
                    ' loaded CSV info.
                    Call Init_SetAutoCalcInfo_Turnaround(ClsLocal_ReadInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If

                Select Case i
                    Case 0
                        ' Only the initial info gets this per-object call inside the loop; the
                        ' overload taking the whole kind object runs once after both passes.
                        Call Init_ReadDataInfo_Turnaround(ClsRef_DKind.Cls_Read_InitFileInfo)

                    Case 1
                End Select
            Next

            Call Init_ReadDataInfo_Turnaround(ClsRef_DKind)

            ' Leaving here still runs the Finally block.
            Exit Sub


        Catch ex As Exception

        Finally
            ' Releases the helper on every exit path, including after a discarded exception.
            ClsLocal_Denpyou = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds one read-data object's CSV layout for a single style, using the same column and the
    ''' same line-count formula as Init_Turnaround.
    ''' </summary>
    Public Sub Init_Turnaround_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info, ByVal IntVal_DenpyouStyle As Integer)
        Dim ClsLocal_Denpyou As NSD_DenpyoDataInfo = Nothing

        Try
            ClsLocal_Denpyou = New NSD_DenpyoDataInfo

            Const IntLocal_DenpyouColumn As Integer = 9
            Const LocalConst_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround

            Dim LocalConst_TantouHeaderTable As TableNo = TableNo.Tbl_UriageDenpyou
            Dim LocalConst_TantouMeisaiTable As TableNo = TableNo.Tbl_UriageMeisai
            Dim LocalConst_TantouHMFTable As TableNo = TableNo.Tbl_Unknown


            Dim LocalConst_TantouHeaderMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(LocalConst_TantouHeaderTable, IntLocal_DenpyouColumn, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim LocalConst_TantouMeisaiMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(LocalConst_TantouMeisaiTable, IntLocal_DenpyouColumn, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim LocalConst_TantouHMFMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(LocalConst_TantouHMFTable, IntLocal_DenpyouColumn, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim LocalConst_Denpyou_Meisai_View_Max_Count_byOne As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(LocalConst_DenpyouKind, 0)

            Dim LocalConst_CSVInfoLineCount As Integer  'ファイル内行数

            LocalConst_CSVInfoLineCount = LocalConst_TantouHeaderMaxCount + _
                                            LocalConst_TantouMeisaiMaxCount * LocalConst_Denpyou_Meisai_View_Max_Count_byOne + _
                                            LocalConst_TantouHMFMaxCount

            ' Style names are looked up again here, so the index is checked against the current
            ' list.
            Dim ArrLst_DenpyouStyle As ArrayList = ClsLocal_Denpyou.GetDenpyouExclusiveName(LocalConst_DenpyouKind, False)

            Dim StrLocal_StyleName As String = "ターンアラウンド用 "
            ' An index at or past the style count leaves the name as the bare prefix. For example,
            ' index 9 with 8 styles gives just "ターンアラウンド用 ".
            If ArrLst_DenpyouStyle.Count > IntVal_DenpyouStyle Then
                StrLocal_StyleName &= ArrLst_DenpyouStyle(IntVal_DenpyouStyle)
            End If

            Call Init_CSVInfo(ClsRef_Read_FileInfo, IntLocal_DenpyouColumn, LocalConst_CSVInfoLineCount, StrLocal_StyleName)
            ' Auto-calculation settings are applied right after the CSV info is built, as in
            ' Init_Turnaround. No file is read here.
            Call Init_SetAutoCalcInfo_Turnaround(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)

        Catch ex As Exception
        Finally
            ' Releases the helper even when an exception was discarded.
            ClsLocal_Denpyou = Nothing
        End Try

    End Sub

#End Region
End Module
