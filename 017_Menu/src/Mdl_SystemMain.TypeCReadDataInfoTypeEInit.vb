' Builds the item definitions that describe how a sales slip's header and detail fields are read,
' for the type C and type E slip layouts. Init_ReadDataInfo_TypeC sizes an item list from the
' field counts of the slip header and detail tables. It fills one entry per field with its name,
' sample text, section, display style and running control index. Init_TypeE prepares a slip kind:
' it creates the ClsPub_ slip objects on first use and builds per-paper print settings and run
' info when none exist. It then sets up two read-data infos, a default definition and one imported
' from the printer information folder of the last paper. Both routines catch any exception and
' return, so whatever was written before the failure stays in place.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Module Mdl_SystemMain

    ''' <summary>
    ''' タイプで、下記タイプの読込みシートの行の属性を定義します。
    ''' </summary>
    Public Sub Init_ReadDataInfo_TypeC(ByRef ClsRef_ReadFileInfo As NSD_Denpyo_ReadData_Info)
        Const ConIntMaxScrollCount As Integer = 1
        Try
            Dim HeaderKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND =
                NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
            Dim KHTabNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim KMTabNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim HC As Integer
            Dim MC As Integer
            ' Both counts use the type C header kind and count every index style, so the item list
            ' follows the field layouts of the sales slip header table and the sales slip detail
            ' table.
            HC = ClsPub_SystemTableWrite.GetTableFieldMaxCount(KHTabNo, HeaderKind,
                    NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All,
                    NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            MC = ClsPub_SystemTableWrite.GetTableFieldMaxCount(KMTabNo, HeaderKind,
                    NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All,
                    NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim Count As Integer '//読込み対象表数量
            ' The +2 lets both inclusive ranges in the Select on LC fit. With HC = 25 and MC = 19,
            ' Count = 25 + 19 + 2 = 46: LC 0 to 25 become header items (FromID 0 to 25) and LC 26
            ' to 45 become detail items (FromID 0 to 19).
            Count = HC + MC + (ConIntMaxScrollCount + 1) '//左上の文字分を加算
            ' Stores the index of the last item rather than the item count; in the example above
            ' this is 45.
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = Count - 1

            Dim LC As Integer = 0 '//処理中Index
            Dim FromID As Integer = 0 '//元 TableId
            ' Starts at -1 because it is incremented before each write, so the first item lands in
            ' slot 0 and ToID equals LC on every pass.
            Dim ToID As Integer = -1 '//更新先
            Dim ItemIndex As Integer = -1 '//更新項目

            Dim SampleData As String = Nothing
            Dim Name As String = Nothing
            Dim DataCheck As Boolean = False
            ' CtrlStyle is never reassigned in the loop, so every item is a text box and only the
            ' text box slot of CtrlIndex advances.
            Dim CtrlStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE =
                NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' Five slots, indexed by the integer value of a control style, each holding the
            ' running number of items defined so far with that style.
            Dim CtrlIndex() As Object = New Object(4) {}
            Dim HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE =
                NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            Dim DispStyle As NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE =
                NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp

            While LC < Count  '//全ての項目を定義
                ' DispStyle, DataCheck and SampleData are reset for each item. Name and ItemIndex
                ' keep the previous item's values. So a case that sets no SampleData, as most
                ' hidden items do, stores none, and a FromID with no matching case repeats the
                ' previous item's name and index.
                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
                DataCheck = False
                SampleData = Nothing

                '/////////////////////////////////////////////////////////////////////////////////////////////////
                '// 下記の項目はあらゆる状況に適応できるコードではない。特定のフォーマットの時のみ
                '// 適応するコードとする。いつ破綻するか判らん
                '/////////////////////////////////////////////////////////////////////////////////////////////////
                Select Case LC
                    ' The range includes HC itself, so the header section gets one more item than
                    ' the header field count; detail items restart FromID at 0 by subtracting HC +
                    ' 1.
                    Case 0 To HC
                        FromID = LC
                        HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                    Case Else
                        FromID = LC - (HC + 1)
                        HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End Select
                Select Case HeaderStyle
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header,
                         NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                        ' Header-section FromID values are read as positions in the type C header
                        ' text index enumeration, and detail ones as positions in the detail
                        ' enumeration further down.
                        Select Case CType(FromID, NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex)
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_JisyaDenpyouNo
                                Name = "自社伝票№"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ' ItemIndex becomes HeaderStyleCtrlIndex, a per-section number
                                ' kept separate from FromID. It follows FromID order here, except
                                ' that 6 is left open for the billing date further down.
                                ItemIndex = 0
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_CustomerLinkNo
                                Name = "得意先№"
                                SampleData = "99999"
                                ItemIndex = 1
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_CustomerName
                                Name = "得意先名"
                                SampleData = "* -------- 得意先 -------- *"
                                ItemIndex = 2
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_DenpyouSubKind
                                Name = "伝票種類"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 3
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_AitesakiDenpyouNo
                                Name = "伝票番号"
                                SampleData = "9999999999"
                                ItemIndex = 4
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_Day01
                                Name = "年月日"
                                SampleData = "9999/99/99"
                                ItemIndex = 5
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_TokuisakiName
                                Name = "お得意先"
                                SampleData = "* -------- 得意先 -------- *"
                                ItemIndex = 7
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_TorihikisakiName
                                Name = "取引先"
                                SampleData = "* -------- 取引先 -------- *"
                                ItemIndex = 8
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_BunruiCodeA
                                Name = "分類コードA"
                                SampleData = "* --- A --- *"
                                ItemIndex = 9
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_BunruiCodeB
                                Name = "分類コードB"
                                SampleData = "* --- B --- *"
                                ItemIndex = 10
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_Tekiyo
                                Name = "摘要"
                                SampleData = "* ------------ 摘要 ------------ *"
                                ' Moves this item into the footer section. The change lasts only
                                ' for this item, because HeaderStyle is set again from LC at the
                                ' top of the next pass.
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                ItemIndex = 11
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_TotalSuu
                                Name = "合計数量"
                                SampleData = "9999999"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                ItemIndex = 12
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_TotalGenka
                                Name = "合計金額"
                                SampleData = "999999999"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                ItemIndex = 13
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_TotalBaika
                                Name = "合計売価金額"
                                SampleData = "999999999"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                ItemIndex = 14
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_SeikyuDay
                                Name = "請求日"
                                SampleData = "9999/99/99"
                                ' The billing date keeps a sample value although it is not
                                ' displayed. It takes ItemIndex 6, the gap left between the date
                                ' (5) and the customer name (7).
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                ItemIndex = 6
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_TaxGenkaKin1
                                Name = "原価又は訂正原価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 15
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_TaxGenkaKin2
                                Name = "原価又は訂正原価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 16
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_TaxGenkaKin3
                                Name = "原価又は訂正原価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 17
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_TaxBaikaKin1
                                Name = "売価金額又は訂正売価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 18
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_TaxBaikaKin2
                                Name = "売価金額又は訂正売価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 19
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_TaxBaikaKin3
                                Name = "売価金額又は訂正売価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 20
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_DenpyouPrint
                                Name = "発行フラグ"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 21
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_DenpyouWriteStyle
                                Name = "伝票の書き込みスタイル"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 22
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_MeisaiID
                                Name = "明細ID"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 23
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex.Txt_DataInputLastDay
                                Name = "更新日"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 24
                        End Select
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Select Case CType(FromID, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex)
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_DAtamagaki_LinkNo
                                Name = "伝票ID"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ' Detail items number their ItemIndex from 0 again, independently
                                ' of the header items.
                                ItemIndex = 0
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_GyouNo
                                Name = "行番号"
                                SampleData = "9"
                                ItemIndex = 1
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Goods_LinkNo
                                Name = "商品№"
                                SampleData = "99999"
                                ItemIndex = 2
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_HinName
                                Name = "品名"
                                SampleData = "* -------- 品名 --------- *"
                                ItemIndex = 3
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Suu
                                Name = "数量"
                                SampleData = "9999999"
                                ItemIndex = 4
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Hikiai
                                Name = "引合"
                                SampleData = "H\CHK0-9"
                                ItemIndex = 5
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_GenkaTanka
                                Name = "単価"
                                SampleData = "999999999"
                                ItemIndex = 6
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_GenkaKin
                                Name = "金額"
                                SampleData = "999999999"
                                ItemIndex = 7
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_BaikaTanka
                                Name = "売単価"
                                SampleData = "9999999"
                                ItemIndex = 8
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_BaikaKin
                                Name = "売金額"
                                SampleData = "999999999"
                                ItemIndex = 9
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Bikou
                                Name = "明細備考"
                                SampleData = "* ----- 備考 ------ *"
                                ItemIndex = 10
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxGenkaKin1
                                Name = "原価又は訂正原価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 11
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxGenkaKin2
                                Name = "原価又は訂正原価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 12
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxGenkaKin3
                                Name = "原価又は訂正原価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 13
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxBaikaKin1
                                Name = "売価金額又は訂正売価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 14
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxBaikaKin2
                                Name = "売価金額又は訂正売価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 15
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_TaxBaikaKin3
                                Name = "売価金額又は訂正売価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 16
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Memo
                                Name = "メモ"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 17
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_DataInputLastDay
                                Name = "更新日"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ItemIndex = 18
                        End Select
                End Select

                ToID += 1
                ' Existing entries are reused and only the fields assigned below are overwritten.
                ' The list must already hold at least Count slots; otherwise the index fails and
                ' the Catch ends the routine with the earlier items already written.
                If (ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ToID)) Is Nothing Then _
                        ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ToID) = New _
                        NSD_DenpyoDataInfo.NSD_DDI_DCI_Item()

                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ToID)
                    .Name = Name
                    .SampleData = SampleData
                    ' ID records the overall position LC, not FromID, so header and detail items
                    ' with the same FromID still get distinct IDs.
                    .ID = LC
                    .CtrlStyle = CtrlStyle
                    ' The slot is read before it is advanced below, so each item receives the
                    ' count of earlier items with the same control style.
                    .CtrlIndex = CtrlIndex(CInt(CtrlStyle))
                    .HeaderStyle = HeaderStyle
                    .HeaderStyleCtrlIndex = ItemIndex
                    .DispStyle = DispStyle
                    .DataCheck = DataCheck

                    CtrlIndex(CInt(CtrlStyle)) += 1 '//インデックスアップ
                End With
                LC += 1
            End While

        Catch ex As Exception
            ' Any failure ends the routine quietly; entries written so far stay in the list and
            ' the caller gets no signal.
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the type E slip kind in ClsRef_DKind: folder and kind values, print info per paper,
    ''' run info, and the default and imported read-data infos. StrVal_ImageFileName needs at least
    ''' 16 entries, because entries 14 and 15 are read for the first paper.
    ''' </summary>
    Public Sub Init_TypeE(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo,
                          ByVal StrVal_ImageFileName() As String)

        ' Declared outside the Try so the Finally block can release it on both success and
        ' failure.
        Dim Cls_DInfoSystem As NSD_DenpyoDataInfo = Nothing

        Try
            Cls_DInfoSystem = New NSD_DenpyoDataInfo

            ' The same value serves as the slot of ClsPub_Denpyou_PRunInfo and as the kind passed
            ' to the table counts and to Init_CSVInfo, so all of these refer to one slot.
            Const Int_Init As Integer = 7
            Dim HeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND =
                NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E

            ' Created only on the first call; later calls reuse the same object when reading the
            ' structure folder.
            If ClsPub_UriageDenpyou_TypeE Is Nothing Then ClsPub_UriageDenpyou_TypeE = New NSDUriageDenpyou.NSDUriage_TypeE

            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder =
                ClsPub_UriageDenpyou_TypeE.DenpyoReadStructureInformationFolder
            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
            ' Runs after Int_Kind and Int_SaikenStyle are set, so those values are already in
            ' place when it is called.
            Init_DenpyouKind(ClsRef_DKind)

            '//伝票
            If ClsPub_UriageDenpyou_Header_TypeE_Data Is Nothing Then _
                    ClsPub_UriageDenpyou_Header_TypeE_Data =
                New NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info

            '//伝票
            If ClsPub_UriageDenpyou_Meisai_TypeE_Data Is Nothing Then
                ' Six detail records are allocated only when the array does not exist yet; an
                ' existing array keeps its size and contents.
                ReDim ClsPub_UriageDenpyou_Meisai_TypeE_Data(6 - 1)

                For AryIndex As Integer = 0 To ClsPub_UriageDenpyou_Meisai_TypeE_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_TypeE_Data(AryIndex) =
                        New NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info
                Next
            End If


            ' Holds the folder that the import reads from. It stays Nothing when there are no
            ' papers, whether they are newly built or already present.
            Dim Str_InitFolder As String = Nothing

            ' Print info and run info are built only once per kind. A later call that finds
            ' Cls_PrintInfo present keeps the existing papers and only recovers the folder from
            ' the last one.
            If ClsRef_DKind.Cls_PrintInfo Is Nothing Then
                ' Prepared before the loop, which then resizes this slot's Cls_RunInfo to the
                ' paper count.
                Init_DenpyouPRunInfo(Int_Init)

                With Cls_DInfoSystem

                    ' One entry per paper name for the type E kind. Both arrays below are sized
                    ' from it, so an empty list gives empty arrays and the loop is skipped.
                    Dim ArrayNameList As ArrayList = .GetDenpyouExclusiveName(HeaderKind, False)

                    ReDim ClsRef_DKind.Cls_PrintInfo(0 To ArrayNameList.Count - 1)
                    ReDim ClsPub_Denpyou_PRunInfo(Int_Init).Cls_RunInfo(0 To ArrayNameList.Count - 1)

                    For AryIndex As Integer = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1
                        ClsRef_DKind.Cls_PrintInfo(AryIndex) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo

                        With ClsRef_DKind.Cls_PrintInfo(AryIndex)
                            If .Cls_PPI_InitData Is Nothing Then _
                                .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo

                            ' Eleven layout slots and eleven setting slots per paper, one for each
                            ' pattern index that the inner loop visits.
                            ReDim Preserve .Cls_PPI_List(11 - 1)
                            ReDim Preserve .Cls_Printer_SettingInfoList(11 - 1)

                            ' A fresh object per paper. Init_DenpyouStyleNo receives the paper
                            ' index before PrinterInformationFolder and Init_Item are used below.
                            Dim ClsUri As New NSDUriageDenpyou.NSDUriage_TypeE
                            ClsUri.Init_DenpyouStyleNo(AryIndex)
                            .Str_PaperName = ArrayNameList(AryIndex)
                            .Str_PrinterInformationFolder = ClsUri.PrinterInformationFolder
                            ' Overwritten on every pass, so after the loop it holds the folder of
                            ' the last paper. When Cls_PrintInfo already existed and this block
                            ' was skipped, it is taken from the last paper. That value is what the
                            ' import below reads from.
                            Str_InitFolder = .Str_PrinterInformationFolder
                            Dim ClsPrinter As New NSDPrinterInfo

                            Using ClsStdInfo As New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo

                                ' The layout init data is filled first, because each layout read
                                ' below receives it alongside the list.
                                ClsUri.Init_Item(.Cls_PPI_InitData, AryIndex)

                                For ListIndex As Integer = 0 To .Cls_PPI_List.Length - 1
                                    ClsUri.Init_Item(.Cls_PPI_List(ListIndex), AryIndex)
                                    ' For each pattern slot, the item defaults are set first. The
                                    ' stored layout and printer setting for that slot are then
                                    ' read from this paper's folder, with BlnPub_ResetStarting
                                    ' passed through to both reads.
                                    ClsPrinter.ReadInfo_PrinterLayOut(ClsUri.PrinterInformationFolder, ListIndex,
                                                                      .Cls_PPI_List,
                                                                      .Cls_PPI_InitData,
                                                                      BlnPub_ResetStarting)

                                    .Cls_Printer_SettingInfoList(ListIndex) = New NSDPrinterInfo.SettingInfo
                                    ClsPrinter.ReadInfo_PrinterSetting(ClsUri.PrinterInformationFolder, ListIndex,
                                                                       .Cls_Printer_SettingInfoList,
                                                                       BlnPub_ResetStarting)

                                    ' Names are assigned after the reads, so each slot ends up
                                    ' with the standard pattern name whatever the reads stored.
                                    .Cls_PPI_List(ListIndex).Str_Name = _
                                        ClsStdInfo.GetStdPattenName(ListIndex)
                                    .Cls_Printer_SettingInfoList(ListIndex).Str_Name = _
                                        ClsStdInfo.GetStdPattenName(ListIndex)

                                Next
                            End Using

                            ClsPrinter = Nothing

                        End With

                        ' Run info is created for every paper, but only paper 0 receives sizes,
                        ' rotation, Obj_Info and picture files.
                        ClsPub_Denpyou_PRunInfo(Int_Init).Cls_RunInfo(AryIndex) = New NSDPrinterInfo.RunInfoEntry

                        With ClsPub_Denpyou_PRunInfo(Int_Init).Cls_RunInfo(AryIndex)

                            .Str_DenpyouPaperName = ArrayNameList(AryIndex)

                            ' Two picture file name slots per paper; for papers other than 0 both
                            ' stay Nothing.
                            ReDim .Str_DenpyouPictureFileName(2 - 1)

                            ' Paper 0 is set to a 10 by 5 inch sheet with no rotation, with a
                            ' picture of the same size. Its two pictures are entries 14 and 15 of
                            ' the caller's image name array.
                            If AryIndex = 0 Then
                                .Sng_PaperSize_Inch_Width = 10
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 10
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(14)
                                .Str_DenpyouPictureFileName(1) = StrVal_ImageFileName(15)
                            End If
                        End With
                    Next

                End With
            ElseIf ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                ' When print info already exists, the import uses the last paper's folder, the
                ' same paper the building loop would have left in Str_InitFolder.
                Str_InitFolder = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
            End If

            ' Links the kind to the run info slot filled above. If Cls_PrintInfo already existed,
            ' this is whatever the slot holds from earlier calls.
            ClsRef_DKind.Cls_RunInfo =
                ClsPub_Denpyou_PRunInfo(Int_Init)

            Dim KHTabNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim KMTabNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' A third count, for a table marked unknown; its field count is added to the total as
            ' SC.
            Dim KSTabNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            ' These counts use Style_TextBoxCount with Int_Init as the kind, unlike type C, which
            ' counts all index styles.
            Dim HC As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(KHTabNo, Int_Init,
                    NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount,
                    NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim MC As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(KMTabNo, Int_Init,
                    NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount,
                    NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim SC As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(KSTabNo, Int_Init,
                    NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount,
                    NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' Maximum number of detail lines for the type E header kind; it multiplies the detail
            ' field count below.
            Dim MMC As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(HeaderKind, 0)

            ' Total CSV item count: header fields once, detail fields once per detail line, plus
            ' SC. For example, HC = 20, MC = 15, MMC = 6 and SC = 0 give 20 + 90 + 0 = 110.
            Dim ALLC As Integer = HC + (MC * MMC) + SC


            ' Pass 0 prepares the default read-data info and pass 1 the one read from file. Each
            ' is created on first use and sized by Init_CSVInfo to ALLC items.
            For InfoCount As Integer = 0 To 1
                Dim ClsDInfo As NSD_Denpyo_ReadData_Info = Nothing
                Select Case InfoCount
                    Case 0
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then _
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info

                        ClsDInfo = ClsRef_DKind.Cls_Read_InitFileInfo
                    Case 1
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then _
                                ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info

                        ClsDInfo = ClsRef_DKind.Cls_Read_FileInfo
                End Select
                If Not ClsPub_SystemTableWrite Is Nothing Then
                    Init_CSVInfo(ClsDInfo, Int_Init, ALLC, Nothing)
                End If

                ' Only pass 1 imports, reading from Str_InitFolder into ClsDInfo; pass 0 keeps its
                ' freshly initialized contents.
                Select Case InfoCount
                    Case 0
                        '' 初期ファイルの作成
                    Case 1
                        '/////////////////////////////////////////////////////////////////////////////
                        '//　インポート
                        '/////////////////////////////////////////////////////////////////////////////
                        Cls_DInfoSystem.ReadInfo_DenpyouReadData(Str_InitFolder, ClsDInfo, BlnPub_ResetStarting, False)

                        ' Assigned back after the import so the kind holds the object that was
                        ' read into.
                        ClsRef_DKind.Cls_Read_FileInfo = ClsDInfo
                End Select

                ' Auto-calculation settings are applied on both passes, before any item
                ' definitions are made.
                If Not ClsDInfo.Cls_Csv_Info Is Nothing Then
                    Init_SetAutoCalcInfo_TypeE(ClsDInfo.Cls_Csv_Info, _
                                         NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If
                ' Only the default info from pass 0 gets its items defined by
                ' Init_ReadDataInfo_TypeE; the imported info keeps what the import stored.
                Select Case InfoCount
                    Case 0
                        '' 初期ファイルの作成
                        Init_ReadDataInfo_TypeE(ClsRef_DKind.Cls_Read_InitFileInfo)
                    Case 1
                End Select
            Next
            '/////////////////////////////////////////////////////////////////////////////
            '// 自動計算項目よる　項目を定義するシートの設定
            '/////////////////////////////////////////////////////////////////////////////
            Init_ReadDataInfo_TypeE(ClsRef_DKind)

        Catch ex As Exception
            ' Any failure, such as an image name array that is too short, ends setup quietly.
            ' Values already written to ClsRef_DKind and the ClsPub_ objects remain.
            Exit Sub
        Finally
            ' Drops the local reference on both the success and the failure path.
            Cls_DInfoSystem = Nothing
        End Try
    End Sub

End Module
