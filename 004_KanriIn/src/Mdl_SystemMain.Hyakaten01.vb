' Sets up the Hyakaten01 slip kind. Init_Hyakaten01 fills a kind-control object with print
' layouts, printer settings, per-variant run entries and two read-data descriptions.
' Init_Hyakaten01_ReadData_Info builds only a read-data description for one variant. Both derive a
' slip's total column count from the header, line-item and dummy table field counts in
' ClsPub_SystemTableWrite, pass it to Init_CSVInfo and then load the auto-calculation settings.
' Module-level objects such as ClsPub_UriageDenpyou_Hyakaten01, the header and line-item data and
' ClsPub_Denpyou_PRunInfo are created on first use and shared by later calls. Every step runs
' inside a Try with an empty Catch, so a failure ends the routine quietly and leaves whatever was
' already filled in.
#Region "インポート"

#End Region

Partial Module Mdl_SystemMain

#Region "パブリック変数"

#End Region

#Region "伝票構造化集計用情報処理"

    ''' <summary>
    ''' 百貨店用集計ファイル(Compact1)情報の取得
    ''' </summary>
    Public Sub Init_Hyakaten01(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo,
                               StrVal_ImageFileName() As String)

        ' Declared before the Try so that the Finally block can release it whether or not a step
        ' throws.
        Dim ClsContDenpyou As NSD_DenpyoDataInfo = Nothing

        Try
            ClsContDenpyou = New NSD_DenpyoDataInfo

            Dim DenpyouHeader_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            Dim IntRef_DenpyoStyleMax As Integer 'P_Denpyo_Colms_FieldCount
            Dim IntVal_DenpyouStyle As Integer = 1

            Dim Tbl_DenpyoKind As NSDSystemTable.TableNo
            Dim TableFieldCount As Integer

            Dim TableMeisai_No As NSDSystemTable.TableNo
            Dim MeisaiMaxCount As Integer

            Dim Tbl_DummyKind As NSDSystemTable.TableNo
            Dim DummyTableFieldCount As Integer

            Dim MeisaiFieldCount As Integer

            Dim MeisaiStartColm As Integer
            Dim MeisaiEndColm As Integer

            ' This header kind selects the exclusive-name list, which decides how many print
            ' variants exist. It also selects the maximum line-item count used in the column total
            ' below.
            DenpyouHeader_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

            ' Created only on the first call; later calls reuse the same module-level object and
            ' read the folder setting from it.
            If ClsPub_UriageDenpyou_Hyakaten01 Is Nothing Then
                ClsPub_UriageDenpyou_Hyakaten01 = New NSDUriageDenpyou.NSDUriage_Hyakaten01
            End If

            ' The folder, kind and claim style are written into ClsRef_DKind before
            ' Init_DenpyouKind receives it, so keep these three assignments ahead of that call.
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Hyakaten01.DenpyoReadStructureInformationFolder
            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

            Call Init_DenpyouKind(ClsRef_DKind)

            If ClsPub_UriageDenpyou_Header_Hyakaten01_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_Hyakaten01_Data = New NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
            End If

            ' ReDim (5) gives six line-item slots, indices 0 to 5, and each gets a fresh object;
            ' an existing array is left as it is, whatever its length.
            If ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data Is Nothing Then
                ReDim ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data(5)
                For i As Integer = 0 To ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data(i) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info
                Next
            End If

            Dim StrWkVal_PrinterInfoFolder As String = Nothing

            ' Print layouts, printer settings and run entries are built only while Cls_PrintInfo
            ' is Nothing. On a later call with the same ClsRef_DKind they are kept, and
            ' StrWkVal_PrinterInfoFolder is taken from the last existing print entry.
            If ClsRef_DKind.Cls_PrintInfo Is Nothing Then

                ' Must run before the ReDim below, which indexes ClsPub_Denpyou_PRunInfo at style
                ' 1 and sizes its Cls_RunInfo array.
                Call Init_DenpyouPRunInfo(IntVal_DenpyouStyle)

                Dim ClsWkAryExclusiv As ArrayList

                '伝票固有名オブジェクトを取得
                ClsWkAryExclusiv = ClsContDenpyou.GetDenpyouExclusiveName(DenpyouHeader_Kind, False)

                ' Print entries and run entries are sized from the same exclusive-name count and
                ' filled at the same index i, so entry i of one matches entry i of the other. With
                ' an empty name list both become zero-length arrays, the loop is skipped and the
                ' printer folder stays Nothing.
                ReDim ClsRef_DKind.Cls_PrintInfo(ClsWkAryExclusiv.Count - 1)
                ReDim ClsPub_Denpyou_PRunInfo(IntVal_DenpyouStyle).Cls_RunInfo(ClsWkAryExclusiv.Count - 1)

                For i As Integer = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1
                    ClsRef_DKind.Cls_PrintInfo(i) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo

                    With ClsRef_DKind.Cls_PrintInfo(i)
                        If .Cls_PPI_InitData Is Nothing Then
                            .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                        End If
                        ' ReDim Preserve (10) yields 11 slots, indices 0 to 10; the inner loop
                        ' below fills one layout and one printer setting for each slot l.
                        ReDim Preserve .Cls_PPI_List(10)
                        ReDim Preserve .Cls_Printer_SettingInfoList(10)

                        Dim ClsWk_DenpyouTeikeiFileinfo As New NSDUriageDenpyou.NSDUriage_Hyakaten01

                        ' Called with variant index i before PrinterInformationFolder and
                        ' Init_Item are read from this instance.
                        ClsWk_DenpyouTeikeiFileinfo.Init_DenpyouStyleNo(i)

                        .Str_PaperName = "百貨店 [仕入伝票] " & ClsWkAryExclusiv.Item(i)
                        .Str_PrinterInformationFolder = ClsWk_DenpyouTeikeiFileinfo.PrinterInformationFolder

                        ' Overwritten on every pass, so after the loop it holds the last variant's
                        ' folder, which is later used to read the slip's saved read data.
                        StrWkVal_PrinterInfoFolder = .Str_PrinterInformationFolder

                        Dim ClsWk_PrinterInfo As New NSDPrinterInfo
                        Using StdPatten As New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
                            ' The initial layout is filled first because each
                            ' ReadInfo_PrinterLayOut call below receives it together with the
                            ' layout list.
                            Call ClsWk_DenpyouTeikeiFileinfo.Init_Item(.Cls_PPI_InitData, i)

                            For l As Integer = 0 To .Cls_PPI_List.Length - 1
                                Call ClsWk_DenpyouTeikeiFileinfo.Init_Item(.Cls_PPI_List(l), i)

                                ' Each slot l is read from the variant's folder using the slot
                                ' index, and BlnPub_ResetStarting is passed through to the read.
                                Call ClsWk_PrinterInfo.ReadInfo_PrinterLayOut(ClsWk_DenpyouTeikeiFileinfo.PrinterInformationFolder, l,
                                                                              .Cls_PPI_List, .Cls_PPI_InitData, BlnPub_ResetStarting)

                                .Cls_Printer_SettingInfoList(l) = New NSDPrinterInfo.SettingInfo
                                Call ClsWk_PrinterInfo.ReadInfo_PrinterSetting(ClsWk_DenpyouTeikeiFileinfo.PrinterInformationFolder, l,
                                                                               .Cls_Printer_SettingInfoList, BlnPub_ResetStarting)

                                ' Names are set after both reads, so the standard pattern name for
                                ' slot l replaces any name the reads left there.
                                .Cls_PPI_List(l).Str_Name = StdPatten.GetStdPattenName(l)
                                .Cls_Printer_SettingInfoList(l).Str_Name = StdPatten.GetStdPattenName(l)
                            Next
                        End Using
                        ClsWk_PrinterInfo = Nothing
                    End With

                    ClsPub_Denpyou_PRunInfo(IntVal_DenpyouStyle).Cls_RunInfo(i) = New NSDPrinterInfo.RunInfoEntry
                    With ClsPub_Denpyou_PRunInfo(IntVal_DenpyouStyle).Cls_RunInfo(i)
                        .Str_DenpyouPaperName = "百貨店 [仕入伝票] " & ClsWkAryExclusiv.Item(i)
                        ReDim .Str_DenpyouPictureFileName(0)
                        ' Only indices 0 to 8 have a case. Variants 2 and 6 use 11 by 5 inches,
                        ' variant 8 uses 10.42 by 5 and the rest use 10 by 5, with the image size
                        ' equal to the paper size and no rotation. StrVal_ImageFileName must hold
                        ' an entry for each index reached. A variant at index 9 or beyond keeps
                        ' the entry's default sizes, picture name and Obj_Info.
                        Select Case i
                            Case 0
                                .Sng_PaperSize_Inch_Width = 10.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 10.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(0)

                            Case 1
                                .Sng_PaperSize_Inch_Width = 10.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 10.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(1)

                            Case 2
                                .Sng_PaperSize_Inch_Width = 11.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 11.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(2)

                            Case 3
                                .Sng_PaperSize_Inch_Width = 10.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 10.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(3)

                            Case 4
                                .Sng_PaperSize_Inch_Width = 10.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 10.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(4)

                            Case 5
                                .Sng_PaperSize_Inch_Width = 10.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 10.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(5)

                            Case 6
                                .Sng_PaperSize_Inch_Width = 11.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 11.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(6)

                            Case 7
                                .Sng_PaperSize_Inch_Width = 10.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 10.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(7)

                            Case 8
                                .Sng_PaperSize_Inch_Width = 10.42!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 10.42!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(8)

                        End Select
                    End With
                Next
            ElseIf ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                ' When print entries already exist the loop is skipped, so the folder is taken
                ' from the last entry, which is the same folder the loop would have left.
                StrWkVal_PrinterInfoFolder = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
            End If

            ' Points the kind at the style-1 run information, either filled by the loop above or
            ' left by an earlier call.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(IntVal_DenpyouStyle)

            Tbl_DenpyoKind = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            TableMeisai_No = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Tbl_DummyKind = NSDSystemTable.TableNo.Tbl_Unknown

            ' Field counts are requested for style 1 with the text-box count style; Tbl_Unknown
            ' supplies the dummy table's share of the total.
            TableFieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_DenpyoKind, IntVal_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            MeisaiFieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableMeisai_No, IntVal_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            DummyTableFieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_DummyKind, IntVal_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            MeisaiMaxCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(DenpyouHeader_Kind, 0)

            ' Total columns are the header fields, plus one block of line-item fields per line,
            ' plus the dummy fields. For example, 20 header fields, 8 line-item fields, 6 lines
            ' and 2 dummy fields give 20 + 48 + 2 = 70.
            IntRef_DenpyoStyleMax = TableFieldCount + MeisaiFieldCount * MeisaiMaxCount + DummyTableFieldCount

            MeisaiStartColm = TableFieldCount + 1
            MeisaiEndColm = TableFieldCount + MeisaiFieldCount * MeisaiMaxCount

            Dim ClsWork_ReadInfo As NSD_Denpyo_ReadData_Info
            ' Pass 0 prepares the initial read data and pass 1 the read data loaded from file.
            ' Each object is created only if missing, and Init_CSVInfo receives the column total
            ' from above with no paper name.
            For i As Integer = 0 To 1
                ClsWork_ReadInfo = Nothing
                Select Case i
                    Case 0
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsWork_ReadInfo = ClsRef_DKind.Cls_Read_InitFileInfo

                    Case 1
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsWork_ReadInfo = ClsRef_DKind.Cls_Read_FileInfo

                End Select

                If ClsPub_SystemTableWrite IsNot Nothing Then
                    Call Init_CSVInfo(ClsWork_ReadInfo, IntVal_DenpyouStyle, IntRef_DenpyoStyleMax, Nothing)
                End If

                Select Case i
                    Case 0

                    Case 1
                        '伝票の読取種類読取情報取得
                        Call ClsContDenpyou.ReadInfo_DenpyouReadData(StrWkVal_PrinterInfoFolder, ClsWork_ReadInfo, BlnPub_ResetStarting, False)

                        ' Written back so that ClsRef_DKind holds whatever object ClsWork_ReadInfo
                        ' refers to after the read.
                        ClsRef_DKind.Cls_Read_FileInfo = ClsWork_ReadInfo

                End Select

                ' Auto-calculation settings are loaded on both passes, but only when a
                ' Cls_Csv_Info is present after the steps above.
                If ClsWork_ReadInfo.Cls_Csv_Info IsNot Nothing Then
                    '自動計算設定情報ロード
                    Call Init_SetAutoCalcInfo_Hyakaten01(ClsWork_ReadInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If

                Select Case i
                    Case 0
                        ' Inside the loop only the initial read data gets the Hyakaten01 read
                        ' settings; the call after the loop passes the whole kind object instead.
                        Call Init_ReadDataInfo_Hyakaten01(ClsRef_DKind.Cls_Read_InitFileInfo)

                    Case 1
                End Select
            Next

            ' Runs once both read-data objects on ClsRef_DKind have been set up by the loop.
            Call Init_ReadDataInfo_Hyakaten01(ClsRef_DKind)

        Catch ex As Exception

        Finally
            ClsContDenpyou = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 伝票集計情報の設定
    ''' </summary>
    Public Sub Init_Hyakaten01_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info,
                                             IntVal_DenpyouStyle As Integer)

        ' Builds one read-data description for a chosen variant. The column total is computed as
        ' in Init_Hyakaten01, and IntVal_DenpyouStyle only picks the suffix of the paper name.
        ' Nothing is read from disk here. Because the Catch is empty, an exception leaves
        ' ClsRef_Read_FileInfo partly set.
        Dim ClsContDenpyou As NSD_DenpyoDataInfo = Nothing
        Try
            ClsContDenpyou = New NSD_DenpyoDataInfo

            Dim DenpyouHeader_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            Dim IntRef_DenpyoStyleMax As Integer 'P_Denpyo_Colms_FieldCount
            ' Holds style 1, which is passed to every field-count query and to Init_CSVInfo
            ' regardless of IntVal_DenpyouStyle.
            Dim IntVal_TokuisakiCode As Integer = 1

            Dim Tbl_DenpyoKind As NSDSystemTable.TableNo
            Dim TableFieldCount As Integer

            Dim TableMeisai_No As NSDSystemTable.TableNo
            Dim MeisaiMaxCount As Integer

            Dim Tbl_DummyKind As NSDSystemTable.TableNo
            Dim DummyTableFieldCount As Integer

            Dim MeisaiFieldCount As Integer

            DenpyouHeader_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

            Tbl_DenpyoKind = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            TableMeisai_No = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Tbl_DummyKind = NSDSystemTable.TableNo.Tbl_Unknown

            TableFieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_DenpyoKind, IntVal_TokuisakiCode, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            MeisaiFieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableMeisai_No, IntVal_TokuisakiCode, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            DummyTableFieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_DummyKind, IntVal_TokuisakiCode, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            MeisaiMaxCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(DenpyouHeader_Kind, 0)

            ' Same total as in Init_Hyakaten01: header fields, plus line-item fields times the
            ' maximum line count, plus dummy fields.
            IntRef_DenpyoStyleMax = TableFieldCount + MeisaiFieldCount * MeisaiMaxCount + DummyTableFieldCount

            Dim ClsWkAryExclusiv As ArrayList

            '伝票固有名オブジェクトを取得
            ClsWkAryExclusiv = ClsContDenpyou.GetDenpyouExclusiveName(DenpyouHeader_Kind, False)

            Dim StrWk_DenpyouPaperName As String = "百貨店 [仕入伝票] "

            ' The suffix is added only when the variant index falls inside the name list. For
            ' example, with nine names an IntVal_DenpyouStyle of 9 leaves the base name with its
            ' trailing space.
            If ClsWkAryExclusiv.Count > IntVal_DenpyouStyle Then
                StrWk_DenpyouPaperName &= ClsWkAryExclusiv.Item(IntVal_DenpyouStyle)
            End If

            ' Unlike Init_Hyakaten01, a paper name is passed to Init_CSVInfo here; the
            ' auto-calculation settings are then loaded into the resulting Cls_Csv_Info.
            Init_CSVInfo(ClsRef_Read_FileInfo, IntVal_TokuisakiCode, IntRef_DenpyoStyleMax, StrWk_DenpyouPaperName)

            '自動計算設定情報ロード
            Call Init_SetAutoCalcInfo_Hyakaten01(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)

        Catch ex As Exception

        Finally
            ClsContDenpyou = Nothing
        End Try
    End Sub

#End Region

#Region "定数の定義"

#End Region

End Module
