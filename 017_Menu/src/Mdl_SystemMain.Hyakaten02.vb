' Sets up the department-store sales slip variant on fixed printer slot 2. Init_Hyakaten02 lazily
' creates shared slip and table objects and fills the kind-control record. It builds per-paper
' print layouts and run entries only when none exist, then prepares the two CSV read descriptors,
' an initial one and a file-backed one. Init_Hyakaten02_ReadData_Info repeats the CSV field-count
' sizing for one descriptor and adds the sheet name of a chosen paper style. Both methods swallow
' every exception, so a failure midway leaves the caller's objects partly filled with no error
' raised.
Option Compare Text

Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.Logging
Imports Menu.NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
Imports Menu.NSDClass.NSD_StdInfo
Imports SyneLin.NSD_DenpyoDataInfo
Imports SyneLin.NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
Imports SyneLin.NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
Imports SyneLin.NSD_DenpyoDataInfo.NSD_WriteDenpyou_SystemTableInfo
Imports SyneLin.NSDFlexCell_Base
Imports SyneLin.NSDPrinterInfo
Imports SyneLin.NSDPrinterPrintInfo
Imports SyneLin.NSDSystemTableWrite

Partial Module Mdl_SystemMain

    ''' <summary>
    ''' 売上伝票OBCの初期化を行います
    ''' </summary>
    ''' <param name="ClsRef_DKind"></param>
    ''' <param name="StrVal_ImageFileName">イメージファイルの名前の配列</param>
    ''' <remarks>
    ''' 使用用途ごとの初期設定情報を作成します
    ''' </remarks>
    Public Sub Init_Hyakaten02(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal StrVal_ImageFileName() As String)
        ' Lives for the whole call and is released in Finally; it supplies the paper-name list and
        ' the CSV layout reader.
        Dim ClsFunc_Denpyo As NSD_DenpyoDataInfo = Nothing '関数に渡す伝票情報格納領域 
        Try
            ClsFunc_Denpyo = New NSD_DenpyoDataInfo

            ' Printer slot 2 indexes ClsPub_Denpyou_PRunInfo and is passed to every field-count
            ' and CSV call below, so both methods must agree on it.
            Dim IntLc_PGRSPrinterNo As Integer = 2
            Dim IntLc_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
            '帳票（売上伝票)の初期化'
            If ClsPub_UriageDenpyou_Hyakaten02 Is Nothing Then ClsPub_UriageDenpyou_Hyakaten02 = New NSDUriageDenpyou.NSDUriage_Hyakaten02

            ' The read-structure folder comes from the shared slip object created just above, so
            ' that object must exist before this line.
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Hyakaten02.DenpyoReadStructureInformationFolder

            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
            ' Init_DenpyouKind runs only after the kind and receivable style are set, so it sees
            ' the Hyakaten values.
            Init_DenpyouKind(ClsRef_DKind)

            '帳票（売上伝票データ）テーブルの場所を指定
            If ClsPub_UriageDenpyou_Header_Hyakaten02_Data Is Nothing Then ClsPub_UriageDenpyou_Header_Hyakaten02_Data = New NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info
            ' The detail table buffer is created once as eight rows (indexes 0 to 7); later calls
            ' keep the existing array and its contents.
            If ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data Is Nothing Then
                ReDim ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data(7)
                For IntLc_CI = 0 To ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data(IntLc_CI) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info
                Next
            End If

            ' Holds the printer-information folder later used to read the CSV layout; it stays
            ' Nothing if an existing print-info array is empty.
            Dim StrLc_PI As String = Nothing
            '印字情報作成'
            If ClsRef_DKind.Cls_PrintInfo Is Nothing Then

                ' The print-info and run-info arrays are built only on the first call, when
                ' Cls_PrintInfo is still Nothing; later calls reuse them untouched.
                Init_DenpyouPRunInfo(IntLc_PGRSPrinterNo)

                Dim ArrLst_PaperName As ArrayList = ClsFunc_Denpyo.GetDenpyouExclusiveName(IntLc_DenpyouKind, False)
                ' One print-info entry and one run entry per paper name, so both arrays stay
                ' index-aligned with ArrLst_PaperName.
                ReDim ClsRef_DKind.Cls_PrintInfo(ArrLst_PaperName.Count - 1)
                ReDim ClsPub_Denpyou_PRunInfo(IntLc_PGRSPrinterNo).Cls_RunInfo(ArrLst_PaperName.Count - 1)

                For IntLc_I = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1
                    ClsRef_DKind.Cls_PrintInfo(IntLc_I) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
                    With ClsRef_DKind.Cls_PrintInfo(IntLc_I)
                        If .Cls_PPI_InitData Is Nothing Then .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                        ' ReDim Preserve to 10 gives eleven layout and setting slots (0 to 10),
                        ' matching the inner loop bound below.
                        ReDim Preserve .Cls_PPI_List(10)
                        ReDim Preserve .Cls_Printer_SettingInfoList(10)

                        Dim ClsLc_UriageDenpyou As New NSDUriageDenpyou.NSDUriage_Hyakaten02
                        ' A fresh slip object per paper, switched to style IntLc_I, makes
                        ' PrinterInformationFolder and Init_Item follow that paper style.
                        ClsLc_UriageDenpyou.Init_DenpyouStyleNo(IntLc_I)

                        .Str_PaperName = ArrLst_PaperName.Item(IntLc_I)
                        .Str_PrinterInformationFolder = ClsLc_UriageDenpyou.PrinterInformationFolder

                        ' Overwritten on every paper, so after the loop it holds the last paper's
                        ' folder, the same value the ElseIf branch recovers.
                        StrLc_PI = .Str_PrinterInformationFolder


                        Dim ClsLC_PrinterInfo As New NSDPrinterInfo
                        Using ClsLc_PrinterInfoStd As New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
                            '標準レイアウトの初期化'
                            ClsLc_UriageDenpyou.Init_Item(.Cls_PPI_InitData, IntLc_I)
                            ' For each of the eleven patterns, defaults are applied first and
                            ' stored printer layout and setting data is read over them, passing
                            ' BlnPub_ResetStarting through. Both entries then take the standard
                            ' pattern title.
                            For IntLc_CI = 0 To .Cls_PPI_List.Length - 1
                                '標準レイアウトの初期化'
                                ClsLc_UriageDenpyou.Init_Item(.Cls_PPI_List(IntLc_CI), IntLc_I)
                                'プリンタレイアウト情報取得'
                                ClsLC_PrinterInfo.ReadInfo_PrinterLayOut(ClsLc_UriageDenpyou.PrinterInformationFolder, IntLc_CI, .Cls_PPI_List, .Cls_PPI_InitData, BlnPub_ResetStarting)
                                'プリンタセッティング情報取得'
                                .Cls_Printer_SettingInfoList(IntLc_CI) = New NSDPrinterInfo.SettingInfo
                                ClsLC_PrinterInfo.ReadInfo_PrinterSetting(ClsLc_UriageDenpyou.PrinterInformationFolder, IntLc_CI, .Cls_Printer_SettingInfoList, BlnPub_ResetStarting)
                                'タイトル名設定'
                                .Cls_PPI_List(IntLc_CI).Str_Name = ClsLc_PrinterInfoStd.GetStdPattenName(IntLc_CI)
                                .Cls_Printer_SettingInfoList(IntLc_CI).Str_Name = ClsLc_PrinterInfoStd.GetStdPattenName(IntLc_CI)
                            Next

                        End Using
                        ' The layout reader is dropped after each paper; the Using block has
                        ' already disposed the standard-name helper.
                        ClsLC_PrinterInfo = Nothing

                    End With

                    ' Run entries live in the shared slot-2 table, not in ClsRef_DKind, and are
                    ' linked to it after the If block.
                    ClsPub_Denpyou_PRunInfo(IntLc_PGRSPrinterNo).Cls_RunInfo(IntLc_I) = New NSDPrinterInfo.RunInfoEntry
                    With ClsPub_Denpyou_PRunInfo(IntLc_PGRSPrinterNo).Cls_RunInfo(IntLc_I)
                        .Str_DenpyouPaperName = ArrLst_PaperName.Item(IntLc_I)
                        ' Every paper gets a single picture-file slot, but only paper 0 receives
                        ' sizes and an image.
                        ReDim .Str_DenpyouPictureFileName(0)
                        ' Only the first paper style gets a 12 by 6 inch page and picture, no
                        ' rotation, and a back-reference to this kind record.
                        If IntLc_I = 0 Then
                            .Sng_PaperSize_Inch_Width = 12.0
                            .Sng_PaperSize_Inch_Height = 6.0
                            .Sng_Picture_PaperSize_Inch_Width = 12.0
                            .Sng_Picture_PaperSize_Inch_Height = 6.0
                            .Sng_ImageRotate = 0
                            .Obj_Info = ClsRef_DKind
                            ' Reads element 9 of the caller's image name array, so the array needs
                            ' at least ten elements. A shorter one throws here, the catch swallows
                            ' it, and the remaining setup is skipped.
                            .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(9)
                        End If
                    End With
                Next

            ElseIf ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                ' On repeat calls the folder is taken from the last print-info entry, the same one
                ' the build loop would have left in StrLc_PI.
                StrLc_PI = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
            End If
            ' Runs on every call, so the kind record always points at the slot-2 run information
            ' even when the arrays were built earlier.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(IntLc_PGRSPrinterNo)


            Dim IntLc_CSVNouhinRow As Integer = CInt(QSI_NouhinnSyo_15.NouhinSyo_NouhinDate)
            Dim IntLc_CSVNouhinCol As Integer = CInt(QSI_NouhinnSyo_15.NouhinSyo_NouhinDate)
            Dim IntLc_CSVSupplierRow As Integer = CInt(QSI_NouhinnSyo_15.NouhinSyo_SupplierNmae)
            Dim IntLc_CSVSupplierCol As Integer = CInt(QSI_NouhinnSyo_15.NouhinSyo_SupplierNmae)

            'テーブル使用時
            Dim IntLc_CSVTable_H As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            ' Header and detail sizes come from the sales slip and sales detail tables; the
            ' Tbl_Unknown entry below sizes the free-cell area.
            Dim IntLc_CSVTable_M As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai

            ''セル使用時用定義'
            Dim IntLc_CSVTable_Cell As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown


            Dim IntLc_CSVFieldCount As Integer = 0 'CSVのレイアウトしたフィールドの数字

            Dim IntLc_Max_H As Integer = 0 'CSVの範囲(ヘッダー)
            Dim IntLc_Max_M As Integer = 0 'CSVの範囲(明細)
            Dim IntLc_Max_Cell As Integer = 0 'CSVの範囲(セル)
            Dim IntLc_Max_MeisaiCount As Integer = 0 'CSVの範囲(明細)


            'CSV連携の範囲を特定する
            IntLc_Max_H = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLc_CSVTable_H, IntLc_PGRSPrinterNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLc_Max_M = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLc_CSVTable_M, IntLc_PGRSPrinterNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLc_Max_Cell = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLc_CSVTable_Cell, IntLc_PGRSPrinterNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLc_Max_MeisaiCount = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntLc_DenpyouKind, 0)
            ' Total CSV fields are the header fields, plus the detail fields once per detail row,
            ' plus the cell fields. With 20 header, 6 detail, 8 rows and 3 cells: 20 + 6*8 + 3 =
            ' 71.
            IntLc_CSVFieldCount = IntLc_Max_H + (IntLc_Max_M * IntLc_Max_MeisaiCount) + IntLc_Max_Cell

            Dim ClsLC_CSVInfo As NSD_Denpyo_ReadData_Info = Nothing

            '１－１．Cls_Read_InitFileInfo'
            '１－２．Cls_Read_FileInfo'
            For IntLc_CI = 0 To 1
                ' Pass 0 prepares the initial descriptor and pass 1 the file descriptor; each is
                ' created only if absent and then shared by reference through ClsLC_CSVInfo.
                Select Case IntLc_CI
                    Case 0 '１－１．Cls_Read_InitFileInfo'
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        ClsLC_CSVInfo = ClsRef_DKind.Cls_Read_InitFileInfo
                    Case 1 '１－２．Cls_Read_FileInfo'
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        ClsLC_CSVInfo = ClsRef_DKind.Cls_Read_FileInfo
                End Select

                If Not Mdl_Common.ClsPub_SystemTableWrite Is Nothing Then
                    ' Passing Nothing for the sheet name gives the general slip CSV, unlike the
                    ' per-style call in Init_Hyakaten02_ReadData_Info.
                    Init_CSVInfo(ClsLC_CSVInfo,
                             IntLc_PGRSPrinterNo,
                             IntLc_CSVFieldCount,
                             Nothing) 'Nothing:使用用途ごとの帳票CSV
                End If

                Select Case IntLc_CI
                    Case 0 '１－１．Cls_Read_InitFileInfo'
                    Case 1 '１－２．Cls_Read_FileInfo'
                        '帳票（売上伝票)CSVレイアウト
                        ClsFunc_Denpyo.ReadInfo_DenpyouReadData(StrLc_PI, ClsLC_CSVInfo, BlnPub_ResetStarting, False)
                        ClsRef_DKind.Cls_Read_FileInfo = ClsLC_CSVInfo
                End Select
                ' Auto-calculation settings are attached only when a CSV info object exists, for
                ' both descriptors.
                If Not ClsLC_CSVInfo.Cls_Csv_Info Is Nothing Then
                    '自動計算
                    '連携後の再計算が必要なもの'
                    Init_SetAutoCalcInfo_Hyakaten02(ClsLC_CSVInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If


                Select Case IntLc_CI
                    Case 0 '１－１．Cls_Read_InitFileInfo'
                        ' Only the initial descriptor gets the Hyakaten read-data defaults here;
                        ' the whole kind record is handled by the overload after the loop.
                        Init_ReadDataInfo_Hyakaten02(ClsRef_DKind.Cls_Read_InitFileInfo)
                    Case 1 '１－２．Cls_Read_FileInfo'
                End Select
            Next

            ' Runs after both descriptors are ready, so that overload sees the completed read
            ' information.
            Init_ReadDataInfo_Hyakaten02(ClsRef_DKind)

        Catch ex As Exception
        Finally
            ' The local is cleared whether or not an exception was swallowed.
            ClsFunc_Denpyo = Nothing '関数に渡す伝票情報格納領域 
        End Try
    End Sub

    ''' <summary>
    ''' Re-sizes one CSV read descriptor for a single paper style, using the same slot-2 field count
    ''' as Init_Hyakaten02 and that style's paper name as the sheet.
    ''' </summary>
    Public Sub Init_Hyakaten02_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info, ByVal IntVal_DenpyouStyle As Integer)
        Try
            Dim ClsFunc_Denpyo As New NSD_DenpyoDataInfo '関数に渡す伝票情報格納領域 
            '----------------------
            Dim IntLc_PGRSPrinterNo As Integer = 2
            Dim IntLc_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02

            Dim IntLc_CSVNouhinRow As Integer = CInt(QSI_NouhinnSyo_15.NouhinSyo_NouhinDate)
            Dim IntLc_CSVNouhinCol As Integer = CInt(QSI_NouhinnSyo_15.NouhinSyo_NouhinDate)
            Dim IntLc_CSVSupplierRow As Integer = CInt(QSI_NouhinnSyo_15.NouhinSyo_SupplierNmae)
            Dim IntLc_CSVSupplierCol As Integer = CInt(QSI_NouhinnSyo_15.NouhinSyo_SupplierNmae)

            'テーブル使用時
            Dim IntLc_CSVTable_H As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim IntLc_CSVTable_M As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai

            ''セル使用時用定義'
            Dim IntLc_CSVTable_Cell As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            Dim IntLc_CSVFieldCount As Integer = 0 'CSVのレイアウトしたフィールドの数字

            Dim IntLc_Max_H As Integer = 0 'CSVの範囲(ヘッダー)
            Dim IntLc_Max_M As Integer = 0 'CSVの範囲(明細)
            Dim IntLc_Max_Cell As Integer = 0 'CSVの範囲(セル)
            Dim IntLc_Max_MeisaiCount As Integer = 0 'CSVの範囲(明細)


            'CSV連携の範囲を特定する
            IntLc_Max_H = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLc_CSVTable_H, IntLc_PGRSPrinterNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLc_Max_M = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLc_CSVTable_M, IntLc_PGRSPrinterNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLc_Max_Cell = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLc_CSVTable_Cell, IntLc_PGRSPrinterNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLc_Max_MeisaiCount = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntLc_DenpyouKind, 0)
            ' The same formula as in Init_Hyakaten02, so a descriptor sized here matches one built
            ' there for the same tables.
            IntLc_CSVFieldCount = IntLc_Max_H + (IntLc_Max_M * IntLc_Max_MeisaiCount) + IntLc_Max_Cell

            Dim ArrLst_PaperName As ArrayList = ClsFunc_Denpyo.GetDenpyouExclusiveName(IntLc_DenpyouKind, False)
            Dim StrLc_SheetName As String = Nothing
            ' An index beyond the paper list leaves the sheet name Nothing, which is the general
            ' CSV case. Concatenating onto Nothing yields just the paper name. A negative index
            ' passes the check but throws in Item, and the catch swallows it before Init_CSVInfo
            ' runs.
            If ArrLst_PaperName.Count > IntVal_DenpyouStyle Then StrLc_SheetName &= ArrLst_PaperName.Item(IntVal_DenpyouStyle)

            Init_CSVInfo(ClsRef_Read_FileInfo,
                     IntLc_PGRSPrinterNo,
                     IntLc_CSVFieldCount,
                     StrLc_SheetName)

            ' Auto-calculation setup runs without the Nothing check used in Init_Hyakaten02; a
            ' missing Cls_Csv_Info is left to that routine.
            Init_SetAutoCalcInfo_Hyakaten02(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
        Catch ex As Exception
        Finally
        End Try
    End Sub

End Module
