' Prepares the Kagu sales slip kind so the menu can show it and print it, and builds its read-data
' layout. Init_Kagu fills the caller's kind-control object. It creates the module-level slip,
' header and detail objects if they are missing. It builds one print-info entry per exclusive name
' returned for the Kagu header kind and links them to print-run slot 3. It then sizes and loads
' the initial and file read-data objects. Init_Kagu_ReadData_Info repeats the same field-count
' calculation to rebuild one read-data object for a chosen style. Field counts come from
' ClsPub_SystemTableWrite, so it has to be set before either routine runs.
Option Strict Off
Option Explicit On

Partial Module Mdl_SystemMain

    ''' <summary>
    ''' StrVal_ImageFileName needs an element at index 10, because the first style's picture name is
    ''' taken from it. Every exception is caught and dropped, so a failure partway through leaves
    ''' ClsRef_DKind partly filled and gives the caller no signal.
    ''' </summary>
    Public Sub Init_Kagu(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal StrVal_ImageFileName() As String)
        Dim ClsLoc_CYRIBEXDenpyou As CYRIBEX_DenpyoDataInfo
        Try
            ClsLoc_CYRIBEXDenpyou = New CYRIBEX_DenpyoDataInfo

            ' Slot 3 is used both as the index into ClsPub_Denpyou_PRunInfo and as the slip number
            ' for the field-count queries. Init_Kagu_ReadData_Info uses the same 3, so the two
            ' routines must stay in step.
            Dim IntLoc_PrintDenpyouNo As Integer = 3
            Dim CyribexLoc_DenpyouHeaderKind As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
            Dim StrLoc_PrinterInfoFileName As String

            ' The slip object is module-level and is created only once, then reused by later
            ' calls. Its structure folder is copied into the kind object before Init_DenpyouKind
            ' resets that field.
            If ClsPub_UriageDenpyou_Kagu Is Nothing Then
                ClsPub_UriageDenpyou_Kagu = New CYRIBEXUriageDenpyou.NSDUriage_Kagu
            End If

            'メニュー表示のため伝票種類クラスのイニシャライズ
            '------------------------------------------------
            '処理区分による情報読込フォルダの退避
            '変数初期化のため伝票種類クラスのイニシャライズで情報読込フォルダを初期化するため
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Kagu.DenpyoReadStructureInformationFolder
            ClsRef_DKind.Int_Kind = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
            ClsRef_DKind.Int_SaikenStyle = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage      '再建スタイルを登録する

            'メニュー表示のため伝票種類クラスのイニシャライズ
            Call Mdl_SystemMain.Init_DenpyouKind(ClsRef_DKind)

            If ClsPub_UriageDenpyou_Header_Kagu_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_Kagu_Data = New CYRIBEXSystemTable.NSDTbl_Uriage_Header_Kagu_Info
            End If

            ' The detail array gets six entries (ReDim (5) gives indices 0 to 5), and only when it
            ' is Nothing. An array that already exists is kept at whatever length it has.
            If ClsPub_UriageDenpyou_Meisai_Kagu_Data Is Nothing Then
                ReDim ClsPub_UriageDenpyou_Meisai_Kagu_Data(5)
                For IntCnt As Integer = 0 To ClsPub_UriageDenpyou_Meisai_Kagu_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_Kagu_Data(IntCnt) = New CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info
                Next
            End If

            ' Ends up holding the printer folder of the last print-info entry, from either branch
            ' below, and that folder is the source read at the file pass. If Cls_PrintInfo is an
            ' empty array, it stays Nothing.
            StrLoc_PrinterInfoFileName = Nothing

            With ClsRef_DKind
                ' Print info is built only on the first call. Later calls reuse it and only
                ' recover the folder, although run-info slot 3 is still attached at the end.
                If .Cls_PrintInfo Is Nothing Then
                    ' Called before slot 3 of ClsPub_Denpyou_PRunInfo is indexed by the ReDim
                    ' below.
                    Call Init_DenpyouPRunInfo(IntLoc_PrintDenpyouNo)
                    Dim ArrLoc_DenpyouExcName As ArrayList = ClsLoc_CYRIBEXDenpyou.GetDenpyouExclusiveName(CyribexLoc_DenpyouHeaderKind, False)

                    ' Print-info and run-info arrays both get one entry per exclusive name. For
                    ' example, two names give indices 0 and 1. An empty list gives Count - 1 = -1,
                    ' which makes zero-length arrays and skips the loop.
                    ReDim .Cls_PrintInfo(ArrLoc_DenpyouExcName.Count - 1)
                    ReDim ClsPub_Denpyou_PRunInfo(IntLoc_PrintDenpyouNo).Cls_RunInfo(ArrLoc_DenpyouExcName.Count - 1)

                    For IntCnt As Integer = 0 To .Cls_PrintInfo.Length - 1
                        .Cls_PrintInfo(IntCnt) = New CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
                        With .Cls_PrintInfo(IntCnt)
                            If .Cls_PPI_InitData Is Nothing Then
                                .Cls_PPI_InitData = New CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo
                            End If
                            ' ReDim Preserve (10) gives 11 layout slots and 11 setting slots, 0 to
                            ' 10, and keeps existing contents. The inner loop walks all 11.
                            ReDim Preserve .Cls_PPI_List(10)
                            ReDim Preserve .Cls_Printer_SettingInfoList(10)

                            Dim ClsLoc_UriageDenpyou As CYRIBEXUriageDenpyou.NSDUriage_Kagu
                            Dim ClsLoc_PrinterInfo As CYRIBEXPrinterInfo

                            ClsLoc_UriageDenpyou = New CYRIBEXUriageDenpyou.NSDUriage_Kagu
                            ' Selecting the style first makes PrinterInformationFolder and
                            ' Init_Item refer to this entry's style.
                            ClsLoc_UriageDenpyou.Init_DenpyouStyleNo(IntCnt)

                            .Str_PaperName = ArrLoc_DenpyouExcName(IntCnt)
                            .Str_PrinterInformationFolder = ClsLoc_UriageDenpyou.PrinterInformationFolder
                            StrLoc_PrinterInfoFileName = .Str_PrinterInformationFolder

                            ClsLoc_PrinterInfo = New CYRIBEXPrinterInfo

                            ' Using disposes the standard layout info once the 11 pattern names
                            ' have been read.
                            Using ClsLoc_PLayoutStdInfo As New CYRIBEXClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo

                                Call ClsLoc_UriageDenpyou.Init_Item(.Cls_PPI_InitData, IntCnt)
                                For IntCnt2 As Integer = 0 To .Cls_PPI_List.Length - 1
                                    ' Each layout slot is reset by Init_Item and then filled from
                                    ' the style's folder by index. The whole list and the initial
                                    ' data are passed, and BlnPub_ResetStarting is forwarded
                                    ' unchanged.
                                    Call ClsLoc_UriageDenpyou.Init_Item(.Cls_PPI_List(IntCnt2), IntCnt)
                                    Call ClsLoc_PrinterInfo.ReadInfo_PrinterLayOut(ClsLoc_UriageDenpyou.PrinterInformationFolder, IntCnt2, .Cls_PPI_List, .Cls_PPI_InitData, Mdl_CYRIBEXSystemCommonInformation.BlnPub_ResetStarting)

                                    ' The setting slot is replaced with a fresh SettingInfo each
                                    ' pass, dropping whatever ReDim Preserve kept, before
                                    ' ReadInfo_PrinterSetting fills it.
                                    .Cls_Printer_SettingInfoList(IntCnt2) = New CYRIBEXPrinterInfo.SettingInfo
                                    Call ClsLoc_PrinterInfo.ReadInfo_PrinterSetting(ClsLoc_UriageDenpyou.PrinterInformationFolder, IntCnt2, .Cls_Printer_SettingInfoList, Mdl_CYRIBEXSystemCommonInformation.BlnPub_ResetStarting)

                                    ' Both the layout and the setting at the same index get the
                                    ' standard pattern name, overwriting any name the reads set.
                                    .Cls_PPI_List(IntCnt2).Str_Name = ClsLoc_PLayoutStdInfo.GetStdPattenName(IntCnt2)
                                    .Cls_Printer_SettingInfoList(IntCnt2).Str_Name = ClsLoc_PLayoutStdInfo.GetStdPattenName(IntCnt2)
                                Next
                            End Using
                            ClsLoc_PrinterInfo = Nothing
                        End With

                        '印刷用情報クラスの設定
                        ClsPub_Denpyou_PRunInfo(IntLoc_PrintDenpyouNo).Cls_RunInfo(IntCnt) = New CYRIBEXPrinterInfo.RunInfoEntry

                        With ClsPub_Denpyou_PRunInfo(IntLoc_PrintDenpyouNo).Cls_RunInfo(IntCnt)
                            .Str_DenpyouPaperName = ArrLoc_DenpyouExcName(IntCnt)
                            ReDim .Str_DenpyouPictureFileName(0)
                            ' Only style 0 gets the 11 x 5 inch paper and picture size, zero
                            ' rotation, the back-reference to the kind object and a picture file.
                            ' Other styles keep defaults, with a one-element picture array holding
                            ' Nothing.
                            If IntCnt = 0 Then
                                .Sng_PaperSize_Inch_Width = 11              '用紙サイズを設定
                                .Sng_PaperSize_Inch_Height = 5              '用紙サイズを設定
                                .Sng_Picture_PaperSize_Inch_Width = 11      '画像用紙サイズを設定
                                .Sng_Picture_PaperSize_Inch_Height = 5      '画像用紙サイズを設定
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(10)
                            End If
                        End With
                    Next
                ' Reuse path: takes the last entry's folder, which matches what the first-call
                ' loop leaves behind.
                ElseIf .Cls_PrintInfo.Length > 0 Then
                    StrLoc_PrinterInfoFileName = .Cls_PrintInfo(.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
                End If

                ' Attached on every call, whichever branch ran.
                ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(IntLoc_PrintDenpyouNo)
            End With

            Dim CYRIBEXHeaderTableNo As CYRIBEXSystemTable.TableNo
            Dim CYRIBEXMeisaiTableNo As CYRIBEXSystemTable.TableNo
            Dim CYRIBEXFooterTableNo As CYRIBEXSystemTable.TableNo

            Dim IntLoc_HeaderCount As Integer
            Dim IntLoc_MeisaiCount As Integer
            Dim IntLoc_FooterCount As Integer
            Dim IntLoc_AllCnt As Integer
            Dim IntLoc_Index As Integer

            CYRIBEXHeaderTableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            CYRIBEXMeisaiTableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
            CYRIBEXFooterTableNo = CYRIBEXSystemTable.TableNo.Tbl_Unknown
            IntLoc_HeaderCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEXHeaderTableNo, IntLoc_PrintDenpyouNo, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_MeisaiCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEXMeisaiTableNo, IntLoc_PrintDenpyouNo, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_FooterCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEXFooterTableNo, IntLoc_PrintDenpyouNo, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            IntLoc_AllCnt = ClsPub_SystemTableWrite.GetMaxMeisaiCount(CyribexLoc_DenpyouHeaderKind, 0)
            ' Total CSV field count is header + detail fields × maximum detail rows + footer. For
            ' example, header 20, detail 8, 6 rows and footer 0 give 20 + 48 + 0 = 68.
            IntLoc_AllCnt = IntLoc_HeaderCount + (IntLoc_MeisaiCount * IntLoc_AllCnt) + IntLoc_FooterCount

            ' Pass 0 fills the initial read info and pass 1 fills the file read info. Each is
            ' created only when missing.
            For IntLoc_Index = 0 To 1
                Dim ClsLoc_ReadData As CYRIBEX_Denpyo_ReadData_Info = Nothing
                Select Case IntLoc_Index
                    Case 0
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New CYRIBEX_Denpyo_ReadData_Info
                        End If
                        ClsLoc_ReadData = ClsRef_DKind.Cls_Read_InitFileInfo
                    Case 1
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_FileInfo = New CYRIBEX_Denpyo_ReadData_Info
                        End If
                        ClsLoc_ReadData = ClsRef_DKind.Cls_Read_FileInfo
                End Select

                If ClsPub_SystemTableWrite IsNot Nothing Then
                    ' The kind name is Nothing here, while Init_Kagu_ReadData_Info passes the
                    ' style's exclusive name.
                    Call Mdl_SystemMain.Init_CSVInfo(ClsLoc_ReadData, IntLoc_PrintDenpyouNo, IntLoc_AllCnt, Nothing)
                End If
                If IntLoc_Index = 1 Then
                    ' Only the file read info loads saved data, taken from the last print entry's
                    ' folder. The result is stored back into the kind object.
                    Call ClsLoc_CYRIBEXDenpyou.ReadInfo_DenpyouReadData(StrLoc_PrinterInfoFileName, ClsLoc_ReadData, Mdl_CYRIBEXSystemCommonInformation.BlnPub_ResetStarting, False)
                    ClsRef_DKind.Cls_Read_FileInfo = ClsLoc_ReadData
                End If

                ' Auto-calc settings are applied only when CSV info exists after the steps above.
                If ClsLoc_ReadData.Cls_Csv_Info IsNot Nothing Then
                    Call Init_SetAutoCalcInfo_Kagu(ClsLoc_ReadData.Cls_Csv_Info, CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting)

                End If
                Select Case IntLoc_Index
                    Case 0
                        ' Only the initial read info is finished inside the loop, after its
                        ' auto-calc setup. The file read info is finished after the loop by the
                        ' overload that takes the whole kind object.
                        Call Mdl_SystemMain.Init_ReadDataInfo_Kagu(ClsRef_DKind.Cls_Read_InitFileInfo)
                    Case 1
                End Select
            Next
            Call Init_ReadDataInfo_Kagu(ClsRef_DKind)
        Catch ex As Exception

        Finally

            ' Runs whether or not an exception was caught, releasing the local data-info
            ' reference.
            ClsLoc_CYRIBEXDenpyou = Nothing

        End Try
    End Sub

    'Init_Kagu_ReadData_Info（家具_ReadData_Info）
    Public Sub Init_Kagu_ReadData_Info(ByRef ClsRef_Read_FileInfo As CYRIBEX_Denpyo_ReadData_Info _
                                  , ByVal IntVal_DenpyouStyle As Integer)
        ' Rebuilds one read-data object for the given style with the same field total as
        ' Init_Kagu. Unlike Init_Kagu, it rethrows any exception to the caller.
        Try
            Dim ClsLoc_CYRIBEXDenpyou As New CYRIBEX_DenpyoDataInfo
            Dim IntLoc_PrintDenpyouNo As Integer = 3
            Dim CyribexLoc_DenpyouHeaderKind As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu

            Dim CYRIBEXHeaderTableNo As CYRIBEXSystemTable.TableNo
            Dim CYRIBEXMeisaiTableNo As CYRIBEXSystemTable.TableNo
            Dim CYRIBEXFooterTableNo As CYRIBEXSystemTable.TableNo

            Dim IntLoc_HeaderCount As Integer
            Dim IntLoc_MeisaiCount As Integer
            Dim IntLoc_FooterCount As Integer
            Dim IntLoc_AllCnt As Integer

            CYRIBEXHeaderTableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            CYRIBEXMeisaiTableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
            CYRIBEXFooterTableNo = CYRIBEXSystemTable.TableNo.Tbl_Unknown

            IntLoc_HeaderCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEXHeaderTableNo, IntLoc_PrintDenpyouNo, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_MeisaiCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEXMeisaiTableNo, IntLoc_PrintDenpyouNo, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_FooterCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEXFooterTableNo, IntLoc_PrintDenpyouNo, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            IntLoc_AllCnt = ClsPub_SystemTableWrite.GetMaxMeisaiCount(CyribexLoc_DenpyouHeaderKind, 0)
            ' Same formula as in Init_Kagu: header + detail × maximum rows + footer.
            IntLoc_AllCnt = IntLoc_HeaderCount + (IntLoc_MeisaiCount * IntLoc_AllCnt) + IntLoc_FooterCount

            '-------------------------------------
            '伝票表示名による伝票種類名の取得
            Dim ArrLoc_DenpyouExcName As ArrayList = ClsLoc_CYRIBEXDenpyou.GetDenpyouExclusiveName(CyribexLoc_DenpyouHeaderKind, False)
            '伝票種類名による切替変数の設定
            Dim StrLoc_KindName As String = Nothing
            ' A style index at or past the list size leaves the kind name Nothing. For example,
            ' two names with style 2 pass no name. A negative style passes the test, so the
            ' ArrayList index throws and the exception is rethrown.
            If ArrLoc_DenpyouExcName.Count > IntVal_DenpyouStyle Then
                ' Concatenating onto Nothing yields just the name as a string.
                StrLoc_KindName = StrLoc_KindName & ArrLoc_DenpyouExcName(IntVal_DenpyouStyle)
            End If
            '-------------------------------------

            Call Mdl_SystemMain.Init_CSVInfo(ClsRef_Read_FileInfo, IntLoc_PrintDenpyouNo, IntLoc_AllCnt, StrLoc_KindName)

            ' Auto-calc settings are reapplied right after the CSV info is rebuilt, in the same
            ' order as in Init_Kagu.
            Call Init_SetAutoCalcInfo_Kagu(ClsRef_Read_FileInfo.Cls_Csv_Info, CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
        Catch ex As Exception
            Throw

        Finally

        End Try
    End Sub

End Module
