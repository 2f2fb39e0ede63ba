' Sets up the slip type labelled 百貨店 [仕入伝票] (Hyakaten01) and keeps its state in module-level
' ClsPub_ fields. Init_Hyakaten01 fills a kind-control object in order: folders and kind codes,
' then the shared header and detail holders, then per-variant print layouts and page-1 run
' entries, and finally two read-data CSV descriptions. Its second pass loads the saved CSV
' description from the last variant's printer folder. Init_Hyakaten01_ReadData_Info rebuilds only
' the CSV description for one variant. Both use page 1 and the same field-count formula, and both
' discard any exception.
Imports NSDExceptionClass
Imports Menu.NSDSystemTable
Imports Menu.NSDSystemTableWrite
Imports NSDDenpyoImport
Imports Menu.NSDUriageDenpyou
Imports Menu.NSDPrinterPrintInfo
Imports NSDSystemCommonFunction
Imports NSDFrm_Class

Partial Module Mdl_SystemMain
#Region "  百貨店伝票  "

    ''' <summary>
    ''' 百貨店テーブル用ＣＳＶファイル情報初期化
    ''' </summary>
    Public Sub Init_Hyakaten01(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, StrVal_ImageFileName() As String)
        ' Used only to list variant names and load saved read data; the Finally block clears it.
        Dim ClsLoc_Denpyou As NSD_DenpyoDataInfo
        Try
            ClsLoc_Denpyou = New NSD_DenpyoDataInfo
            Dim IntLoc_Denpyou_Page As Integer
            IntLoc_Denpyou_Page = 1
            Dim IntLoc_DKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            IntLoc_DKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
            ' The shared instance is created on first use and reused after that, so its
            ' read-structure folder is the same on every call.
            If ClsPub_UriageDenpyou_Hyakaten01 Is Nothing Then
                ClsPub_UriageDenpyou_Hyakaten01 = New NSDUriage_Hyakaten01
            End If
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Hyakaten01.DenpyoReadStructureInformationFolder
            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

            ' Runs after the folder, kind and style fields above are set on the kind object.
            Init_DenpyouKind(ClsRef_DKind)
            ' The shared header holder and the six detail holders are created only when missing,
            ' so data they already hold survives repeated calls.
            If ClsPub_UriageDenpyou_Header_Hyakaten01_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_Hyakaten01_Data = New NSDTbl_Uriage_Header_Hyakaten01_Info
            End If
            If ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data Is Nothing Then
                ' An upper bound of 6 - 1 gives six detail holders, indices 0 to 5.
                ReDim ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data(6 - 1)
                For intLoc_LP As Integer = 0 To ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data(intLoc_LP) = New NSDTbl_Uriage_Meisai_Hyakaten01_Info
                Next
            End If

            Dim StrLoc_InfoFolder As String = Nothing
            ' Print information is built only on the first call. When the array already exists and
            ' is non-empty, only the last variant's folder is reused. When it exists but is empty,
            ' neither branch runs and StrLoc_InfoFolder stays Nothing.
            If ClsRef_DKind.Cls_PrintInfo Is Nothing Then
                '印刷時にパソコンにインストールされているプリンタ
                Init_DenpyouPRunInfo(IntLoc_Denpyou_Page)
                ' Each entry in this name list is one slip variant. Its index picks the style
                ' number, the paper name suffix, the paper size and the image file below.
                Dim LocarrayList As System.Collections.ArrayList
                LocarrayList = ClsLoc_Denpyou.GetDenpyouExclusiveName(IntLoc_DKind, False)

                ' Both arrays are sized from the same list, so print entry i and run entry i
                ' describe the same variant. With an empty list the bound is -1, the arrays are
                ' empty and the loop does nothing.
                ReDim ClsRef_DKind.Cls_PrintInfo(LocarrayList.Count - 1)
                ReDim ClsPub_Denpyou_PRunInfo(IntLoc_Denpyou_Page).Cls_RunInfo(LocarrayList.Count - 1)
                For intLoc_LP As Integer = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1
                    ClsRef_DKind.Cls_PrintInfo(intLoc_LP) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
                    With ClsRef_DKind.Cls_PrintInfo(intLoc_LP)
                        If .Cls_PPI_InitData Is Nothing Then
                            .Cls_PPI_InitData = New NSD_P_LayoutInfo
                        End If
                        ' Bound 10 gives eleven layout slots and eleven printer-setting slots,
                        ' indices 0 to 10. The inner loop walks all of them.
                        ReDim Preserve .Cls_PPI_List(10)
                        ReDim Preserve .Cls_Printer_SettingInfoList(10)
                        ' A fresh object is made for each variant. Its style number is set before
                        ' the folder and item defaults are read from it.
                        Dim ClsLoc_Uriage As New NSDUriage_Hyakaten01
                        ClsLoc_Uriage.Init_DenpyouStyleNo(intLoc_LP)
                        .Str_PaperName = "百貨店 [仕入伝票] " & LocarrayList(intLoc_LP)
                        .Str_PrinterInformationFolder = ClsLoc_Uriage.PrinterInformationFolder
                        ' After the loop this holds the last variant's folder, and the read-data
                        ' load below uses it. If this block was skipped, it is taken from the last variant.
                        StrLoc_InfoFolder = .Str_PrinterInformationFolder
                        Dim ClsLoc_PrintInfo As New NSDPrinterInfo
                        Using ClsLoc_StdInfo As New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
                            ' The shared default layout is filled once per variant. Each of the
                            ' eleven slots then gets its own defaults before saved values are read
                            ' over it.
                            ClsLoc_Uriage.Init_Item(.Cls_PPI_InitData, intLoc_LP)
                            For intLoc_ListLP As Integer = 0 To .Cls_PPI_List.Length - 1
                                ClsLoc_Uriage.Init_Item(.Cls_PPI_List(intLoc_ListLP), intLoc_LP)

                                '印刷情報
                                ClsLoc_PrintInfo.ReadInfo_PrinterLayOut(ClsLoc_Uriage.PrinterInformationFolder, intLoc_ListLP, .Cls_PPI_List, .Cls_PPI_InitData, BlnPub_ResetStarting)
                                '印刷情報
                                .Cls_Printer_SettingInfoList(intLoc_ListLP) = New NSDPrinterInfo.SettingInfo
                                ' Layout and printer settings for this slot both come from the
                                ' variant's printer folder and the slot index.
                                ' BlnPub_ResetStarting is passed to both reads.
                                ClsLoc_PrintInfo.ReadInfo_PrinterSetting(ClsLoc_Uriage.PrinterInformationFolder, intLoc_ListLP, .Cls_Printer_SettingInfoList, BlnPub_ResetStarting)

                                ' The layout slot and the setting slot both get the standard
                                ' pattern name for this index, replacing any name the reads left
                                ' in them.
                                .Cls_PPI_List(intLoc_ListLP).Str_Name = ClsLoc_StdInfo.GetStdPattenName(intLoc_ListLP)
                                .Cls_Printer_SettingInfoList(intLoc_ListLP).Str_Name = ClsLoc_StdInfo.GetStdPattenName(intLoc_ListLP)

                            Next
                        End Using
                        ClsLoc_PrintInfo = Nothing
                    End With
                    '印刷
                    ClsPub_Denpyou_PRunInfo(IntLoc_Denpyou_Page).Cls_RunInfo(intLoc_LP) = New NSDPrinterInfo.RunInfoEntry
                    ' The run entry for page 1 holds what printing needs for this variant: paper
                    ' name, size, rotation, image file and a link back to the kind object.
                    With ClsPub_Denpyou_PRunInfo(IntLoc_Denpyou_Page).Cls_RunInfo(intLoc_LP)
                        .Str_DenpyouPaperName = "百貨店 [仕入伝票] " & LocarrayList(intLoc_LP)
                        ' One picture file per variant, so the array has a single element at index
                        ' 0.
                        ReDim .Str_DenpyouPictureFileName(0)
                        ' Each index sets paper size and picture size to the same values with no
                        ' rotation, and takes the image file at the same index. For example, index
                        ' 2 gets 11 x 5 inches, index 8 gets 10.42 x 5, and index 0 gets 10 x 5.
                        ' StrVal_ImageFileName needs an entry for each variant handled here. Any
                        ' index above 8 keeps only its name and an empty picture slot.
                        Select Case intLoc_LP
                            Case 0
                                .Sng_PaperSize_Inch_Width = 10
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 10
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(0)
                            Case 1
                                .Sng_PaperSize_Inch_Width = 10
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 10
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(1)
                            ' Index 2 and index 6 are the two variants whose paper is 11 inches
                            ' wide.
                            Case 2
                                .Sng_PaperSize_Inch_Width = 11
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 11
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(2)


                            Case 3
                                .Sng_PaperSize_Inch_Width = 10
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 10
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(3)
                            Case 4
                                .Sng_PaperSize_Inch_Width = 10
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 10
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(4)
                            Case 5
                                .Sng_PaperSize_Inch_Width = 10
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 10
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(5)
                            Case 6
                                .Sng_PaperSize_Inch_Width = 11
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 11
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(6)

                            Case 7
                                .Sng_PaperSize_Inch_Width = 10
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 10
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(7)
                            Case 8
                                ' Index 8 is the only variant with a fractional width.
                                .Sng_PaperSize_Inch_Width = 10.42
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 10.42
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(8)
                        End Select
                    End With

                Next


            ElseIf ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                ' The first call stored each variant's printer folder in
                ' Str_PrinterInformationFolder. This takes the last one, matching the folder the
                ' loop above leaves behind.
                StrLoc_InfoFolder = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
            End If
            ' Runs in both branches. The kind object points at whatever page-1 run information the
            ' module holds at this moment.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(IntLoc_Denpyou_Page)

            Dim IntLoc_Uriage_Header_TableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim IntLoc_Uriage_Meisai_TableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' The footer count is requested with Tbl_Unknown as its table number.
            Dim IntLoc_Uriage_Footer_TableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
            '----------------------------------------------
            '項目数取得 ヘッダー
            Dim IntLoc_Denpyou_Header_Count As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLoc_Uriage_Header_TableNo _
                                                                    , IntLoc_Denpyou_Page, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '----------------------------------------------
            '項目数取得 明細
            Dim IntLoc_Denpyou_Meisai_Count As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLoc_Uriage_Meisai_TableNo _
                                                                    , IntLoc_Denpyou_Page, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '----------------------------------------------
            '項目数取得 フッター
            Dim IntLoc_Denpyou_Footer_Count As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLoc_Uriage_Footer_TableNo _
                                                                    , IntLoc_Denpyou_Page, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' This is the number of detail rows per slip for this kind, with 0 passed as the
            ' second argument.
            Dim IntLoc_Denpyou_Meisai_Max_Count As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntLoc_DKind, 0)
            ' Total CSV field count is header fields plus detail fields times detail rows, plus
            ' footer fields. For example, 20 header fields, 8 detail fields, 6 rows and 0 footer
            ' fields give 20 + 8 * 6 + 0 = 68.
            Dim IntLoc_Denpyou_Count As Integer = IntLoc_Denpyou_Header_Count + IntLoc_Denpyou_Meisai_Count * IntLoc_Denpyou_Meisai_Max_Count + IntLoc_Denpyou_Footer_Count


            ' Pass 0 prepares the default read description, Cls_Read_InitFileInfo. Pass 1 prepares
            ' the saved one, Cls_Read_FileInfo. Each is created if missing, then both are filled
            ' the same way.
            For intLoc_LP As Integer = 0 To 1
                Dim ClsLoc_Read_ReadDataInfo As NSD_Denpyo_ReadData_Info = Nothing
                Select Case intLoc_LP
                    Case 0
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLoc_Read_ReadDataInfo = ClsRef_DKind.Cls_Read_InitFileInfo
                    Case 1
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLoc_Read_ReadDataInfo = ClsRef_DKind.Cls_Read_FileInfo
                End Select
                ' Init_CSVInfo runs with the computed field count and no slip name, resetting the
                ' CSV layout before anything is read into it.
                If ClsPub_SystemTableWrite IsNot Nothing Then
                    Init_CSVInfo(ClsLoc_Read_ReadDataInfo, IntLoc_Denpyou_Page, IntLoc_Denpyou_Count, Nothing)
                End If
                Select Case intLoc_LP
                    Case 0
                    Case 1
                        '----------------------------------------
                        ClsLoc_Denpyou.ReadInfo_DenpyouReadData(StrLoc_InfoFolder, ClsLoc_Read_ReadDataInfo, BlnPub_ResetStarting, False)
                        ' Stores whatever object the read left in the local variable back on the
                        ' kind object, so the kind object refers to the loaded result.
                        ClsRef_DKind.Cls_Read_FileInfo = ClsLoc_Read_ReadDataInfo
                        '----------------------------------------
                        '自動計算
                End Select
                ' Auto-calculation settings are applied only after the CSV layout exists. On pass
                ' 1 this is after the saved data has been loaded.
                If ClsLoc_Read_ReadDataInfo.Cls_Csv_Info IsNot Nothing Then
                    Init_SetAutoCalcInfo_Hyakaten01(ClsLoc_Read_ReadDataInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If
                Select Case intLoc_LP
                    Case 0
                        ' Only the default description gets this extra setup. The loaded
                        ' description keeps what was read from the folder.
                        Init_ReadDataInfo_Hyakaten01(ClsRef_DKind.Cls_Read_InitFileInfo)
                    Case 1

                End Select
            Next

            ' After both descriptions are ready, the overload that takes the whole kind object
            ' runs last.
            Init_ReadDataInfo_Hyakaten01(ClsRef_DKind)
            '----------------------------------
        Catch ex As Exception
        Finally
            ' The local reference is released whether initialisation finished or an exception was
            ' discarded.
            ClsLoc_Denpyou = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the CSV description of one existing read-data object for the variant at
    ''' IntVal_DenpyouStyle. It does not touch print or run information. Any exception is discarded,
    ''' leaving the object as far as it got.
    ''' </summary>
    Public Sub Init_Hyakaten01_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info, ByVal IntVal_DenpyouStyle As Integer)
        Try
            Dim ClsLoc_Denpyou As New NSD_DenpyoDataInfo
            Dim IntLoc_Denpyou_Page As Integer
            IntLoc_Denpyou_Page = 1
            Dim IntLoc_DKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            IntLoc_DKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01


            ' These table numbers and the count formula below mirror Init_Hyakaten01, so both
            ' methods give the same field count. Changing one without the other would give
            ' different CSV layouts for the same kind.
            Dim IntLoc_Uriage_Header_TableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim IntLoc_Uriage_Meisai_TableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai

            Dim IntLoc_Uriage_Footer_TableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
            '----------------------------------------------
            '項目数取得 ヘッダー
            Dim IntLoc_Denpyou_Header_Count As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(
                                                                    IntLoc_Uriage_Header_TableNo, IntLoc_Denpyou_Page, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '----------------------------------------------
            '項目数取得 明細
            Dim IntLoc_Denpyou_Meisai_Count As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(
                                                                    IntLoc_Uriage_Meisai_TableNo, IntLoc_Denpyou_Page, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '----------------------------------------------
            '項目数取得 フッター
            Dim IntLoc_Denpyou_Footer_Count As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(
                                                                    IntLoc_Uriage_Footer_TableNo, IntLoc_Denpyou_Page, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim IntLoc_Denpyou_Meisai_Max_Count As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntLoc_DKind, 0)
            ' Same header + detail x rows + footer total used in Init_Hyakaten01.
            Dim IntLoc_Denpyou_Count As Integer = IntLoc_Denpyou_Header_Count + IntLoc_Denpyou_Meisai_Count * IntLoc_Denpyou_Meisai_Max_Count + IntLoc_Denpyou_Footer_Count
            Dim LocarrayList As System.Collections.ArrayList
            LocarrayList = ClsLoc_Denpyou.GetDenpyouExclusiveName(IntLoc_DKind, False)
            Dim StrLoc_DenpyouName As String = "百貨店 [仕入伝票] "
            ' The variant name is appended only when the index is inside the list. With nine
            ' names, style 9 leaves just the base label. A negative index passes this test, fails
            ' on lookup, and ends the method before Init_CSVInfo.
            If LocarrayList.Count > IntVal_DenpyouStyle Then
                StrLoc_DenpyouName &= LocarrayList(IntVal_DenpyouStyle)
            End If
            ' Unlike Init_Hyakaten01, which passes Nothing, this passes the composed slip name to
            ' Init_CSVInfo.
            Init_CSVInfo(ClsRef_Read_FileInfo, IntLoc_Denpyou_Page, IntLoc_Denpyou_Count, StrLoc_DenpyouName)

            ' There is no Nothing check on Cls_Csv_Info here. If Init_CSVInfo left it unset, the
            ' resulting exception is discarded by the Catch block.
            Init_SetAutoCalcInfo_Hyakaten01(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)


        Catch ex As Exception
        Finally
        End Try
    End Sub

#End Region
End Module
