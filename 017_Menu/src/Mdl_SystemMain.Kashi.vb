' Sets up the lending (貸し出し) sales slip kind in shared module state, using run-info slot 4 and
' header kind D_Kashi throughout. Init_Kashi fills the caller's kind control info in this order:
' it lazily creates module-wide slip objects, builds print info for each exclusive paper with 11
' standard layout and setting patterns, and links slot 4 of ClsPub_Denpyou_PRunInfo. It then sizes
' CSV buffers for the initial-file and file read infos, reads file data and sets up automatic
' calculation. Init_Kashi_ReadData_Info repeats the CSV sizing and auto-calc for one read info,
' scoped to a single paper by style index. Both catch and discard every exception.
Option Explicit On

Imports System.Runtime.InteropServices

Partial Module Mdl_SystemMain
#Region "クラス定義(売上伝票_貸し出し)"
#End Region
#Region "伝票印刷情報(売上伝票_貸し出し用)"
#End Region
#Region "初期処理(売上伝票_貸し出し用)"
    ''' <summary>
    ''' ClsRef_DKind is filled in place. StrVal_ImageFileName needs at least 12 entries whenever
    ''' print info is built here, because index 11 supplies the first paper's background image.
    ''' </summary>
    Public Sub Init_Kashi(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal StrVal_ImageFileName() As String)
        ' Supplies the exclusive paper names and the file read, and is released in Finally.
        Dim ClsLocal_DenpyouInfo As NSD_DenpyoDataInfo = Nothing

        Try
            ClsLocal_DenpyouInfo = New NSD_DenpyoDataInfo()

            '---------------------------------------------
            'ローカル定数
            Dim IntLocal_DenpyouKindIndex As Integer = 4                '初期処理インデックス番号(売上伝票_貸し出し用)
            ' Index 4 and D_Kashi together pick this slip's run-info slot, table field counts and
            ' paper names. Init_Kashi_ReadData_Info uses the same pair, so the two must stay
            ' equal.
            Dim Local_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi

            '---------------------------------------------
            'クラスファイルインスタンス作成
            If (ClsPub_UriageDenpyou_Kashi Is Nothing) Then
                ' Created only once and then reused, so later calls read folders from the same
                ' shared instance.
                ClsPub_UriageDenpyou_Kashi = New NSDUriageDenpyou.NSDUriage_Kashi
            End If

            '---------------------------------------------
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Kashi.DenpyoReadStructureInformationFolder
            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
            ' The folder, kind and receivable style are already set on ClsRef_DKind when it is
            ' handed to Init_DenpyouKind.
            Init_DenpyouKind(ClsRef_DKind)


            '---------------------------------------------
            '売上伝票(貸し出し)のデフォルト値取得用(ヘッダー情報、明細情報)
            If (ClsPub_UriageDenpyou_Header_Kashi_Data Is Nothing) Then
                ' Lazy creation means a repeated call keeps any header defaults already held.
                ClsPub_UriageDenpyou_Header_Kashi_Data = New NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info
            End If
            If (ClsPub_UriageDenpyou_Meisai_Kashi_Data Is Nothing) Then

                '確保している領域の件数は作成する明細情報クラス件数を元に処理を行う
                ReDim ClsPub_UriageDenpyou_Meisai_Kashi_Data(6 - 1)
                ' The 6-row array is allocated only when it is absent. An existing array is
                ' neither resized nor refilled here, whatever its length.
                For Count As Integer = 0 To ClsPub_UriageDenpyou_Meisai_Kashi_Data.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Kashi_Data(Count) Is Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Kashi_Data(Count) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info
                    End If
                Next

            End If

            '印刷情報保持クラス作成
            Dim ClsLocal_PrinterInfo As NSDPrinterInfo = Nothing
            Dim StrLocal_PrinterFolder As String = Nothing       '書き込むフォルダ

            '---------------------------------------------
            If (ClsRef_DKind.Cls_PrintInfo Is Nothing) Then
                '印刷情報の初期化
                Init_DenpyouPRunInfo(IntLocal_DenpyouKindIndex)


                '---------------------------------------------
                '専用帳票名前を抽出
                Dim DenpyouExclusiveName As ArrayList = ClsLocal_DenpyouInfo.GetDenpyouExclusiveName(Local_DenpyouKind, False)

                ' Both arrays are sized to the paper-name count, so paper index Count addresses
                ' matching slots in each. An empty name list gives zero-length arrays and skips
                ' the loop, leaving StrLocal_PrinterFolder Nothing.
                ReDim ClsRef_DKind.Cls_PrintInfo(DenpyouExclusiveName.Count - 1)
                ReDim ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouKindIndex).Cls_RunInfo(DenpyouExclusiveName.Count - 1)

                '---------------------------------------------
                '帳票の数(専用用紙分)の初期化
                For Count As Integer = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1

                    ' A fresh print info object is made for every paper, so earlier data for that
                    ' index is discarded.
                    ClsRef_DKind.Cls_PrintInfo(Count) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo

                    With ClsRef_DKind.Cls_PrintInfo(Count)

                        '初期化
                        If (.Cls_PPI_InitData Is Nothing) Then
                            .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                        End If
                        ' Preserve keeps any existing entries. Both lists hold 11 standard
                        ' patterns, and the loop below walks every one of them.
                        ReDim Preserve .Cls_PPI_List(11 - 1)
                        ReDim Preserve .Cls_Printer_SettingInfoList(11 - 1)

                        ' A separate instance per paper. Init_DenpyouStyleNo(Count) runs before
                        ' PrinterInformationFolder and Init_Item are used, so both reflect this
                        ' paper.
                        Dim NSDUriage As New NSDUriageDenpyou.NSDUriage_Kashi
                        NSDUriage.Init_DenpyouStyleNo(Count)
                        .Str_PaperName = CType(DenpyouExclusiveName(Count), String)        '専用用紙名前
                        .Str_PrinterInformationFolder = NSDUriage.PrinterInformationFolder
                        ' After the loop this holds the last paper's folder, which the file read
                        ' further down uses; when print info already existed, it is taken from the last paper.
                        StrLocal_PrinterFolder = .Str_PrinterInformationFolder


                        'プリンター情報の初期化(標準パターン)
                        ClsLocal_PrinterInfo = New NSDPrinterInfo()
                        ' Using disposes the pattern-name helper once all 11 names are assigned.
                        Using ClsLocal_PrinterLayoutStdInfo As New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo()

                            '大枠の初期化
                            NSDUriage.Init_Item(.Cls_PPI_InitData, Count)
                            For Cnt As Integer = 0 To .Cls_PPI_List.Length - 1

                                '印刷レイアウト(標準パターン)
                                NSDUriage.Init_Item(.Cls_PPI_List(Cnt), Count)
                                ' Reads pattern Cnt's layout from this paper's folder into the
                                ' slot Init_Item just prepared, passing the shared reset flag
                                ' through.
                                ClsLocal_PrinterInfo.ReadInfo_PrinterLayOut(NSDUriage.PrinterInformationFolder, Cnt, .Cls_PPI_List, .Cls_PPI_InitData, BlnPub_ResetStarting)

                                '印刷設定(標準パターン)
                                .Cls_Printer_SettingInfoList(Cnt) = New NSDPrinterInfo.SettingInfo()
                                ' A new settings object is placed in slot Cnt before the read
                                ' fills it.
                                ClsLocal_PrinterInfo.ReadInfo_PrinterSetting(NSDUriage.PrinterInformationFolder, Cnt, .Cls_Printer_SettingInfoList, BlnPub_ResetStarting)


                                '標準パターン名前
                                .Cls_PPI_List(Cnt).Str_Name = ClsLocal_PrinterLayoutStdInfo.GetStdPattenName(Cnt)
                                ' Both lists get the same standard pattern name, assigned after
                                ' the reads, so it overrides any name they set.
                                .Cls_Printer_SettingInfoList(Cnt).Str_Name = ClsLocal_PrinterLayoutStdInfo.GetStdPattenName(Cnt)

                            Next
                        End Using
                        ' Dropped after each paper; the next paper creates its own reader.
                        ClsLocal_PrinterInfo = Nothing

                    End With

                    '---------------------------------------------
                    '印刷位置情報(通常)
                    ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouKindIndex).Cls_RunInfo(Count) = New NSDPrinterInfo.RunInfoEntry
                    ' Every paper gets a run-info entry with its paper name and a one-slot picture
                    ' array.
                    With ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouKindIndex).Cls_RunInfo(Count)

                        .Str_DenpyouPaperName = CType(DenpyouExclusiveName(Count), String)          '専用用紙名前
                        ReDim .Str_DenpyouPictureFileName(1 - 1)
                        ' Only paper 0 receives geometry: 12 x 5 inch paper and background, image
                        ' offset (1.5, 0.2) with no rotation, a link back to ClsRef_DKind, and
                        ' image path StrVal_ImageFileName(11). Later papers keep zero sizes and an
                        ' empty picture slot.
                        If (Count = 0) Then
                            .Sng_PaperSize_Inch_Width = 12.0 '用紙幅
                            .Sng_PaperSize_Inch_Height = 5.0 '用紙高さ
                            .Sng_Picture_PaperSize_Inch_Width = 12.0 '帳票背景の幅
                            .Sng_Picture_PaperSize_Inch_Height = 5.0 '帳票背景の高さ
                            .Sng_ImageRotate = 0
                            .Sng_ImageX = 1.5
                            .Sng_ImageY = 0.2
                            .Obj_Info = ClsRef_DKind                        '共通の大枠を追加
                            .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(11)    '帳票イメージのパス
                        End If

                    End With

                Next

            ElseIf ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                ' When print info already exists, no layout is reread; only the folder is
                ' recovered for the file read below. An empty existing array leaves the folder
                ' Nothing.
                StrLocal_PrinterFolder = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
            End If
            ' Runs on both branches, so a repeated call re-links ClsRef_DKind to shared slot 4
            ' even when print info was kept.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouKindIndex)


            '---------------------------------------------
            Dim TableNo_Header As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim TableNo_Meisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' The footer uses Tbl_Unknown; its max count still enters the total below.
            Dim TableNo_Footer As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            'CSV情報(初期データ/ファイル読み込み用)の領域の確保/初期化
            Dim Tbl_Header_MaxFieldCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Header, IntLocal_DenpyouKindIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim Tbl_Meisai_MaxFieldCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Meisai, IntLocal_DenpyouKindIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim Tbl_Footer_MaxFieldCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Footer, IntLocal_DenpyouKindIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim Tbl_Meisai_Kensuu_MaxFieldCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(Local_DenpyouKind, 0)
            ' Total CSV width is header fields plus detail fields times detail rows plus footer
            ' fields. With header 20, detail 10, rows 6 and footer 0, this gives 20 + 60 + 0 = 80.
            Dim Tbl_MaxFieldCount As Integer = Tbl_Header_MaxFieldCount _
                                            + (Tbl_Meisai_MaxFieldCount * Tbl_Meisai_Kensuu_MaxFieldCount) _
                                            + Tbl_Footer_MaxFieldCount


            ' Pass 0 prepares the initial-file read info and pass 1 the file read info. Each pass
            ' sizes CSV buffers and sets auto-calc; only pass 1 reads data and only pass 0 runs
            ' Init_ReadDataInfo_Kashi.
            For Cnt2 As Integer = 0 To 1


                ' Points at the read info object stored on ClsRef_DKind, so changes through it
                ' land there directly.
                Dim Read_Info As NSD_Denpyo_ReadData_Info = Nothing

                Select Case Cnt2
                    Case 0
                        'ユーザー情報
                        '初期ファイル読み込み
                        If (ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing) Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        Read_Info = ClsRef_DKind.Cls_Read_InitFileInfo

                    Case 1
                        'ユーザー情報
                        'ファイル読み込み
                        If (ClsRef_DKind.Cls_Read_FileInfo Is Nothing) Then
                            ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        Read_Info = ClsRef_DKind.Cls_Read_FileInfo

                End Select

                ' Buffers are sized only when the shared table writer exists. Nothing is passed as
                ' the paper name here, unlike Init_Kashi_ReadData_Info.
                If (Not ClsPub_SystemTableWrite Is Nothing) Then
                    Init_CSVInfo(Read_Info, _
                    IntLocal_DenpyouKindIndex, _
                    Tbl_MaxFieldCount, _
                    Nothing)
                End If

                Select Case Cnt2
                    Case 0
                        'ユーザー情報
                        '初期ファイル読み込み

                    Case 1
                        'ユーザー情報
                        'ファイル読み込み
                        ClsLocal_DenpyouInfo.ReadInfo_DenpyouReadData(StrLocal_PrinterFolder, Read_Info, BlnPub_ResetStarting, False)
                        ' The data comes from StrLocal_PrinterFolder, the last paper's folder. The
                        ' result is stored back on ClsRef_DKind.
                        ClsRef_DKind.Cls_Read_FileInfo = Read_Info

                End Select

                ' Auto-calc is configured only when CSV info exists, since it receives
                ' Cls_Csv_Info directly.
                If (Not Read_Info.Cls_Csv_Info Is Nothing) Then
                    '自動計算の設定(手入力)
                    Init_SetAutoCalcInfo_Kashi(Read_Info.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If

                Select Case Cnt2
                    Case 0
                        'ユーザー情報
                        '初期ファイル読み込み
                        Init_ReadDataInfo_Kashi(ClsRef_DKind.Cls_Read_InitFileInfo)

                    Case 1
                        'ユーザー情報
                        'ファイル読み込み

                End Select

            Next

            '関連伝票情報の作成
            Init_ReadDataInfo_Kashi(ClsRef_DKind)


        Catch ex As Exception

        Finally
            ' Any exception in the Try is caught and discarded. Init_Kashi then returns normally
            ' with ClsRef_DKind filled only up to the failing step.
            If ClsLocal_DenpyouInfo IsNot Nothing Then ClsLocal_DenpyouInfo = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds CSV buffers and auto-calc for one read info, limited to the paper at
    ''' IntVal_DenpyouStyle. Unlike Init_Kashi, it reads no file and builds no print info.
    ''' </summary>
    Public Sub Init_Kashi_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info, ByVal IntVal_DenpyouStyle As Integer)
        ' Exceptions are swallowed, so on failure ClsRef_Read_FileInfo may be left partly
        ' initialised and the caller gets no signal.
        Try
            Dim ClsLocal_DenpyouInfo As New NSD_DenpyoDataInfo()

            '---------------------------------------------
            'ローカル定数
            Dim IntLocal_DenpyouKindIndex As Integer = 4                '初期処理インデックス番号(売上伝票_貸し出し用)
            Dim Local_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi

            Dim TableNo_Header As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim TableNo_Meisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim TableNo_Footer As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            'CSV情報/初期処理の領域の確保/初期化
            Dim Tbl_Header_MaxFieldCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Header, IntLocal_DenpyouKindIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim Tbl_Meisai_MaxFieldCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Meisai, IntLocal_DenpyouKindIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim Tbl_Footer_MaxFieldCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Footer, IntLocal_DenpyouKindIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim Tbl_Meisai_Kensuu_MaxFieldCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(Local_DenpyouKind, 0)
            ' Same width formula as Init_Kashi; a buffer sized here matches one sized there.
            Dim Tbl_MaxFieldCount As Integer = Tbl_Header_MaxFieldCount _
                                            + (Tbl_Meisai_MaxFieldCount * Tbl_Meisai_Kensuu_MaxFieldCount) _
                                            + Tbl_Footer_MaxFieldCount

            '専用帳票名前を抽出
            Dim DenpyouExclusiveName As ArrayList = ClsLocal_DenpyouInfo.GetDenpyouExclusiveName(Local_DenpyouKind, False)
            Dim StrLocal_PickUpDenpyouName As String = Nothing
            ' The name is taken only when the index falls within the list. With 3 names, style 1
            ' picks entry 1, while style 3 leaves the name Nothing, as Init_Kashi passes.
            If DenpyouExclusiveName.Count > IntVal_DenpyouStyle Then
                ' Concatenating onto Nothing yields just the picked name.
                StrLocal_PickUpDenpyouName &= DenpyouExclusiveName(IntVal_DenpyouStyle)
            End If

            ' Passes the picked paper name, or Nothing when none was picked, so the CSV info is
            ' prepared for that one paper.
            Init_CSVInfo(ClsRef_Read_FileInfo, _
                         IntLocal_DenpyouKindIndex, _
                         Tbl_MaxFieldCount, _
                         StrLocal_PickUpDenpyouName)


            '---------------------------------------------
            '計算式
            Init_SetAutoCalcInfo_Kashi(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)


        Catch ex As Exception

        Finally

        End Try
    End Sub
#End Region


End Module
