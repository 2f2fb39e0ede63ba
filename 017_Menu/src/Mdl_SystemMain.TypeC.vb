' Prepares slip kind D_Type_C, kept under kind index 6 and sized from the sales header and sales
' detail tables. Init_TypeC fills the kind control info, the shared data buffers, the per-variant
' print layouts and run info, then builds two read infos (initial and file-read) through
' Init_CSVInfo. Init_SetAutoCalcInfo_TypeC splits the flat item list into header, detail lines and
' footer using counts from ClsPub_SystemTableWrite, and wires the automatic calculations: in each
' detail line, column 7 is column 4 times column 6 and column 9 is column 4 times column 8, while
' header items 11, 12 and 13 add up columns 4, 7 and 9 over all lines. Init_TypeC_ReadData_Info
' rebuilds one read info for a chosen paper variant. In both paths Init_SetAutoCalcInfo_TypeC runs
' after Init_CSVInfo and reads the item list found in Cls_Csv_Info.
Imports Menu.NSDSystemTable
Imports Menu.NSDSystemTableWrite

Imports Menu.NSD_Denpyou_CSV_Info

Partial Module Mdl_SystemMain

    '****************************************************************************
    '  Subroutine    : D種の伝票種を初期化する
    '  Parameters    : 
    '                : 
    '  Date/Time     : 2013.12.30
    '  Modify Log    : 
    '    
    '****************************************************************************
    ''' <summary>
    ''' Sets up slip kind D_Type_C. This covers the shared header and detail buffers, the printer
    ''' layouts and settings per paper variant (first call only), the run info with paper size and
    ''' preview, and the CSV mapping for both the initial and the file-read data.
    ''' StrVal_ImageFileName needs at least 14 entries, since index 13 is read.
    ''' </summary>
    Sub Init_TypeC(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal StrVal_ImageFileName() As String)


        ' Helper used for the paper name list and the file read; it is dropped in Finally whether
        ' setup ends normally or not.
        Dim ClsLocal_DataInfo As NSD_DenpyoDataInfo = Nothing
        Dim IntLocal_DenpyouKind As Integer
        Dim EnumLocal_HeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND


        Try
            ClsLocal_DataInfo = New NSD_DenpyoDataInfo

            ' Kind index 6 selects the shared run info slot and the table field counts; the other
            ' methods here hard-code the same 6, so all of them must change together.
            IntLocal_DenpyouKind = 6

            ''加工
            EnumLocal_HeaderKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C

            ' The shared NSDUriage_TypeC is created once and kept across calls; only its structure
            ' folder is read here.
            If ClsPub_UriageDenpyou_TypeC Is Nothing = True Then
                ClsPub_UriageDenpyou_TypeC = New NSDUriageDenpyou.NSDUriage_TypeC
            End If
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_TypeC.DenpyoReadStructureInformationFolder
            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
            ClsRef_DKind.Int_SaikenStyle = NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
            Call Init_DenpyouKind(ClsRef_DKind)


            If ClsPub_UriageDenpyou_Header_TypeC_Data Is Nothing = True Then
                ClsPub_UriageDenpyou_Header_TypeC_Data = New NSDTbl_Uriage_Header_TypeC_Info
            End If
            ' ReDim (5) gives six elements, 0 to 5, and each is filled so no entry is Nothing; on
            ' later calls the existing array and its contents are kept.
            If ClsPub_UriageDenpyou_Meisai_TypeC_Data Is Nothing = True Then
                ''配列数
                ReDim ClsPub_UriageDenpyou_Meisai_TypeC_Data(5)
                For i As Integer = 0 To ClsPub_UriageDenpyou_Meisai_TypeC_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_TypeC_Data(i) = New NSDTbl_Uriage_Meisai_TypeC_Info
                Next
            End If

            Dim StrLocal_Path As String = Nothing

            '項目を設定する

            If ClsRef_DKind.Cls_PrintInfo Is Nothing = True Then

                ' Print setup runs only while Cls_PrintInfo is Nothing, so a repeat call keeps the
                ' layouts and settings already read.
                Call Init_DenpyouPRunInfo(IntLocal_DenpyouKind)

                Dim ArrLocal_Name As ArrayList
                ' The count of this name list fixes the number of paper variants; Cls_PrintInfo
                ' and the run info array get the same upper bound, so index i refers to the same
                ' variant in both.
                ArrLocal_Name = ClsLocal_DataInfo.GetDenpyouExclusiveName(EnumLocal_HeaderKind, False)

                ''売上伝票情報のプリンタ設定
                ReDim ClsRef_DKind.Cls_PrintInfo(ArrLocal_Name.Count - 1)
                ReDim ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouKind).Cls_RunInfo(ArrLocal_Name.Count - 1)
                For i As Integer = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1
                    ClsRef_DKind.Cls_PrintInfo(i) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
                    With ClsRef_DKind.Cls_PrintInfo(i)

                        If .Cls_PPI_InitData Is Nothing = True Then
                            .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                        End If
                        ' Upper bound 10 gives eleven layout slots, 0 to 10, matching the j loop
                        ' below; the same holds for the setting list.
                        ReDim Preserve .Cls_PPI_List(10)

                        ReDim Preserve .Cls_Printer_SettingInfoList(10)

                        Dim NsdUriage As NSDUriageDenpyou.NSDUriage_TypeC
                        ' A fresh instance is set to style i, so its printer folder and Init_Item
                        ' values belong to this variant; the shared instance is left as it is.
                        NsdUriage = New NSDUriageDenpyou.NSDUriage_TypeC
                        NsdUriage.Init_DenpyouStyleNo(i)

                        .Str_PaperName = ArrLocal_Name(i)

                        .Str_PrinterInformationFolder = NsdUriage.PrinterInformationFolder

                        ' Keeps the folder of the last variant, which the file read at rp = 1
                        ' uses. When print setup is skipped it is taken from the last variant.
                        StrLocal_Path = .Str_PrinterInformationFolder

                        Dim ClsLocal_PrinterInfo As New NSDPrinterInfo
                        ' The standard layout info only supplies pattern names and is disposed
                        ' once the j loop ends.
                        Using Cls_PrinterStd As New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo

                            '' 初期化
                            ''基本情報をセット
                            NsdUriage.Init_Item(.Cls_PPI_InitData, i)

                            ''初期化
                            ''印刷位置の位置をセット
                            For j As Integer = 0 To .Cls_PPI_List.Length - 1
                                ''基本情報をセット
                                NsdUriage.Init_Item(.Cls_PPI_List(j), i)

                                ''プリンタ設定を設定する
                                ClsLocal_PrinterInfo.ReadInfo_PrinterLayOut(NsdUriage.PrinterInformationFolder, j, .Cls_PPI_List, .Cls_PPI_InitData, BlnPub_ResetStarting)

                                ''プリンタの設定
                                .Cls_Printer_SettingInfoList(j) = New NSDPrinterInfo.SettingInfo
                                ' The setting entry at j is created first so the reader finds an
                                ' object there; the whole list is passed along with j.
                                ClsLocal_PrinterInfo.ReadInfo_PrinterSetting(NsdUriage.PrinterInformationFolder, j, .Cls_Printer_SettingInfoList, BlnPub_ResetStarting)


                                '2013/02/18 スタンダードサイズの名前修正----------------------------------------------------- START
                                .Cls_PPI_List(j).Str_Name = Cls_PrinterStd.GetStdPattenName(j)
                                ' Names are assigned after both reads, so the standard pattern
                                ' name replaces any name the reads stored.
                                .Cls_Printer_SettingInfoList(j).Str_Name = Cls_PrinterStd.GetStdPattenName(j)
                                '2013/02/18 スタンダードサイズの名前修正------------------------------------------------------- END

                            Next
                        End Using
                        ClsLocal_PrinterInfo = Nothing
                    End With

                    ''Wordでの新規では処理しない為、必要な部分だけ記述
                    ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouKind).Cls_RunInfo(i) = New NSDPrinterInfo.RunInfoEntry
                    ' Each variant gets its paper name and a one-slot picture array; only variant
                    ' 0 gets the 11 by 5 inch size, no rotation, the back-reference to the kind
                    ' info and image entry 13, so other variants keep the RunInfoEntry defaults.
                    With ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouKind).Cls_RunInfo(i)
                        .Str_DenpyouPaperName = ArrLocal_Name(i)
                        ReDim .Str_DenpyouPictureFileName(0)
                        If i = 0 Then

                            ''用紙のサイズ
                            .Sng_PaperSize_Inch_Width = 11.0
                            .Sng_PaperSize_Inch_Height = 5.0

                            ''画像のサイズ
                            .Sng_Picture_PaperSize_Inch_Width = 11.0
                            .Sng_Picture_PaperSize_Inch_Height = 5.0

                            ''画像の回転
                            .Sng_ImageRotate = 0

                            ''一時管理用
                            .Obj_Info = ClsRef_DKind

                            ''表示する画像名
                            .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(13)

                        End If
                    End With
                Next


            ElseIf ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                ' If Cls_PrintInfo exists but is empty, StrLocal_Path stays Nothing and that
                ' Nothing goes to the file read at rp = 1.
                StrLocal_Path = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
            End If

            ' Assigned on every call, including calls where print setup was skipped.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouKind)

            ''初期情報
            Dim IntLocal_HeaderTableNo As TableNo
            Dim IntLocal_MeisaiTableNo As TableNo
            Dim IntLocal_FooterTableNo As TableNo
            ' Header items come from the sales slip table and detail items from the sales detail
            ' table; the footer uses Tbl_Unknown.
            IntLocal_HeaderTableNo = TableNo.Tbl_UriageDenpyou
            IntLocal_MeisaiTableNo = TableNo.Tbl_UriageMeisai
            IntLocal_FooterTableNo = TableNo.Tbl_Unknown

            ''用意しているヘッダー数
            Dim IntLocal_DCount As Integer

            ''関連した情報を記述する構造に変更する
            Dim IntLocal_HeaderCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_HeaderTableNo, IntLocal_DenpyouKind, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLocal_MeisaiCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_MeisaiTableNo, IntLocal_DenpyouKind, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' The slip item total is header plus detail count times line count plus footer; for
            ' example 20 header, 10 detail, 6 lines and 0 footer give 80 items.
            Dim IntLocal_FooterCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_FooterTableNo, IntLocal_DenpyouKind, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '伝票の項目数は、ヘッダー部＋伝票１項目　×　明細数 
            Dim IntLocal_DenpyouKoumokuSuu As Integer

            ''ヘッダー部の項目数をみる
            IntLocal_DCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(EnumLocal_HeaderKind, 0)


            ''伝票行数　ヘッダー部  ＋ 伝票項目　変数を求める
            IntLocal_DenpyouKoumokuSuu = IntLocal_HeaderCount + IntLocal_MeisaiCount * IntLocal_DCount + IntLocal_FooterCount


            ''明細一項目の開始
            Dim IntLocal_MeisaiStartIdx As Integer = IntLocal_HeaderCount + 1
            ' With the figures above, detail items run from 21 to 80.
            Dim IntLocal_MeisaiEndIdx As Integer = IntLocal_HeaderCount + IntLocal_MeisaiCount * IntLocal_DCount


            ''csvで記載されている項目数を設定
            For rp As Integer = 0 To 1

                ' Pass 0 works on the initial read info and pass 1 on the file read info; each is
                ' created if missing.
                Dim ClsLocal_Read_Info As NSD_Denpyo_ReadData_Info = Nothing
                Select Case rp
                    Case 0
                        ''初期のデータ読み込み
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing = True Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLocal_Read_Info = ClsRef_DKind.Cls_Read_InitFileInfo
                    Case 1
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing = True Then
                            ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLocal_Read_Info = ClsRef_DKind.Cls_Read_FileInfo
                End Select

                ''初期のデータ読み込み
                If ClsPub_SystemTableWrite Is Nothing = False Then
                    ' Sized for the total item count, with no paper name, unlike
                    ' Init_TypeC_ReadData_Info.
                    Call Init_CSVInfo(ClsLocal_Read_Info, IntLocal_DenpyouKind, IntLocal_DenpyouKoumokuSuu, Nothing)
                End If

                Select Case rp
                    Case 0

                    Case 1

                        ' Only pass 1 reads saved data, from the folder chosen above, into the
                        ' info that Init_CSVInfo just prepared.
                        Call ClsLocal_DataInfo.ReadInfo_DenpyouReadData(StrLocal_Path, ClsLocal_Read_Info, BlnPub_ResetStarting, False)


                        ClsRef_DKind.Cls_Read_FileInfo = ClsLocal_Read_Info

                End Select

                ' On pass 1 this runs after the file read, so for the items it touches the
                ' calculation wiring set here replaces what the read left.
                If ClsLocal_Read_Info.Cls_Csv_Info Is Nothing = False Then
                    ''自動計算の設定がある場合にだけ実行
                    Call Init_SetAutoCalcInfo_TypeC(ClsLocal_Read_Info.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If


                Select Case rp
                    Case 0
                        ' Read positions are set for the initial info inside the loop; the file
                        ' read info is handled after the loop through the forwarding overload.
                        Call Init_ReadDataInfo_TypeC(ClsRef_DKind.Cls_Read_InitFileInfo)
                    Case 1
                End Select
            Next
            Call Init_ReadDataInfo_TypeC(ClsRef_DKind)


            Exit Sub
        Catch ex As Exception

        Finally
            ' Any exception ends setup silently at the failing step, and everything assigned
            ' before it stays in place.
            ClsLocal_DataInfo = Nothing
        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds one read info for paper variant IntVal_DenpyouStyle, using the same item counts as
    ''' Init_TypeC, then wires its automatic calculations; exceptions are ignored.
    ''' </summary>
    Sub Init_TypeC_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info, ByVal IntVal_DenpyouStyle As Integer)

        Try
            Dim ClsLocal_DataInfo As New NSD_DenpyoDataInfo

            Dim EnumLocal_HeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            Dim IntLocal_DenpyouKind As Integer

            ''加工
            IntLocal_DenpyouKind = 6

            ''加工
            EnumLocal_HeaderKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C

            ''初期情報
            Dim IntLocal_HeaderTableNo As TableNo
            Dim IntLocal_MeisaiTableNo As TableNo
            Dim IntLocal_FooterTableNo As TableNo
            IntLocal_HeaderTableNo = TableNo.Tbl_UriageDenpyou
            IntLocal_MeisaiTableNo = TableNo.Tbl_UriageMeisai
            IntLocal_FooterTableNo = TableNo.Tbl_Unknown


            ''用意しているヘッダー数
            Dim IntLocal_DCount As Integer


            ''関連した情報を記述する構造に変更する
            Dim IntLocal_HeaderCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_HeaderTableNo, IntLocal_DenpyouKind, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLocal_MeisaiCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_MeisaiTableNo, IntLocal_DenpyouKind, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLocal_FooterCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_FooterTableNo, IntLocal_DenpyouKind, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '伝票の項目数は、ヘッダー部＋伝票１項目　×　明細数 
            Dim IntLocal_DenpyouKoumokuSuu As Integer


            ''ヘッダー部の項目数をみる
            IntLocal_DCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(EnumLocal_HeaderKind, 0)


            ''伝票行数　ヘッダー部  ＋ 伝票項目　変数を求める
            IntLocal_DenpyouKoumokuSuu = IntLocal_HeaderCount + IntLocal_MeisaiCount * IntLocal_DCount + IntLocal_FooterCount

            ''csvで記載されている項目数を設定
            'plick-plick処理　2015/2/18
            Dim ArrLocal_DenpyouNameList As System.Collections.ArrayList
            ' The same paper name list that Init_TypeC uses to number its variants, so
            ' IntVal_DenpyouStyle indexes it the same way.
            ArrLocal_DenpyouNameList = ClsLocal_DataInfo.GetDenpyouExclusiveName(EnumLocal_HeaderKind, False)
            Dim StrLocal_PaperName As String = Nothing
            ' A style number at or beyond the list count leaves the name Nothing, so Init_CSVInfo
            ' gets the same Nothing that Init_TypeC passes.
            If ArrLocal_DenpyouNameList.Count > IntVal_DenpyouStyle Then
                ' Appending to Nothing yields just the name.
                StrLocal_PaperName &= ArrLocal_DenpyouNameList(IntVal_DenpyouStyle)
            End If
            'plick-plick処理　2015/2/18

            ''初期のデータ読み込み
            Call Init_CSVInfo(ClsRef_Read_FileInfo, IntLocal_DenpyouKind, IntLocal_DenpyouKoumokuSuu, StrLocal_PaperName)

            ''自動計算の設定
            Call Init_SetAutoCalcInfo_TypeC(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)


        Catch ex As Exception

        Finally

        End Try

    End Sub


    ''自動計算の設定
    Sub Init_SetAutoCalcInfo_TypeC(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo, ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)
        Try

            Dim EnumLocal_HeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            Dim IntLocal_DenpyouKind As Integer

            ''加工
            IntLocal_DenpyouKind = 6

            ''加工
            EnumLocal_HeaderKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C

            ''初期情報
            Dim IntLocal_HeaderTableNo As TableNo
            Dim IntLocal_MeisaiTableNo As TableNo
            Dim IntLocal_FooterTableNo As TableNo
            IntLocal_HeaderTableNo = TableNo.Tbl_UriageDenpyou
            IntLocal_MeisaiTableNo = TableNo.Tbl_UriageMeisai
            IntLocal_FooterTableNo = TableNo.Tbl_Unknown

            ''関連した情報を記述する構造に変更する
            Dim IntLocal_HeaderCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_HeaderTableNo, IntLocal_DenpyouKind, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLocal_MeisaiCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_MeisaiTableNo, IntLocal_DenpyouKind, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLocal_FooterCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_FooterTableNo, IntLocal_DenpyouKind, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '伝票の項目数は、ヘッダー部＋伝票１項目　×　明細数 
            Dim IntLocal_DenpyouKoumokuSuu As Integer

            ' Number of detail lines; it also sets how many operands each header sum has.
            Dim IntLocal_DCount As Integer

            ''ヘッダー部の項目数をみる
            IntLocal_DCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(EnumLocal_HeaderKind, 0)

            ''伝票行数　ヘッダー部  ＋ 伝票項目　変数を求める
            IntLocal_DenpyouKoumokuSuu = IntLocal_HeaderCount + IntLocal_MeisaiCount * IntLocal_DCount + IntLocal_FooterCount
            ''明細一項目の開始

            Dim IntLocal_MeisaiStartIdx As Integer = 0
            Dim IntLocal_MeisaiEndIdx As Integer = 0
            ' Sentinels that any real column number (1 or more) beats on the first detail item.
            Dim IntLocal_Meisai_1StartIndex As Integer = 999999
            Dim IntLocal_Meisai_1EndIndex As Integer = -1


            ' With 20 header, 10 detail and 6 lines: start 21, end 80.
            IntLocal_MeisaiStartIdx = IntLocal_HeaderCount + 1
            IntLocal_MeisaiEndIdx = IntLocal_HeaderCount + IntLocal_MeisaiCount * IntLocal_DCount

            With ClsRef_CSV_FileInfo
                ' The start and end are reset on every call, so values from an earlier call do not
                ' remain when there are no detail items.
                .IntCls_MaxMeisaiGyouCount = IntLocal_DCount
                .IntCls_Meisai_1StartIndex = 999999
                .IntCls_Meisai_1EndIndex = -1
            End With

            ' Walks the item list that Init_CSVInfo built; its length, not the total computed
            ' here, limits the loop.
            For i As Integer = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1

                ' Missing entries are created so every item can take calculation settings.
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i) Is Nothing = True Then
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                Dim IntLocal_IntoStatus As Integer = 0
                Dim IntLocal_IntoIdx As Integer = 0
                Dim IntLocal_LineIdx As Integer = 0

                ' Header covers i from 0 to HeaderCount inclusive, and details start one past it.
                ' If the detail count is 0, the detail end equals HeaderCount, so the detail
                ' branch with its division is never reached.
                If IntLocal_HeaderCount >= i Then
                    '' ヘッダー部分
                    IntLocal_IntoStatus = 0
                    IntLocal_IntoIdx = i

                ElseIf IntLocal_MeisaiEndIdx >= i Then
                    '' 明細数
                    IntLocal_IntoStatus = 1
                    IntLocal_IntoIdx = i - (IntLocal_MeisaiStartIdx)

                    If IntLocal_IntoIdx = 0 Then
                        ' 明細総行数
                        IntLocal_LineIdx = 0
                    Else
                        IntLocal_LineIdx = IntLocal_IntoIdx \ IntLocal_MeisaiCount
                    End If

                    ''番兵
                    IntLocal_IntoIdx = (IntLocal_IntoIdx Mod IntLocal_MeisaiCount) + 1

                    With ClsRef_CSV_FileInfo
                        ''最小値捜し
                        If IntLocal_IntoIdx < IntLocal_Meisai_1StartIndex Then
                            IntLocal_Meisai_1StartIndex = IntLocal_IntoIdx
                            ' The strict comparison keeps the first item with column 1, which is
                            ' the detail start (21 in the example).
                            .IntCls_Meisai_1StartIndex = i
                        End If

                        If IntLocal_IntoIdx > IntLocal_Meisai_1EndIndex Then
                            IntLocal_Meisai_1EndIndex = IntLocal_IntoIdx
                            .IntCls_Meisai_1EndIndex = i
                        End If
                    End With

                Else
                    '' フッター部分
                    IntLocal_IntoStatus = 2
                    ' Footer offsets are 1-based; with detail end 80, i = 81 gives 1.
                    IntLocal_IntoIdx = i - (IntLocal_MeisaiEndIdx)

                End If

                With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i)

                    Select Case IntLocal_IntoStatus
                        Case 0
                            Select Case IntLocal_IntoIdx
                                ' Header item 11 becomes the sum of detail column 4 over every
                                ' line.
                                Case 11
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        ' With CheckAndSetting, Bln_AutoCalc keeps its earlier
                                        ' value; the operand indexes are still rebuilt.
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select


                                    .Bln_SetConditions = False

                                    ' Upper bound DCount - 1 gives one operand per detail line;
                                    ' the loop follows the array length that results.
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), IntLocal_DCount - 1)
                                    For n As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1

                                        ' Each operand except the last gets Plus as the operator
                                        ' toward the next one; the last keeps whatever the buffer
                                        ' holds.
                                        If n <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            ''計算方法 足し算
                                            .Int_AutoCalcItemFormulaNo(n) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        Dim IntLocal_CalcIdx As Integer

                                        Dim IntLocal_AddL As Integer = 4

                                        ''出力項目数を設定する

                                        IntLocal_CalcIdx = IntLocal_AddL
                                        IntLocal_CalcIdx += IntLocal_MeisaiStartIdx + (n * IntLocal_MeisaiCount) - 1
                                        '自動計算項目１を設定
                                        .Int_AutoCalcItemIndex(n) = IntLocal_CalcIdx
                                        '自動計算項目２を設定
                                        .Int_AutoCalcSubItemIndex(n) = IntLocal_CalcIdx

                                    Next
                                ' Header item 12 becomes the sum of detail column 7 over every
                                ' line.
                                Case 12
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select


                                    .Bln_SetConditions = False

                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), IntLocal_DCount - 1)
                                    For n As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1

                                        If n <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            ''計算方法 足し算
                                            .Int_AutoCalcItemFormulaNo(n) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        Dim IntLocal_CalcIdx As Integer

                                        Dim IntLocal_AddL As Integer = 7
                                        ''出力項目数を設定する

                                        IntLocal_CalcIdx = IntLocal_AddL
                                        IntLocal_CalcIdx += IntLocal_MeisaiStartIdx + (n * IntLocal_MeisaiCount) - 1
                                        '自動計算項目１を設定
                                        .Int_AutoCalcItemIndex(n) = IntLocal_CalcIdx
                                        '自動計算項目２を設定
                                        .Int_AutoCalcSubItemIndex(n) = IntLocal_CalcIdx

                                    Next

                                ' Header item 13 becomes the sum of detail column 9 over every
                                ' line.
                                Case 13
                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select


                                    .Bln_SetConditions = False

                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), IntLocal_DCount - 1)
                                    For n As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1

                                        If n <> .Int_AutoCalcItemIndex.Length - 1 Then
                                            ''計算方法 足し算
                                            .Int_AutoCalcItemFormulaNo(n) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If
                                        Dim IntLocal_CalcIdx As Integer

                                        Dim IntLocal_AddL As Integer = 9
                                        ''出力項目数を設定する

                                        IntLocal_CalcIdx = IntLocal_AddL
                                        IntLocal_CalcIdx += IntLocal_MeisaiStartIdx + (n * IntLocal_MeisaiCount) - 1
                                        '自動計算項目１を設定
                                        .Int_AutoCalcItemIndex(n) = IntLocal_CalcIdx
                                        '自動計算項目２を設定
                                        .Int_AutoCalcSubItemIndex(n) = IntLocal_CalcIdx
                                    Next
                            End Select
                        Case 1
                            Select Case IntLocal_IntoIdx
                                ' Detail column 7 becomes column 4 multiplied by column 6 of the
                                ' same line, with rounding (Bln_CheckHasuu) switched on.
                                Case 7

                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select

                                    .Bln_SetConditions = False
                                    .Bln_CheckHasuu = True
                                    '端数処理~一項目２


                                    '自動計算
                                    Dim IntLocal_ItemCount As Integer = 2

                                    ' Two operands: upper bound 1.
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), IntLocal_ItemCount - 1)

                                    ''自動計算項目１を設定

                                    Dim IntLocal_CalcIndexBase As Integer
                                    Dim IntLocal_AddL As Integer

                                    IntLocal_CalcIndexBase = 4
                                    IntLocal_AddL = IntLocal_MeisaiStartIdx + (IntLocal_LineIdx * IntLocal_MeisaiCount) - 1

                                    ' Column 4 of this line; in the example, 4 + 30 = 34.
                                    .Int_AutoCalcItemIndex(0) = IntLocal_CalcIndexBase + IntLocal_AddL

                                    ''計算方法の設定
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    ' Column 6 of the same line; in the example, 36.
                                    IntLocal_CalcIndexBase = 6
                                    IntLocal_AddL = IntLocal_MeisaiStartIdx + (IntLocal_LineIdx * IntLocal_MeisaiCount) - 1
                                    ''自動計算項目２を設定
                                    .Int_AutoCalcItemIndex(1) = IntLocal_CalcIndexBase + IntLocal_AddL

                                ' Detail column 9 becomes column 4 multiplied by column 8 of the
                                ' same line, also with rounding.
                                Case 9

                                    Select Case IntVal_CalcSet
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select


                                    .Bln_SetConditions = False
                                    .Bln_CheckHasuu = True
                                    '端数処理~一項目２


                                    '自動計算
                                    Dim IntLocal_ItemCount As Integer = 2

                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(i), IntLocal_ItemCount - 1)

                                    ''自動計算項目１を設定

                                    Dim IntLocal_CalcIndexBase As Integer
                                    Dim IntLocal_AddL As Integer

                                    IntLocal_CalcIndexBase = 4
                                    IntLocal_AddL = IntLocal_MeisaiStartIdx + (IntLocal_LineIdx * IntLocal_MeisaiCount) - 1

                                    .Int_AutoCalcItemIndex(0) = IntLocal_CalcIndexBase + IntLocal_AddL

                                    ''計算方法の設定
                                    .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    ' Column 8 of the same line; in the example, 38.
                                    IntLocal_CalcIndexBase = 8
                                    IntLocal_AddL = IntLocal_MeisaiStartIdx + (IntLocal_LineIdx * IntLocal_MeisaiCount) - 1
                                    ''自動計算項目２を設定
                                    .Int_AutoCalcItemIndex(1) = IntLocal_CalcIndexBase + IntLocal_AddL
                            End Select


                    End Select


                    ' The value array is sized to the operand count, keeping earlier values; items
                    ' with no operands keep theirs as they are.
                    If .Int_AutoCalcItemIndex Is Nothing = False Then
                        ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                    End If

                End With
            Next

            ' Runs once every item's operands are set, so it works from the finished wiring of the
            ' whole list.
            Call Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)
        Catch ex As Exception

        End Try

    End Sub


    ''読み込み位置の設定
    Sub Init_ReadDataInfo_TypeC(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        ' Forwards to the overload that takes the file read info, so only Cls_Read_FileInfo is
        ' affected.
        Call Init_ReadDataInfo_TypeC(ClsRef_DKind.Cls_Read_FileInfo)

    End Sub

End Module
