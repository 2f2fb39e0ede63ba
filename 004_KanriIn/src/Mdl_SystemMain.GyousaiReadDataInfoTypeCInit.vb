' Builds the in-memory item and read-data descriptions for sales slips: one routine lists the
' row-format items with display names, sample text and print item numbers, and two others prepare
' the TypeC kind control info and its read-data buffers. Field counts come from
' Mdl_Common.ClsPub_SystemTableWrite for the sales header and sales detail tables. Init_TypeC runs
' Init_DenpyouKind, sets up print layouts on the first call only, sizes CSV info for the init and
' current read buffers, and loads saved read data from the last paper's printer folder.
' Init_TypeC_ReadData_Info repeats the sizing and auto-calc setup for a single buffer, titled by
' paper index. Each routine catches and discards any exception.
Imports NSDUriageDenpyou
Imports NSDDenpyouCtrl
Imports NSDSystemTable
Imports MultiLanguageResources
Imports NSDClass
Imports NSDLocalFileLog
Imports NSDPrint

Partial Module Mdl_SystemMain

    '売上伝票マトリックスストラクチャー情報

    ''' <summary>
    ''' 行形式の読み込み情報の初期化
    ''' </summary>
    ''' <param name="ClsRef_ReadFileInfo"></param>
    Public Sub Init_ReadDataInfo_Gyousai(ByRef ClsRef_ReadFileInfo As NSD_Denpyo_ReadData_Info)
        ' Walks every item position once, from header items through detail items. Each item's
        ' name, sample text and print item number are chosen by its position within its section.
        ' The result is written into the caller's Cls_ItemList, reusing existing entries. Any
        ' exception, including an index past the end of Cls_ItemList, ends the fill silently, so
        ' entries written before it stay filled.
        Try
            Dim BlnLoc_DispChange As Boolean
            Dim IntLoc_HeaderCtrlNo As Integer
            Dim dataCtrlIndex() As Object
            Dim dataCtrlStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE
            Dim DenpyouHeaderKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
            Dim dataDispStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE
            Dim dataHeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE
            Dim IntLoc_Main_PrintItem_No As Integer
            Dim CsvTblNo_Header As NSDSystemTable.TableNo
            Dim IntLoc_Header_Count As Integer
            Dim IntLoc_ItemPosition As Integer
            Dim CsvTblNo_Meisai As NSDSystemTable.TableNo
            Dim IntLoc_Meisai_Count As Integer
            Dim IntLoc_List As Integer
            Dim IntLoc_Total_Count As Integer
            Dim StrLoc_SetItemName As String
            Dim StrLoc_SampleData As String

            ' The row-format header kind selects the table layout used for both field counts
            ' below.
            DenpyouHeaderKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
            CsvTblNo_Header = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            CsvTblNo_Meisai = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' The count is used as the last header index, because the range 0 To
            ' IntLoc_Header_Count below is inclusive. The detail count is used the same way.
            IntLoc_Header_Count = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(CsvTblNo_Header, DenpyouHeaderKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_Meisai_Count = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(CsvTblNo_Meisai, DenpyouHeaderKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' Adds one slot for each section, because both counts are inclusive last indices. For
            ' example, header 38 and detail 19 give 39 + 20 = 59 items, at positions 0 to 58.
            IntLoc_Total_Count = IntLoc_Header_Count + IntLoc_Meisai_Count + 2

            ' With the 59-item example this stores 58, one less than the number of items filled by
            ' the loop.
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = IntLoc_Total_Count - 1  'ロジックの都合、最後のバッファnull用　

            IntLoc_ItemPosition = 0
            IntLoc_HeaderCtrlNo = 0
            ' Starts one below zero because it is incremented before each use. The first slot is
            ' therefore 0, and the value always equals IntLoc_ItemPosition.
            IntLoc_List = -1

            ' Keeps -1 only until the first matching case assigns a print item number.
            IntLoc_Main_PrintItem_No = -1

            StrLoc_SampleData = Nothing
            StrLoc_SetItemName = Nothing

            BlnLoc_DispChange = False

            ' Every item gets the text box control style. It is set once here and never changed
            ' inside the loop.
            dataCtrlStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' Five per-style counters with indices 0 to 4. The text box style's numeric value is
            ' used as the index, so it must fall in that range. The elements start as Nothing.
            ReDim dataCtrlIndex(4)
            dataHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp

            Do While IntLoc_ItemPosition < IntLoc_Total_Count   '項目
                '項目名設定--------------------------------------------------------------------------
                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp
                ' Display style, data-check flag and sample text are reset for each item. The item
                ' name and print item number are not reset, so a position that matches no case
                ' keeps the previous item's name and number.
                BlnLoc_DispChange = False
                StrLoc_SampleData = Nothing


                ' Positions up to and including the header count are header items, and their
                ' control number is the position itself. Later positions restart at 0 for detail
                ' items. With header 38, position 39 becomes detail 0 and position 58 becomes
                ' detail 19.
                Select Case IntLoc_ItemPosition
                    Case 0 To IntLoc_Header_Count
                        IntLoc_HeaderCtrlNo = IntLoc_ItemPosition
                        dataHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                    Case Else
                        IntLoc_HeaderCtrlNo = IntLoc_ItemPosition - (IntLoc_Header_Count + 1)
                        dataHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End Select

                ' Items reach this point marked as Header or Detail only. The Footer alternative
                ' shares the header table, and some header positions below switch themselves to
                ' Footer.
                Select Case dataHeaderStyle
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                        ' Maps each header control number to a display name, placeholder sample
                        ' text and a print item number. The print number differs from the control
                        ' number for several items, for example 7 maps to 22 and 28 maps to 7.
                        ' Control numbers 0, 3 and 29 to 38 get no sample text.
                        Select Case IntLoc_HeaderCtrlNo
                            Case 0
                                StrLoc_SetItemName = "自社伝票№"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 0
                            Case 1
                                StrLoc_SetItemName = "得意先№"
                                StrLoc_SampleData = "99999"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDisp
                                IntLoc_Main_PrintItem_No = 1
                            Case 2
                                StrLoc_SetItemName = "得意先名"
                                StrLoc_SampleData = "* ------ 得意先 -------- *"
                                IntLoc_Main_PrintItem_No = 2
                            Case 3
                                StrLoc_SetItemName = "伝票種類"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 3
                            Case 4
                                StrLoc_SetItemName = "伝票番号"
                                StrLoc_SampleData = "9999999999"
                                IntLoc_Main_PrintItem_No = 4
                            Case 5
                                StrLoc_SetItemName = "発注日"
                                StrLoc_SampleData = "9999/99/99"
                                IntLoc_Main_PrintItem_No = 5
                            Case 6
                                StrLoc_SetItemName = "年月日"
                                StrLoc_SampleData = "9999/99/99"
                                IntLoc_Main_PrintItem_No = 6
                            Case 7
                                StrLoc_SetItemName = "実納品日"
                                StrLoc_SampleData = "9999/99/99"
                                ' Print item number 22 is used here, not 7. Number 7 goes to the
                                ' billing-date item at control number 28.
                                IntLoc_Main_PrintItem_No = 22
                            Case 8
                                StrLoc_SetItemName = "得意先コード1"
                                StrLoc_SampleData = "99999"
                                IntLoc_Main_PrintItem_No = 8
                            Case 9
                                StrLoc_SetItemName = "得意先名1"
                                StrLoc_SampleData = "* ------ 得意先1 -------- *"
                                IntLoc_Main_PrintItem_No = 9
                            Case 10
                                StrLoc_SetItemName = "得意先コード2"
                                StrLoc_SampleData = "99999"
                                IntLoc_Main_PrintItem_No = 10
                            Case 11
                                StrLoc_SetItemName = "得意先名2"
                                StrLoc_SampleData = "* ------ 得意先2 -------- *"
                                IntLoc_Main_PrintItem_No = 11
                            Case 12
                                StrLoc_SetItemName = "お届先コード"
                                StrLoc_SampleData = "999999999"
                                IntLoc_Main_PrintItem_No = 12
                            Case 13
                                StrLoc_SetItemName = "お届先名"
                                StrLoc_SampleData = "* ------- お届け先名 ------ *"
                                IntLoc_Main_PrintItem_No = 13
                            Case 14
                                StrLoc_SetItemName = "お届先住所"
                                StrLoc_SampleData = "* ----- お届先住所 ----- *"
                                IntLoc_Main_PrintItem_No = 14
                            Case 15
                                StrLoc_SetItemName = "取引先"
                                StrLoc_SampleData = "* ----- 取引先 ------ *"
                                IntLoc_Main_PrintItem_No = 15
                            Case 16
                                StrLoc_SetItemName = "取引先コード"
                                StrLoc_SampleData = "999999"
                                IntLoc_Main_PrintItem_No = 21

                            Case 17
                                StrLoc_SetItemName = "分類コード"
                                StrLoc_SampleData = "*Bun*"
                                IntLoc_Main_PrintItem_No = 19

                            Case 18
                                StrLoc_SetItemName = "伝票区分"
                                StrLoc_SampleData = "99"
                                IntLoc_Main_PrintItem_No = 20
                            Case 19
                                StrLoc_SetItemName = "取引区分"
                                StrLoc_SampleData = "99"
                                IntLoc_Main_PrintItem_No = 17
                            Case 20
                                StrLoc_SetItemName = "発注番号"
                                StrLoc_SampleData = "99999999"
                                IntLoc_Main_PrintItem_No = 18

                            Case 21
                                StrLoc_SetItemName = "明細備考名"
                                StrLoc_SampleData = "*---明細備考名---*"
                                IntLoc_Main_PrintItem_No = 23
                            Case 22
                                StrLoc_SetItemName = "伝票種類名"
                                StrLoc_SampleData = "*---伝票種類名---*"
                                IntLoc_Main_PrintItem_No = 16
                            Case 23
                                StrLoc_SetItemName = "摘要"
                                StrLoc_SampleData = "* ------------- 摘要 -------------- *"
                                ' Positions 23 to 28 overwrite the header style with Footer. That
                                ' value is what gets stored in HeaderStyle below, and the next
                                ' iteration resets it from the position.
                                dataHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_Main_PrintItem_No = 24

                            Case 24
                                StrLoc_SetItemName = "合計ケース数"
                                StrLoc_SampleData = "99999"
                                dataHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_Main_PrintItem_No = 25
                            Case 25
                                StrLoc_SetItemName = "合計数量"
                                StrLoc_SampleData = "9999999"
                                dataHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_Main_PrintItem_No = 26

                            Case 26
                                StrLoc_SetItemName = "合計納品数量"
                                StrLoc_SampleData = "9999999"
                                dataHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_Main_PrintItem_No = 27
                            Case 27
                                StrLoc_SetItemName = "合計金額"
                                StrLoc_SampleData = "999999999999"
                                dataHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_Main_PrintItem_No = 28

                            Case 28
                                StrLoc_SetItemName = "請求日"
                                StrLoc_SampleData = "9999/99/99"
                                dataHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                ' This footer item is both retagged as Footer and hidden, and it
                                ' takes print item number 7.
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 7

                            Case 29
                                StrLoc_SetItemName = "原価又は訂正原価金額の外税額1"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 29
                            Case 30
                                StrLoc_SetItemName = "原価又は訂正原価金額の外税額2"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 30
                            Case 31
                                StrLoc_SetItemName = "原価又は訂正原価金額の外税額3"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 31
                            Case 32
                                StrLoc_SetItemName = "売価金額又は訂正売価金額の外税額1"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 32
                            Case 33
                                StrLoc_SetItemName = "売価金額又は訂正売価金額の外税額2"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 33
                            Case 34
                                StrLoc_SetItemName = "売価金額又は訂正売価金額の外税額3"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 34
                            Case 35
                                StrLoc_SetItemName = "発行フラグ"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 35
                                '--以下未設定項目-------------------------------------------------------------------------
                            Case 36
                                StrLoc_SetItemName = "伝票の書き込みスタイル"
                                ' Control numbers 36 to 38 mark their items with the not-displayed
                                ' style, as do 0, 3 and 28 to 35.
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 36
                            Case 37
                                StrLoc_SetItemName = "明細ID"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 37
                            Case 38
                                StrLoc_SetItemName = "更新日"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 38
                        End Select
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        ' Detail control numbers map one-to-one onto print item numbers 0 to 19.
                        ' Numbers 0 and 12 to 19 are not displayed and carry no sample text.
                        Select Case IntLoc_HeaderCtrlNo
                            Case 0
                                StrLoc_SetItemName = "伝票ID"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 0
                            Case 1
                                StrLoc_SetItemName = "行番号"
                                StrLoc_SampleData = "9"
                                IntLoc_Main_PrintItem_No = 1
                            Case 2
                                StrLoc_SetItemName = "商品№"
                                StrLoc_SampleData = "99999999"
                                IntLoc_Main_PrintItem_No = 2
                            Case 3
                                StrLoc_SetItemName = "品名"
                                StrLoc_SampleData = "* -------------- 品名 ------------- *"
                                IntLoc_Main_PrintItem_No = 3
                            Case 4
                                StrLoc_SetItemName = "入数"
                                StrLoc_SampleData = "99999"
                                IntLoc_Main_PrintItem_No = 4
                            Case 5
                                StrLoc_SetItemName = "ケース数"
                                StrLoc_SampleData = "99999"
                                IntLoc_Main_PrintItem_No = 5
                            Case 6
                                StrLoc_SetItemName = "数量"
                                StrLoc_SampleData = "9999999"
                                IntLoc_Main_PrintItem_No = 6
                            Case 7
                                StrLoc_SetItemName = "納品数量"
                                StrLoc_SampleData = "9999999"
                                IntLoc_Main_PrintItem_No = 7
                            Case 8
                                StrLoc_SetItemName = "引合"
                                StrLoc_SampleData = "**"
                                IntLoc_Main_PrintItem_No = 8
                            Case 9
                                StrLoc_SetItemName = "単価"
                                StrLoc_SampleData = "9999999999"
                                IntLoc_Main_PrintItem_No = 9
                            Case 10
                                StrLoc_SetItemName = "金額"
                                StrLoc_SampleData = "9999999999"
                                IntLoc_Main_PrintItem_No = 10
                            Case 11
                                StrLoc_SetItemName = "明細備考"
                                StrLoc_SampleData = "* --- 備考 -- *"
                                IntLoc_Main_PrintItem_No = 11
                            Case 12
                                StrLoc_SetItemName = "原価又は訂正原価金額の外税額1"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 12
                            Case 13
                                StrLoc_SetItemName = "原価又は訂正原価金額の外税額2"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 13
                            Case 14
                                StrLoc_SetItemName = "原価又は訂正原価金額の外税額3"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 14
                            Case 15
                                StrLoc_SetItemName = "売価金額又は訂正売価金額の外税額1"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 15
                            Case 16
                                StrLoc_SetItemName = "売価金額又は訂正売価金額の外税額2"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 16
                            Case 17
                                StrLoc_SetItemName = "売価金額又は訂正売価金額の外税額3"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 17
                            Case 18
                                StrLoc_SetItemName = "メモ"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 18

                            Case 19
                                StrLoc_SetItemName = "更新日"
                                dataDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_Main_PrintItem_No = 19
                        End Select
                End Select
                '--------------------------------------------------------------------------------------

                IntLoc_List = IntLoc_List + 1

                ' Creates an entry only where the slot is empty. Existing entries are reused, and
                ' every field listed in the With block below is overwritten. Cls_ItemList must
                ' already be sized to hold IntLoc_Total_Count entries.
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLoc_List) Is Nothing Then
                    ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLoc_List) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If
                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLoc_List)
                    .Name = StrLoc_SetItemName
                    .SampleData = StrLoc_SampleData
                    .ID = IntLoc_ItemPosition
                    .CtrlStyle = dataCtrlStyle
                    ' Takes the current counter for this control style. Items sharing a style
                    ' therefore receive consecutive control indices.
                    .CtrlIndex = dataCtrlIndex(dataCtrlStyle)
                    .HeaderStyle = dataHeaderStyle
                    .HeaderStyleCtrlIndex = IntLoc_Main_PrintItem_No
                    .DispStyle = dataDispStyle
                    .DataCheck = BlnLoc_DispChange
                    ' The counter is an Object starting as Nothing. VB's late-bound addition
                    ' treats Nothing as 0, so after each item the counter becomes 1, 2, 3 and so
                    ' on.
                    dataCtrlIndex(dataCtrlStyle) += 1
                End With


                ' Advances to the next position. The loop ends after position IntLoc_Total_Count -
                ' 1.
                IntLoc_ItemPosition = IntLoc_ItemPosition + 1

            Loop

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TypeC(売上伝票外枠入出力用)の初期化
    ''' </summary>
    ''' <param name="ClsRef_DKind"></param>
    Public Sub Init_TypeC(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, StrVal_ImageFileName() As String)
        ' Declared outside the Try so that the Finally block can release it whatever path is
        ' taken.
        Dim ClsLoc_DenpyoData As NSD_DenpyoDataInfo = Nothing
        Try
            Dim DenpyouHeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            Dim DenpyouStyle As Integer
            '入出力スタイル No.1
            Dim CsvTblNo_Header As NSDSystemTable.TableNo
            Dim CsvTblNo_Meisai As NSDSystemTable.TableNo
            Dim CsvTblNo_Total As NSDSystemTable.TableNo
            Dim IntLoc_Header_Count As Integer
            Dim IntLoc_MeisaiMaxCount As Integer
            Dim IntLoc_Meisai_Index As Integer
            Dim IntLoc_Meisai_Count As Integer
            Dim IntLoc_Total_Index As Integer
            Dim IntLoc_Total_Count As Integer
            Dim IntLoc_TotalItemMaxCount As Integer

            Dim StrLoc_TitleList As ArrayList
            Dim IntLoc_CngIndex As Integer

            Dim ClsLoc_DataStructureInfo As NSDUriage_TypeC
            Dim ClsLoc_Printer As NSDPrinterInfo
            Dim ClsLoc_PrinterLayOut As NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
            Dim IntLoc_Loop As Integer

            Dim ClsLoc_CsvFileInfo As NSD_Denpyo_ReadData_Info

            ClsLoc_DenpyoData = New NSD_DenpyoDataInfo

            ' Style number 6 serves as the slot in ClsPub_Denpyou_PRunInfo and as the style passed
            ' to the table field-count queries.
            DenpyouStyle = 6

            DenpyouHeaderKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C

            ' The shared TypeC structure object is created on first use only. It supplies the
            ' folder that holds saved read-structure information.
            If ClsPub_UriageDenpyou_TypeC Is Nothing Then
                ClsPub_UriageDenpyou_TypeC = New NSDUriage_TypeC
            End If

            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_TypeC.DenpyoReadStructureInformationFolder

            ' Kind and receivable style are set before Init_DenpyouKind, which receives the whole
            ' control object.
            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C

            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

            Init_DenpyouKind(ClsRef_DKind)

            ' Shared header data is created once and kept across calls.
            If ClsPub_UriageDenpyou_Header_TypeC_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_TypeC_Data = New NSDTbl_Uriage_Header_TypeC_Info
            End If

            If ClsPub_UriageDenpyou_Meisai_TypeC_Data Is Nothing Then
                ' On first use the shared detail data becomes six entries (indices 0 to 5), each
                ' given a new object. A non-empty array from an earlier call is left as it is.
                ReDim ClsPub_UriageDenpyou_Meisai_TypeC_Data(5)
                For IntLoc_Loop = 0 To ClsPub_UriageDenpyou_Meisai_TypeC_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_TypeC_Data(IntLoc_Loop) = New NSDTbl_Uriage_Meisai_TypeC_Info
                Next
            End If
            Dim strpath As String = Nothing
            ' Print setup runs only while Cls_PrintInfo is Nothing, that is, on the first call for
            ' this kind. Later calls keep the existing papers and run info, and strpath is then
            ' taken from the last existing paper before it is passed to ReadInfo_DenpyouReadData below.
            If ClsRef_DKind.Cls_PrintInfo Is Nothing Then
                ' Prepares run-info slot 6 before its Cls_RunInfo array is resized below.
                Init_DenpyouPRunInfo(DenpyouStyle)

                ' The list of paper names for TypeC decides how many print-info and run-info
                ' entries are made. Both arrays get exactly one entry per name.
                StrLoc_TitleList = ClsLoc_DenpyoData.GetDenpyouExclusiveName(DenpyouHeaderKind, False)
                ReDim ClsRef_DKind.Cls_PrintInfo(StrLoc_TitleList.Count - 1)
                ReDim ClsPub_Denpyou_PRunInfo(DenpyouStyle).Cls_RunInfo(StrLoc_TitleList.Count - 1)
                For IntLoc_CngIndex = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1
                    ClsRef_DKind.Cls_PrintInfo(IntLoc_CngIndex) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
                    With ClsRef_DKind.Cls_PrintInfo(IntLoc_CngIndex)
                        ' The print info was just created, so this always makes fresh default
                        ' layout data.
                        If .Cls_PPI_InitData Is Nothing Then
                            .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                        End If
                        ' Both lists are sized to eleven slots (0 to 10). The inner loop below
                        ' fills every slot.
                        ReDim Preserve .Cls_PPI_List(10)
                        ReDim Preserve .Cls_Printer_SettingInfoList(10)
                        ' A new structure object is made for each paper and given that paper's
                        ' index. This makes its PrinterInformationFolder refer to that paper.
                        ClsLoc_DataStructureInfo = New NSDUriage_TypeC
                        ClsLoc_DataStructureInfo.Init_DenpyouStyleNo(IntLoc_CngIndex)
                        .Str_PaperName = StrLoc_TitleList(IntLoc_CngIndex)
                        .Str_PrinterInformationFolder = ClsLoc_DataStructureInfo.PrinterInformationFolder
                        ' Overwritten for each paper, so after the loop it holds the last paper's
                        ' folder. This matches what the Else branch reads back on later calls.
                        strpath = .Str_PrinterInformationFolder
                        ClsLoc_Printer = New NSDPrinterInfo
                        ClsLoc_PrinterLayOut = New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
                        ' The Finally disposes the layout-name helper even if reading a layout or
                        ' setting throws. The exception still reaches the outer Catch, which
                        ' discards it.
                        Try
                            ClsLoc_DataStructureInfo.Init_Item(.Cls_PPI_InitData, IntLoc_CngIndex)
                            ' For each slot: fill defaults from the structure, read the saved
                            ' layout and printer setting for that slot from the paper's folder,
                            ' then give both the standard pattern name for that slot number. Names
                            ' are applied last, so they replace any name set while reading.
                            For IntLoc_Loop = 0 To .Cls_PPI_List.Length - 1
                                ClsLoc_DataStructureInfo.Init_Item(.Cls_PPI_List(IntLoc_Loop), IntLoc_CngIndex)
                                ClsLoc_Printer.ReadInfo_PrinterLayOut(ClsLoc_DataStructureInfo.PrinterInformationFolder, IntLoc_Loop, .Cls_PPI_List, .Cls_PPI_InitData, BlnPub_ResetStarting)
                                .Cls_Printer_SettingInfoList(IntLoc_Loop) = New NSDPrinterInfo.SettingInfo
                                ClsLoc_Printer.ReadInfo_PrinterSetting(ClsLoc_DataStructureInfo.PrinterInformationFolder, IntLoc_Loop, .Cls_Printer_SettingInfoList, BlnPub_ResetStarting)

                                .Cls_PPI_List(IntLoc_Loop).Str_Name = ClsLoc_PrinterLayOut.GetStdPattenName(IntLoc_Loop)
                                .Cls_Printer_SettingInfoList(IntLoc_Loop).Str_Name = ClsLoc_PrinterLayOut.GetStdPattenName(IntLoc_Loop)
                            Next
                        Finally
                            If ClsLoc_PrinterLayOut IsNot Nothing Then
                                ClsLoc_PrinterLayOut.Dispose()
                            End If
                        End Try
                        ClsLoc_Printer = Nothing
                    End With

                    ' Each paper gets a new run-info entry holding its name and a one-element
                    ' picture file name array.
                    ClsPub_Denpyou_PRunInfo(DenpyouStyle).Cls_RunInfo(IntLoc_CngIndex) = New NSDPrinterInfo.RunInfoEntry
                    With ClsPub_Denpyou_PRunInfo(DenpyouStyle).Cls_RunInfo(IntLoc_CngIndex)
                        .Str_DenpyouPaperName = StrLoc_TitleList(IntLoc_CngIndex)
                        ReDim .Str_DenpyouPictureFileName(0)

                        ' Only paper 0 gets an 11 x 5 inch size, zero rotation, a back-reference
                        ' to this control object, and a picture file. Other papers keep the
                        ' entry's defaults.
                        Select Case IntLoc_CngIndex
                            Case 0
                                .Sng_PaperSize_Inch_Width = 11
                                .Sng_PaperSize_Inch_Height = 5

                                .Sng_Picture_PaperSize_Inch_Width = 11
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0

                                .Obj_Info = ClsRef_DKind
                                ' StrVal_ImageFileName must have at least 14 elements, or this
                                ' throws and the rest of initialisation is skipped.
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(13)
                        End Select

                    End With
                Next
            Else
                If ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                    ' An empty print-info array leaves strpath as Nothing when the saved read data
                    ' is loaded below.
                    strpath = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
                End If
            End If

            ' Set after the branch so that first and later calls both take run-info slot 6.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(DenpyouStyle)

            CsvTblNo_Header = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            CsvTblNo_Meisai = NSDSystemTable.TableNo.Tbl_UriageMeisai
            CsvTblNo_Total = NSDSystemTable.TableNo.Tbl_Unknown

            ' Counts are queried by text-box count for style 6. The total table is the unknown
            ' table number, so its count depends on what the table writer returns for it.
            IntLoc_Header_Count = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(CsvTblNo_Header, DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_Meisai_Count = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(CsvTblNo_Meisai, DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_Total_Count = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(CsvTblNo_Total, DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' The maximum number of detail rows per slip, used to repeat the detail fields.
            IntLoc_MeisaiMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(DenpyouHeaderKind, 0)

            ' One header block, one detail block per possible row, then the totals block. For
            ' example, header 30, detail 20, six rows and total 0 give 30 + 120 + 0 = 150.
            IntLoc_TotalItemMaxCount = IntLoc_Header_Count + (IntLoc_Meisai_Count * IntLoc_MeisaiMaxCount) + IntLoc_Total_Count

            IntLoc_Meisai_Index = IntLoc_Header_Count + 1
            IntLoc_Total_Index = IntLoc_Header_Count + IntLoc_Meisai_Count * IntLoc_MeisaiMaxCount

            ' Pass 0 prepares the init buffer and pass 1 the current read buffer. Each buffer is
            ' created only if missing, then resized to the same item total.
            For IntLoc_Loop = 0 To 1
                ClsLoc_CsvFileInfo = Nothing
                Select Case IntLoc_Loop
                    Case 0
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLoc_CsvFileInfo = ClsRef_DKind.Cls_Read_InitFileInfo
                    Case 1
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLoc_CsvFileInfo = ClsRef_DKind.Cls_Read_FileInfo
                End Select
                ' When the shared table writer is missing, the buffer is not resized and keeps
                ' whatever sizing it had.
                If ClsPub_SystemTableWrite IsNot Nothing Then
                    Init_CSVInfo(ClsLoc_CsvFileInfo, DenpyouStyle, IntLoc_TotalItemMaxCount, Nothing)
                End If

                Select Case IntLoc_Loop
                    Case 0
                    Case 1
                        ' Only the current buffer is loaded from saved read data, taken from the
                        ' printer folder found above. It is stored back on the control object
                        ' afterward.
                        Call ClsLoc_DenpyoData.ReadInfo_DenpyouReadData(strpath, ClsLoc_CsvFileInfo, BlnPub_ResetStarting, False)
                        ClsRef_DKind.Cls_Read_FileInfo = ClsLoc_CsvFileInfo
                End Select

                ' Auto-calc settings are applied after sizing and after any load, and only when
                ' the buffer has CSV info.
                If ClsLoc_CsvFileInfo.Cls_Csv_Info IsNot Nothing Then
                    Init_SetAutoCalcInfo_TypeC(ClsLoc_CsvFileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If


                Select Case IntLoc_Loop
                    Case 0
                        ' Only the init buffer is passed to the per-buffer TypeC setup here. The
                        ' control object as a whole is passed after the loop.
                        Init_ReadDataInfo_TypeC(ClsRef_DKind.Cls_Read_InitFileInfo)  '初期読み込み処理は後程
                    Case 1

                End Select
            Next

            ' Runs once both buffers are prepared, using the overload that takes the whole control
            ' object.
            Init_ReadDataInfo_TypeC(ClsRef_DKind)

        Catch ex As Exception

        Finally
            ClsLoc_DenpyoData = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' TypeC(売上伝票外枠入出力用)の読み込み情報初期化
    ''' </summary>
    ''' <param name="ClsRef_Read_FileInfo"></param>
    ''' <param name="IntVal_DenpyouStyle"></param>
    Public Sub Init_TypeC_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info, IntVal_DenpyouStyle As Integer)
        ' Declared outside the Try so that the Finally block can release it whatever path is
        ' taken.
        Dim ClsLoc_DenpyoData As NSD_DenpyoDataInfo = Nothing
        Try
            ClsLoc_DenpyoData = New NSD_DenpyoDataInfo

            Dim StrLoc_TitleList As ArrayList
            Dim DenpyouHeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            Dim DenpyouStyle As Integer

            ' The table queries use the fixed style 6. The caller's style number is used only to
            ' pick the title.
            DenpyouStyle = 6

            DenpyouHeaderKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C

            '表示／再出力用
            Dim CsvTblNo_Header As NSDSystemTable.TableNo
            Dim CsvTblNo_Meisai As NSDSystemTable.TableNo
            Dim CsvTblNo_Total As NSDSystemTable.TableNo
            Dim IntLoc_Header_Count As Integer
            Dim IntLoc_MeisaiMaxCount As Integer
            Dim IntLoc_Meisai_Count As Integer
            Dim IntLoc_Total_Count As Integer

            Dim IntLoc_TotalItemMaxCount As Integer

            Dim StrLoc_TitleName As String


            '入出力スタイル No.1
            CsvTblNo_Header = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            CsvTblNo_Meisai = NSDSystemTable.TableNo.Tbl_UriageMeisai
            CsvTblNo_Total = NSDSystemTable.TableNo.Tbl_Unknown


            ' Counts are queried the same way as in Init_TypeC, so the item total matches the
            ' buffers built there.
            IntLoc_Header_Count = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(CsvTblNo_Header, DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_Meisai_Count = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(CsvTblNo_Meisai, DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_Total_Count = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(CsvTblNo_Total, DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            IntLoc_MeisaiMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(DenpyouHeaderKind, 0)

            ' Total items = header + detail per row x maximum rows + totals, the same formula as
            ' in Init_TypeC.
            IntLoc_TotalItemMaxCount = IntLoc_Header_Count + (IntLoc_Meisai_Count * IntLoc_MeisaiMaxCount) + IntLoc_Total_Count

            StrLoc_TitleList = ClsLoc_DenpyoData.GetDenpyouExclusiveName(DenpyouHeaderKind, False)
            StrLoc_TitleName = Nothing
            ' An out-of-range index leaves the title as Nothing. A valid index yields that paper's
            ' name, because concatenating with Nothing gives just the name.
            If StrLoc_TitleList.Count > IntVal_DenpyouStyle Then
                StrLoc_TitleName = StrLoc_TitleName & StrLoc_TitleList(IntVal_DenpyouStyle)
            End If
            ' Sizes the caller's buffer to the TypeC item total and gives it the chosen title.
            Init_CSVInfo(ClsRef_Read_FileInfo, DenpyouStyle, IntLoc_TotalItemMaxCount, StrLoc_TitleName)

            ' Applied after Init_CSVInfo, because the auto-calc setup works on the buffer's CSV
            ' info as that call leaves it.
            Init_SetAutoCalcInfo_TypeC(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)

        Catch ex As Exception

        Finally
            ClsLoc_DenpyoData = Nothing
        End Try
    End Sub

End Module
