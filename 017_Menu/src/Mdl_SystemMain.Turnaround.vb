' Prepares the turnaround sales slip kind. Init_Turnaround fills the caller's kind-control object
' with its structure folder, kind and style values. On first use it creates the shared header and
' detail access objects, and the per-style print layouts and run info. It then sizes two CSV
' read-info objects from table field counts and applies auto-calculation and read-data setup to
' them. Init_Turnaround_ReadData_Info rebuilds one read-info object for a single style index using
' the same sizing rule. Both methods share module-level state: the ClsPub_ objects, slot 9 of
' ClsPub_Denpyou_PRunInfo and ClsPub_SystemTableWrite. Any exception is caught and discarded, so a
' failed call can leave the objects partly filled.
Option Strict Off
Option Explicit On

Imports STRUCT

Partial Module Mdl_SystemMain
    '電票データ構造情報管理クラス

    '売上伝票の伝票ヘッダー部のアクセスクラス
    '売上伝票の伝票明細部のアクセスクラス
    '売上伝票RUN情報書込み用
    ''' <summary>
    ''' 納品書出力種別初期化
    ''' </summary>
    ''' <param name="ClsRef_DKind">[OUT]　設定済み伝票種別管理クラス</param>
    ''' <remarks>
    ''' NSDライブラリ用（伝票用）
    ''' </remarks>
    Public Sub Init_Turnaround(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal StrVal_ImageFileName() As String)
        ' Declared before Try so the Finally block can release the reference whether or not an
        ' exception occurs.
        Dim ClsLoc_NSDenpyoDataInfo As NSD_DenpyoDataInfo = Nothing
        Try
            ClsLoc_NSDenpyoDataInfo = New NSD_DenpyoDataInfo()

            ' Index 9 selects this kind's slot in ClsPub_Denpyou_PRunInfo and is passed to every
            ' field-count query. Init_Turnaround_ReadData_Info uses the same value, so both
            ' methods size records alike.
            Dim IntLoc_DenpyouKind As Integer = 9
            Dim IntLoc_DenpyouCtrlKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround

            '売上伝票制御フォルダーインスタンス取得
            If (ClsPub_UriageDenpyou_Turnaround Is Nothing) Then
                ' Created only once and then reused, so later calls read the same structure folder
                ' from the same shared instance.
                ClsPub_UriageDenpyou_Turnaround = New NSDUriageDenpyou.NSDUriage_Turnaround()
            End If

            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Turnaround.DenpyoReadStructureInformationFolder

            '伝票種別設定
            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround

            ' The style value is set before Init_DenpyouKind runs, so that call receives the
            ' object with both kind and style already filled.
            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

            '伝票種別名称初期化
            Init_DenpyouKind(ClsRef_DKind)

            '売上伝票アクセスクラスインスタンス生成
            If (ClsPub_UriageDenpyou_Header_Turnaround_Data Is Nothing) Then
                ClsPub_UriageDenpyou_Header_Turnaround_Data = New NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info()
            End If

            ' The detail array is created only when absent, with 20 rows (indices 0 to 19). An
            ' existing array is kept as is, whatever its length.
            If (ClsPub_UriageDenpyou_Meisai_Turnaround_Data Is Nothing) Then
                ReDim ClsPub_UriageDenpyou_Meisai_Turnaround_Data(20 - 1)
                For i As Integer = 0 To ClsPub_UriageDenpyou_Meisai_Turnaround_Data.Length - 1 Step 1
                    ClsPub_UriageDenpyou_Meisai_Turnaround_Data(i) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info()
                Next
            End If

            '売上伝票用帳票設定情報初期化処理（初期値）
            '----------------------------------
            Dim StrLoc_PrinterInfoFolder As String = Nothing
            ' Layouts and run info are built only on the first call, when no print info exists.
            ' Later calls keep the existing entries and only recover the folder in the ElseIf
            ' branch.
            If (ClsRef_DKind.Cls_PrintInfo Is Nothing) Then
                'デバッグ用
                Init_DenpyouPRunInfo(IntLoc_DenpyouKind)
                ' The number of exclusive names sets the number of styles. There is one print-info
                ' and one run-info entry per name, matched by index i. An empty list makes ReDim
                ' produce zero-length arrays, so the loop below does not run.
                Dim ArrLstObj_NSDExclusiveName As ArrayList = ClsLoc_NSDenpyoDataInfo.GetDenpyouExclusiveName(IntLoc_DenpyouCtrlKind, False)

                ReDim ClsRef_DKind.Cls_PrintInfo(ArrLstObj_NSDExclusiveName.Count - 1)
                ' Sized to the same count as Cls_PrintInfo so that run-info entry i always
                ' describes print-info entry i.
                ReDim ClsPub_Denpyou_PRunInfo(IntLoc_DenpyouKind).Cls_RunInfo(ArrLstObj_NSDExclusiveName.Count - 1)
                For i As Integer = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1 Step 1
                    ClsRef_DKind.Cls_PrintInfo(i) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo()
                    With ClsRef_DKind.Cls_PrintInfo(i)
                        '帳票レイアウト情報初期化（初期値）
                        If (.Cls_PPI_InitData Is Nothing) Then
                            ' Holds the default layout for style i. It is filled once by Init_Item
                            ' and then passed into every pattern read below.
                            .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo()
                        End If
                        '帳票レイアウト情報クラス初期化
                        ReDim Preserve .Cls_PPI_List(11 - 1)
                        '帳票設定情報クラス初期化
                        ReDim Preserve .Cls_Printer_SettingInfoList(11 - 1)
                        '-------------------------------------------
                        '帳票制御情報ロード
                        '-------------------------------------------
                        Dim ClsLoc_Denpyou As New NSDUriageDenpyou.NSDUriage_Turnaround
                        ' The style number is set on this fresh instance before its folder
                        ' property or Init_Item is used for style i.
                        ClsLoc_Denpyou.Init_DenpyouStyleNo(i)
                        .Str_PaperName = "ターンアラウンド用 " & ArrLstObj_NSDExclusiveName.Item(i)
                        .Str_PrinterInformationFolder = ClsLoc_Denpyou.PrinterInformationFolder
                        ' After the loop this holds the last style's folder. That folder is what
                        ' ReadInfo_DenpyouReadData later loads the read data from.
                        StrLoc_PrinterInfoFolder = .Str_PrinterInformationFolder
                        Dim ClsLoc_NSDPrinterInfo As New NSDPrinterInfo()
                        Using ClsLoc_PSI_Std As New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo()
                            ClsLoc_Denpyou.Init_Item(.Cls_PPI_InitData, i)
                            ' Walks all 11 patterns (0 to 10) allocated above. For each one it
                            ' reads the layout, then the printer settings, from the style's
                            ' folder.
                            For j As Integer = 0 To .Cls_PPI_List.Length - 1 Step 1
                                ClsLoc_Denpyou.Init_Item(.Cls_PPI_List(j), i)
                                ClsLoc_NSDPrinterInfo.ReadInfo_PrinterLayOut(
                                                                                ClsLoc_Denpyou.PrinterInformationFolder,
                                                                                j,
                                                                                .Cls_PPI_List,
                                                                                .Cls_PPI_InitData,
                                                                                BlnPub_ResetStarting)
                                ' A new SettingInfo is placed in slot j before the read, so
                                ' ReadInfo_PrinterSetting receives the list with that slot already
                                ' populated.
                                .Cls_Printer_SettingInfoList(j) = New NSDPrinterInfo.SettingInfo()
                                ClsLoc_NSDPrinterInfo.ReadInfo_PrinterSetting(
                                                                                ClsLoc_Denpyou.PrinterInformationFolder,
                                                                                j,
                                                                                .Cls_Printer_SettingInfoList,
                                                                                BlnPub_ResetStarting)

                                ' Assigned after both reads, so the standard name for pattern j is
                                ' what remains regardless of what the reads stored in Str_Name.
                                .Cls_PPI_List(j).Str_Name = ClsLoc_PSI_Std.GetStdPattenName(j)
                                .Cls_Printer_SettingInfoList(j).Str_Name = ClsLoc_PSI_Std.GetStdPattenName(j)
                            Next
                        End Using
                        ClsLoc_NSDPrinterInfo = Nothing
                    End With

                    '-------------------------
                    ClsPub_Denpyou_PRunInfo(IntLoc_DenpyouKind).Cls_RunInfo(i) = New NSDPrinterInfo.RunInfoEntry()
                    With ClsPub_Denpyou_PRunInfo(IntLoc_DenpyouKind).Cls_RunInfo(i)
                        ' Uses the same paper name as print-info entry i, keeping the two arrays
                        ' aligned by name as well as by index.
                        .Str_DenpyouPaperName = "ターンアラウンド用 " & ArrLstObj_NSDExclusiveName.Item(i)
                        ' Each style gets exactly one picture file, at index 0.
                        ReDim .Str_DenpyouPictureFileName(0)
                        ' Only styles 0 to 7 get sizes, a picture and Obj_Info; a ninth or later
                        ' name leaves those fields at their defaults. The picture index is 18 plus
                        ' the style, for example style 2 uses StrVal_ImageFileName(20). The array
                        ' therefore needs at least 26 entries to cover style 7. In every case the
                        ' physical paper size equals the picture size and rotation is 0.
                        Select Case i       'スタイル番号
                            Case 0
                                '伝票用紙の大きさ
                                .Sng_PaperSize_Inch_Width = 11
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 11
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(18)
                            Case 1
                                '伝票用紙の大きさ
                                .Sng_PaperSize_Inch_Width = 11
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 11
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(19)
                            Case 2
                                '伝票用紙の大きさ
                                .Sng_PaperSize_Inch_Width = 10
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 10
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(20)
                            Case 3
                                '伝票用紙の大きさ
                                .Sng_PaperSize_Inch_Width = 11
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 11
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(21)
                            Case 4
                                '伝票用紙の大きさ
                                .Sng_PaperSize_Inch_Width = 10.5
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 10.5
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(22)
                            Case 5
                                '伝票用紙の大きさ
                                .Sng_PaperSize_Inch_Width = 11.4
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 11.4
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(23)
                            Case 6
                                '伝票用紙の大きさ
                                .Sng_PaperSize_Inch_Width = 12
                                .Sng_PaperSize_Inch_Height = 6
                                .Sng_Picture_PaperSize_Inch_Width = 12
                                .Sng_Picture_PaperSize_Inch_Height = 6
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(24)
                            Case 7
                                '伝票用紙の大きさ
                                .Sng_PaperSize_Inch_Width = 12
                                .Sng_PaperSize_Inch_Height = 10
                                .Sng_Picture_PaperSize_Inch_Width = 12
                                .Sng_Picture_PaperSize_Inch_Height = 10
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(25)
                        End Select
                    End With
                Next
            ElseIf ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                ' On repeat calls the last print-info entry's folder stands in for the one the
                ' build loop would have remembered. An empty array leaves the folder Nothing.
                StrLoc_PrinterInfoFolder = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
            End If

            ' Links the kind object to the shared run-info slot on every call, including when the
            ' print info already existed.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(IntLoc_DenpyouKind)

            '売上伝票用入力チェック用サブルーチン定義
            '----------------------
            Dim Tbl_UriageDenpyou As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim Tbl_UriageMeisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' Tbl_Unknown is the table value used here to ask for the flag field count.
            Dim Tbl_Flag As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            Dim IntLoc_HeaderFieldMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_UriageDenpyou, IntLoc_DenpyouKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLoc_MeisaiFieldMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_UriageMeisai, IntLoc_DenpyouKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLoc_FlagFieldMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_Flag, IntLoc_DenpyouKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLoc_MeisaiDataMaxCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntLoc_DenpyouCtrlKind, 0)
            ' One CSV record holds the header fields, the detail fields for every detail row, and
            ' the flag fields. For example, 30 header fields, 10 detail fields times 20 rows, and
            ' 5 flag fields give 30 + 200 + 5 = 235.
            Dim IntLoc_CSVRecordCount As Integer = IntLoc_HeaderFieldMaxCount +
                                                   (IntLoc_MeisaiFieldMaxCount * IntLoc_MeisaiDataMaxCount) +
                                                   IntLoc_FlagFieldMaxCount
            '--------------------------------------------------------

            For i As Integer = 0 To 1 Step 1
                Dim ClsLoc_ReadInfo As NSD_Denpyo_ReadData_Info = Nothing

                Select Case i
                    Case 0
                        If (ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing) Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLoc_ReadInfo = ClsRef_DKind.Cls_Read_InitFileInfo
                    Case 1
                        If (ClsRef_DKind.Cls_Read_FileInfo Is Nothing) Then
                            ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLoc_ReadInfo = ClsRef_DKind.Cls_Read_FileInfo
                End Select

                ' CSV info is initialised only when the shared system table writer exists.
                ' Otherwise Cls_Csv_Info keeps whatever it held, and the auto-calc step below may
                ' be skipped.
                If (ClsPub_SystemTableWrite IsNot Nothing) Then
                    Init_CSVInfo(ClsLoc_ReadInfo, IntLoc_DenpyouKind, IntLoc_CSVRecordCount, Nothing)
                End If

                Select Case i
                    Case 0

                    ' Only the file read info is loaded from the remembered printer folder. The
                    ' initial-value read info keeps the CSV defaults set just above.
                    Case 1
                        '----------------------------------
                        '売上伝票用帳票読込サイン初期化処理（初期値）
                        ClsLoc_NSDenpyoDataInfo.ReadInfo_DenpyouReadData(StrLoc_PrinterInfoFolder, ClsLoc_ReadInfo, BlnPub_ResetStarting, False)
                        ' Stores the loaded object back on the kind object, so the kind object
                        ' holds the object that ReadInfo_DenpyouReadData filled.
                        ClsRef_DKind.Cls_Read_FileInfo = ClsLoc_ReadInfo
                End Select

                ' Auto-calculation settings are applied only when CSV info was created; otherwise
                ' this read info gets no calculation settings.
                If (ClsLoc_ReadInfo.Cls_Csv_Info IsNot Nothing) Then
                    Init_SetAutoCalcInfo_Turnaround(ClsLoc_ReadInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If

                Select Case i
                    Case 0
                        ' The per-read-info overload is applied only to the initial-value object.
                        ' The kind-level overload below runs once, after both passes have
                        ' finished.
                        Init_ReadDataInfo_Turnaround(ClsRef_DKind.Cls_Read_InitFileInfo)
                    Case 1

                End Select
            Next
            Init_ReadDataInfo_Turnaround(ClsRef_DKind)

        Catch ex As Exception

        Finally
            ClsLoc_NSDenpyoDataInfo = Nothing
        End Try
    End Sub
    ''' <param name="IntVal_DenpyouStyle">[IN] 伝票スタイル値</param>
    Public Sub Init_Turnaround_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info,
                                    ByVal IntVal_DenpyouStyle As Integer)
        Try
            ' Uses the same kind index, header kind and field-count formula as Init_Turnaround, so
            ' a rebuilt record has the same length as the one built there.
            Dim ClsLoc_NSDenpyoDataInfo As New NSD_DenpyoDataInfo()

            Dim IntLoc_DenpyouKind As Integer = 9
            Dim IntLoc_DenpyouCtrlKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround

            Dim Tbl_UriageDenpyou As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim Tbl_UriageMeisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim Tbl_Flag As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            Dim IntLoc_HeaderFieldMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_UriageDenpyou, IntLoc_DenpyouKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLoc_MeisaiFieldMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_UriageMeisai, IntLoc_DenpyouKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLoc_FlagFieldMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tbl_Flag, IntLoc_DenpyouKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLoc_MeisaiDataMaxCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntLoc_DenpyouCtrlKind, 0)
            Dim IntLoc_CSVRecordCount As Integer = IntLoc_HeaderFieldMaxCount +
                                                   (IntLoc_MeisaiFieldMaxCount * IntLoc_MeisaiDataMaxCount) +
                                                   IntLoc_FlagFieldMaxCount

            Dim ArrLstObj_NSDExclusiveName As ArrayList = ClsLoc_NSDenpyoDataInfo.GetDenpyouExclusiveName(IntLoc_DenpyouCtrlKind, False)

            Dim StrLoc_DenpyouStyleName As String = "ターンアラウンド用 "
            ' The style name is added only when the index is within the name list. For example,
            ' with 8 names a style value of 8 leaves just the prefix.
            If (ArrLstObj_NSDExclusiveName.Count > IntVal_DenpyouStyle) Then
                StrLoc_DenpyouStyleName = StrLoc_DenpyouStyleName & ArrLstObj_NSDExclusiveName.Item(IntVal_DenpyouStyle)
            End If
            ' Unlike Init_Turnaround, this passes the style name to Init_CSVInfo and does not
            ' check ClsPub_SystemTableWrite first.
            Init_CSVInfo(ClsRef_Read_FileInfo, IntLoc_DenpyouKind, IntLoc_CSVRecordCount, StrLoc_DenpyouStyleName)
            ' Reapplies the auto-calculation settings to the rebuilt CSV info. Any exception here,
            ' or in the sizing above, is swallowed, leaving ClsRef_Read_FileInfo partly set.
            Init_SetAutoCalcInfo_Turnaround(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)

        Catch ex As Exception

        Finally

        End Try
    End Sub
End Module
