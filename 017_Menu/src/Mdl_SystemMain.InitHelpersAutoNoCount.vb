' Sets up the per-kind state used to read slip data into CSV form and to print it. It works out
' which CSV item indexes make up the first detail row, loads and saves a kind's layout file name,
' and makes sure a print-run slot exists for a style number. It also builds the CSV read info and
' the group and strikethrough info, and zero-pads a typed number in a header text box.
' Init_CSVInfo reads ClsPub_Denpyou_PRunInfo(style) when no paper name is passed, so
' Init_DenpyouPRunInfo must run first for that style; it then sizes Cls_ItemList, which
' Init_SetAutoCalcInfo_MeisaiIndex later walks and fills. Each method catches and discards its own
' exceptions, so a failure leaves its target partly filled with no error reported.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Reflection
Imports SyneLin


Partial Module Mdl_SystemMain


    '************************************************************************************************
    '機能      : 伝票データのCSVファイルの明細行インデックス範囲設定
    '            
    '引数      : ClsRef_CSV_FileInfo　:伝票データのCSVファイル情報
    '            IntVal_Kind           :伝票種別
    '************************************************************************************************
    Public Sub Init_SetAutoCalcInfo_MeisaiIndex( _
                  ByRef ClsRef_CSV_FileInfo As CYRIBEX_Denpyou_CSV_Info.NSD_CSV_FileInfo, _
                  ByVal IntVal_Kind As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND _
                    )

        Try

            ' These defaults are used when IntVal_Kind matches none of the cases below: header
            ' kind D_Hyakaten01 with a paper count of 1.
            Dim D_KIND As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
            Dim INT_PAPER_MAX_COUNT As Integer = 1

            ' Each slip kind maps to its header kind and to a paper count from 1 to 9. That count
            ' is passed to every GetTableFieldMaxCount call below.
            Select Case IntVal_Kind
                Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                    D_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    INT_PAPER_MAX_COUNT = 1
                Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                    D_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    INT_PAPER_MAX_COUNT = 2
                Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                    D_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    INT_PAPER_MAX_COUNT = 3
                Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                    D_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    INT_PAPER_MAX_COUNT = 4
                Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                    D_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    INT_PAPER_MAX_COUNT = 5
                Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                    D_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    INT_PAPER_MAX_COUNT = 6
                Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                    D_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    INT_PAPER_MAX_COUNT = 7
                Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                    D_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    INT_PAPER_MAX_COUNT = 8
                Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                    D_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                    INT_PAPER_MAX_COUNT = 9
            End Select

            Dim CLS_TABLE_NO As CYRIBEXSystemTable.TableNo
            Dim CLS_MEISAI_TABLE_NO As CYRIBEXSystemTable.TableNo
            Dim CLS_BASIC_TABLE_NO As CYRIBEXSystemTable.TableNo
            Dim CLS_TABLE_NO_INDEXMAX As Integer
            Dim CLS_MEISAI_TABLE_NO_INDEXMAX As Integer

            Dim INT_INPUTCNT As Integer
            Dim INT_METHODCNT As Integer
            Dim INT_PRODUCTCNT As Integer
            Dim INT_OTHERCNT As Integer

            Dim INT_INPUT_MAXCOUNT As Integer

            ' The sales slip header and detail tables are used whatever the slip kind; only the
            ' paper count and header kind vary.
            CLS_TABLE_NO = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            CLS_MEISAI_TABLE_NO = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
            CLS_BASIC_TABLE_NO = CYRIBEXSystemTable.TableNo.Tbl_Unknown


            ' The header result is the last header field index, so CSV items 0 through this value
            ' are header items.
            CLS_TABLE_NO_INDEXMAX = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(CLS_TABLE_NO, INT_PAPER_MAX_COUNT, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' The detail result is both the width of one detail row and the Mod divisor below. If
            ' it comes back 0, the Mod throws, the empty Catch ends the loop, and the later items
            ' are left unprocessed.
            CLS_MEISAI_TABLE_NO_INDEXMAX = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(CLS_MEISAI_TABLE_NO, INT_PAPER_MAX_COUNT, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(CLS_BASIC_TABLE_NO, INT_PAPER_MAX_COUNT, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '最大明細行数
            INT_INPUT_MAXCOUNT = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(D_KIND, 0)

            'CSV作成時に有効とするインデックス値算出
            INT_INPUTCNT = CLS_TABLE_NO_INDEXMAX + 1 '売上伝票取りまとめフィールドの終了項目インデックス + 1
            ' Worked example: header max 10, detail width 5, 3 detail rows gives INT_INPUTCNT = 11
            ' and INT_METHODCNT = 10 + 5 * 3 = 25. Items 11 through 25 are then detail items, and
            ' items past 25 get no mapping.
            INT_METHODCNT = CLS_TABLE_NO_INDEXMAX + (CLS_MEISAI_TABLE_NO_INDEXMAX * INT_INPUT_MAXCOUNT) '売上伝票取りまとめフィールドの終了項目インデックス + (売上伝票明細単票フィールド数 * 明細行最大数)

            ' These sentinels track the smallest and largest in-row position seen, so the first
            ' comparisons below always succeed.
            INT_PRODUCTCNT = 999999
            INT_OTHERCNT = -1

            With ClsRef_CSV_FileInfo
                .IntCls_MaxMeisaiGyouCount = INT_INPUT_MAXCOUNT
                ' If no item index lands in the detail range, for example because the list is too
                ' short, the start stays 999999 and the end stays -1.
                .IntCls_Meisai_1StartIndex = 999999
                .IntCls_Meisai_1EndIndex = -1
            End With

            ' Any Nothing slot in the item list gets a new empty item, so later readers of
            ' Cls_ItemList see no null entries in this range.
            For xx As Integer = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(xx) Is Nothing Then
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(xx) = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item

                End If
                Dim int_layoutindex As Integer = 0

                ' Header items keep their own index as the layout index.
                If CLS_TABLE_NO_INDEXMAX >= xx Then
                    int_layoutindex = xx

                ElseIf INT_METHODCNT >= xx Then

                    ' The offset into the detail area, taken modulo the row width, plus one gives
                    ' the 1-based position within a row. With start 11 and width 5, item 11 gives
                    ' 1, item 15 gives 5, and item 16 wraps back to 1.
                    int_layoutindex = xx - INT_INPUTCNT
                    int_layoutindex = int_layoutindex Mod CLS_MEISAI_TABLE_NO_INDEXMAX
                    int_layoutindex = int_layoutindex + 1

                    With ClsRef_CSV_FileInfo

                        ' The comparison is strict, so only the first item with the smallest
                        ' position sets the start. With the example numbers the start is item 11,
                        ' the first field of detail row 1.
                        If int_layoutindex < INT_PRODUCTCNT Then
                            INT_PRODUCTCNT = int_layoutindex
                            .IntCls_Meisai_1StartIndex = xx

                        End If
                        ' The comparison is also strict here, so the end is the first item to
                        ' reach the largest position, which is item 15 in the example. Later rows
                        ' repeat the same positions and do not move the end, so the range covers
                        ' only the first detail row.
                        If int_layoutindex > INT_OTHERCNT Then
                            INT_OTHERCNT = int_layoutindex
                            .IntCls_Meisai_1EndIndex = xx
                        End If
                    End With

                End If

            Next
        Catch ex As Exception

        End Try

    End Sub


    '=========================================================================================
    '機能      : 伝票種別の読込データレイアウトファイル名取得
    '
    '引数      :  ByRef ClsRef_DKind　   : 伝票種別制御情報
    '=========================================================================================
    Private Sub Init_DenpyouKind(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

        Try

            ' CLS_ReadDataFileInfo starts as Nothing, so it is non-Nothing afterwards only if the
            ' read call supplies an object.
            Dim CLS_DDI As New CYRIBEX_DenpyoDataInfo
            Dim CLS_ReadDataFileInfo As CYRIBEX_Denpyou_ReadDataFile_Info = Nothing

            'レイアウトファイルが存在する場合、読み込む
            CLS_DDI.ReadInfo_DenpyouReadDataFileInfo(ClsRef_DKind.Str_DenpyoReadStructureInformationFolder, CLS_ReadDataFileInfo, BlnPub_ResetStarting, False)

            ' When no info object comes back, the stored layout file name is reset to Nothing
            ' rather than keeping an earlier value.
            If CLS_ReadDataFileInfo IsNot Nothing Then
                ClsRef_DKind.Str_DenpyoReadDataLayoutFileName = CLS_ReadDataFileInfo.StrCls_DataLayoutFilePath
            Else
                ClsRef_DKind.Str_DenpyoReadDataLayoutFileName = Nothing
            End If

        Catch ex As Exception

        End Try

    End Sub

    '=========================================================================================
    '機能      : 伝票種別の読込データレイアウトファイル名書込
    '
    '引数      :  ByRef ClsRef_DKind　   : 伝票種別制御情報
    '=========================================================================================
    Public Sub Write_DenpyouKindInfo(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

        Try

            Dim CLS_DDI As New CYRIBEX_DenpyoDataInfo

            '更新為格納先
            Dim CLS_ReadDataFileInfo As New CYRIBEX_Denpyou_ReadDataFile_Info
            ' Only the layout path is copied into a new info object; any other fields keep their
            ' constructor values when written.
            CLS_ReadDataFileInfo.StrCls_DataLayoutFilePath = ClsRef_DKind.Str_DenpyoReadDataLayoutFileName
            ' The info is written to the same folder that Init_DenpyouKind reads from, so the two
            ' methods round-trip the layout file name.
            CLS_DDI.WriteInfo_DenpyouReadDataFileInfo(ClsRef_DKind.Str_DenpyoReadStructureInformationFolder, CLS_ReadDataFileInfo, False)

        Catch ex As Exception

        End Try

    End Sub

    '************************************************************************************************
    '機能      : 伝票ごと印刷情報基本処理
    '            
    '引数      : IntVal_DStyleNo　:伝票のスタイル番号
    '************************************************************************************************
    Private Sub Init_DenpyouPRunInfo(ByVal IntVal_DStyleNo As Integer)

        Try

            ' The array grows only when the style number is past its end, and Preserve keeps the
            ' existing entries. Only the requested slot gets a new object: growing from length 2
            ' for style 4 leaves slots 2 and 3 as Nothing until their own style number comes. If
            ' the array is already long enough, the slot is filled only when it is Nothing.
            If ClsPub_Denpyou_PRunInfo Is Nothing OrElse (ClsPub_Denpyou_PRunInfo.Length - 1) < IntVal_DStyleNo Then
                ReDim Preserve ClsPub_Denpyou_PRunInfo(IntVal_DStyleNo)
            End If
            ' After this step the slot for IntVal_DStyleNo is non-Nothing unless an exception
            ' occurred. Init_CSVInfo relies on that when it falls back to the stored paper name.
            If ClsPub_Denpyou_PRunInfo(IntVal_DStyleNo) Is Nothing Then
                ClsPub_Denpyou_PRunInfo(IntVal_DStyleNo) = New CYRIBEXPrinterInfo.RunInfo
            End If

        Catch ex As Exception

        End Try

    End Sub


    '************************************************************************************************
    '機能      : 伝票データのCSVファイルの各メンバ初期化
    '            
    '引数      : ClsRef_DRDInfo    :伝票データのCSVファイルの各メンバ
    '            IntVal_DStyleNo    :伝票のスタイル番号
    '            IntVal_ItemMaxIndex:伝票データの項目数配列の最大インデックス(-1指定は未使用)
    '            StrVal_PaperName   :伝票用紙名
    '************************************************************************************************
    Private Sub Init_CSVInfo( _
        ByRef ClsRef_DRDInfo As CYRIBEX_Denpyo_ReadData_Info, _
        ByVal IntVal_DStyleNo As Integer, _
        ByVal IntVal_ItemMaxIndex As Integer, _
        Optional ByVal StrVal_PaperName As String = Nothing _
        )

        Try

            ' With no paper name passed, the name comes from the first run entry of this style's
            ' print-run info. If Init_DenpyouPRunInfo has not run for the style, the lookup
            ' throws, and the CSV info below is never built.
            If String.IsNullOrEmpty(StrVal_PaperName) = True Then

                ' If the style has no run entries, StrCls_DenpyouName keeps whatever value it
                ' already had.
                If ClsPub_Denpyou_PRunInfo(IntVal_DStyleNo).Cls_RunInfo IsNot Nothing Then
                    ClsRef_DRDInfo.StrCls_DenpyouName = ClsPub_Denpyou_PRunInfo(IntVal_DStyleNo).Cls_RunInfo(0).Str_DenpyouPaperName
                End If

            Else
                ClsRef_DRDInfo.StrCls_DenpyouName = CloneStringValue(StrVal_PaperName)

            End If

            ' Each call replaces the CSV info with a new object set to one-line-one-data
            ' structure, which discards any previous item list.
            ClsRef_DRDInfo.Cls_Csv_Info = New CYRIBEX_Denpyou_CSV_Info.NSD_CSV_FileInfo
            ClsRef_DRDInfo.Cls_Csv_Info.Int_DataStructure = CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_OneLineOneData

            ClsRef_DRDInfo.Cls_Csv_Info.Cls_DataChangeInfo = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DataChangeInfo
            ' ReDim with the maximum index creates that many plus one entries, all Nothing; -1
            ' creates an empty array. Init_SetAutoCalcInfo_MeisaiIndex later fills the Nothing
            ' entries.
            ReDim ClsRef_DRDInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntVal_ItemMaxIndex)

            'グループ制御
            Init_CSVInfo_Group(ClsRef_DRDInfo, IntVal_DStyleNo)
        Catch ex As Exception

        End Try

    End Sub

    '************************************************************************************************
    '機能      : データファイルのグループ制御基本処理
    '            
    '引数      : ClsRef_DRDInfo  ：伝票データのCSVファイルの各メンバ
    '            IntVal_DStyleNo ：伝票のスタイル番号
    '************************************************************************************************
    Public Sub Init_CSVInfo_Group(ByRef ClsRef_DRDInfo As CYRIBEX_Denpyo_ReadData_Info, ByVal IntVal_DStyleNo As Integer)

        Try

            ' New group, strikethrough and calc-print objects replace any earlier ones on each
            ' call.
            ClsRef_DRDInfo.Cls_GroupItemInfo = New CYRIBEXSystemTable.NSDCustomerGroupItem_Info
            With ClsRef_DRDInfo.Cls_GroupItemInfo
                .Cls_PrintStrikethroughInfo = New CYRIBEXSystemTable.NSDPrintStrikethroughInfo
                .Cls_CalcPrintInfo = New CYRIBEXSystemTable.NSDCalcPrintInfo

                ' The style number is compared with the sales slip header kinds. An unmatched
                ' style leaves Int_CustomerStyle at its default value, and the count and init
                ' queries below still run with that value.
                Select Case IntVal_DStyleNo
                    Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                        .Int_CustomerStyle = CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten1Info

                    Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
                        .Int_CustomerStyle = CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten02Info

                    Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
                        .Int_CustomerStyle = CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KaguInfo

                    Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                        .Int_CustomerStyle = CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KashiInfo

                    Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
                        .Int_CustomerStyle = CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_GyousaiInfo

                    Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
                        .Int_CustomerStyle = CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeCInfo

                    Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E
                        .Int_CustomerStyle = CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeEInfo

                    Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
                        .Int_CustomerStyle = CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_SportsInfo

                    Case CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                        .Int_CustomerStyle = CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TurnaroundInfo

                    Case Else

                End Select
                Dim INT_TEISEI_NOTZERO_COUNT As Integer = 0
                Dim INT_TEISEI_ZERO_COUNT As Integer = 0

                Dim STR_PRINT_TEISEI_OTHER_INFO() As String = Nothing

                ' The two counts filled here size the not-zero and zero correction-line arrays.
                Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.GetTeiseiCount(.Int_CustomerStyle, INT_TEISEI_NOTZERO_COUNT, INT_TEISEI_ZERO_COUNT)

                ' A count of 0 leaves the array as Nothing rather than empty, so readers must test
                ' for Nothing before indexing.
                If INT_TEISEI_NOTZERO_COUNT = 0 Then
                    .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero = Nothing
                Else
                    ' ReDim to count - 1 gives exactly count entries; a count of 3 makes indexes 0
                    ' to 2.
                    ReDim .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(INT_TEISEI_NOTZERO_COUNT - 1)
                    ' STR_PRINT_TEISEI_OTHER_INFO starts as Nothing and is passed to both init
                    ' calls.
                    Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.SetInitTeiseiNotZeroInfo(.Int_CustomerStyle, .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero, STR_PRINT_TEISEI_OTHER_INFO)
                End If

                If INT_TEISEI_ZERO_COUNT = 0 Then
                    .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero = Nothing
                Else
                    ReDim .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(INT_TEISEI_ZERO_COUNT - 1)
                    Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.SetInitTeiseiZeroInfo(.Int_CustomerStyle, .Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero, STR_PRINT_TEISEI_OTHER_INFO)
                End If

                Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.SetInitCalcPrintInfo(.Int_CustomerStyle, .Cls_CalcPrintInfo)
            End With
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' 自動カウント有効範囲取得
    ''' </summary>
    Public Function SetAutoNoCount( _
            ByVal ClsVal_FileInfo As CYRIBEXDataFile.NSD_DataFileInfo, _
            ByVal IntVal_TableNo As CYRIBEXSystemTable.TableNo, _
            ByVal IntVal_SearchInfoNo As Integer, _
            ByVal ClsVal_DenpyouNoInfo As CYRIBEXSystemTable.CYRIBEXDenpyouNo_Info, _
            ByRef ClsRef_TextBox() As CYRIBEXTextBox _
            ) As Boolean

        ' The result becomes True whenever the method reaches the end without an exception, even
        ' if no text box changed. It stays False only when an exception is caught.
        Dim BLN_RET As Boolean = False

        Try
            ' Without a count-specify field name nothing is padded, but the function still returns
            ' True.
            If String.IsNullOrEmpty(ClsVal_FileInfo.CountSpecifyFieldName) = False Then
                'ヘッダーテキストボックスフィールド
                For ix1 As Integer = 0 To ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).FieldNames.Length - 1

                    ' ClsRef_TextBox is indexed by the same ix1 as FieldNames, so the text box
                    ' array must run parallel to this search info's field list.
                    If ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).FieldNames(ix1) = ClsVal_FileInfo.CountSpecifyFieldName Then
                        ' Hidden boxes are skipped, and text that is empty or only whitespace is
                        ' left as typed.
                        If ClsRef_TextBox(ix1).SetTextBox.Visible = True Then

                            Dim STR_NO As String = ClsRef_TextBox(ix1).SetTextBox.Text
                            If String.IsNullOrEmpty(STR_NO) = False AndAlso String.IsNullOrEmpty(STR_NO.Trim) = False Then

                                STR_NO = STR_NO.Trim

                                Select Case IntVal_TableNo
                                    ' The four slip tables format the number by their slip-number
                                    ' style. All other tables go to Case Else and are padded to
                                    ' the master count width.
                                    Case CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou, CYRIBEXSystemTable.TableNo.Tbl_NyukinDenpyou, CYRIBEXSystemTable.TableNo.Tbl_SiireDenpyou, CYRIBEXSystemTable.TableNo.Tbl_SiharaiDenpyou

                                        Dim INT_SAIKEN_STYLE As CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

                                        Select Case IntVal_TableNo
                                            Case CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
                                                INT_SAIKEN_STYLE = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                            Case CYRIBEXSystemTable.TableNo.Tbl_NyukinDenpyou
                                                INT_SAIKEN_STYLE = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                                            Case CYRIBEXSystemTable.TableNo.Tbl_SiireDenpyou
                                                INT_SAIKEN_STYLE = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                                            Case CYRIBEXSystemTable.TableNo.Tbl_SiharaiDenpyou
                                                INT_SAIKEN_STYLE = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                                            Case CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
                                            Case CYRIBEXSystemTable.TableNo.Tbl_SiireMeisai
                                        End Select

                                        ' When the caller passes no number info, a new one is
                                        ' built for the chosen style and filled by
                                        ' ReadDenpyouNoInfo. A passed-in info is used as given.
                                        Dim INFO_DENPYOUNO As CYRIBEXSystemTable.CYRIBEXDenpyouNo_Info = Nothing

                                        If ClsVal_DenpyouNoInfo Is Nothing Then
                                            If INFO_DENPYOUNO Is Nothing Then
                                                INFO_DENPYOUNO = New CYRIBEXSystemTable.CYRIBEXDenpyouNo_Info(INT_SAIKEN_STYLE)
                                            End If
                                            ReadDenpyouNoInfo(INFO_DENPYOUNO, INT_SAIKEN_STYLE)
                                        Else
                                            INFO_DENPYOUNO = ClsVal_DenpyouNoInfo
                                        End If

                                        Dim INT_NO_LENGTH As Integer = 0

                                        ' Only the bits under STYLE_MASK choose the format, so
                                        ' other flag bits in Int_DenpyoNoStyle do not change it.
                                        Select Case (INFO_DENPYOUNO.Int_DenpyoNoStyle And CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK)
                                            Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_NO
                                                INT_NO_LENGTH = 8

                                                ' Input that already has 8 or more characters is
                                                ' left unchanged. Shorter input is zero-padded to 8,
                                                ' so "123" becomes "00000123".
                                                If STR_NO.Length >= INT_NO_LENGTH Then Exit Select

                                                ClsRef_TextBox(ix1).SetTextBox.Text = STR_NO.PadLeft(INT_NO_LENGTH, "0"c)
                                                ' DoEvents handles pending window messages so the
                                                ' new text is shown. Exit For then stops at the
                                                ' first matching field.
                                                System.Windows.Forms.Application.DoEvents()
                                                Exit For

                                            Case Else
                                                '請求記号

                                                Dim STR_SEIKYU_KIGO As String = Nothing
                                                Dim STR_SEIKYU_NO As String = Nothing

                                                If String.IsNullOrEmpty(STR_NO) = False Then
                                                    If STR_NO.IndexOf("-"c) <> -1 Then
                                                        '店コードあり
                                                        Dim ARR_NO As String() = (STR_NO & "--").Split("-"c)
                                                        STR_SEIKYU_KIGO = ARR_NO(0)
                                                        STR_SEIKYU_NO = ARR_NO(1)
                                                    Else
                                                        STR_SEIKYU_NO = STR_NO
                                                    End If
                                                End If

                                                Dim CLS_DATE As CYRIBEXDate = Nothing

                                                Try
                                                    CLS_DATE = New CYRIBEXDate

                                                    ' Any style other than YM4, YM5, Year6 or Year7
                                                    ' matches no case here, so the text is left as
                                                    ' typed.
                                                    Select Case INFO_DENPYOUNO.Int_DenpyoNoStyle And CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK
                                                        Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_YM4, CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_YM5
                                                            Dim INT_NO_NO_LONG As Integer = 0

                                                            ' YM4 gives a total width of 8 with a 4-digit number
                                                            ' part; YM5 gives 9 with a 5-digit number part.
                                                            Select Case (INFO_DENPYOUNO.Int_DenpyoNoStyle And CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK)
                                                                Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_YM4
                                                                    INT_NO_LENGTH = 8
                                                                    INT_NO_NO_LONG = 4
                                                                Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_YM5
                                                                    INT_NO_LENGTH = 9
                                                                    INT_NO_NO_LONG = 5
                                                            End Select
                                                            ' The length check uses the whole trimmed input,
                                                            ' hyphen included, so "12-34" counts as 5 characters
                                                            ' and is reformatted.
                                                            If STR_NO.Length >= INT_NO_LENGTH Then Exit Select

                                                            '請求記号
                                                            If String.IsNullOrEmpty(STR_SEIKYU_KIGO) = True Then
                                                                ' With no prefix typed, the year-month text with its
                                                                ' first two characters removed is used, which gives
                                                                ' a two-digit year followed by the month.
                                                                STR_SEIKYU_KIGO = CLS_DATE.DateFormat(Microsoft.VisualBasic.DateAndTime.Now, "yyyyMM").Substring(2)
                                                            Else
                                                                ' A 1- or 2-character prefix is taken as a month,
                                                                ' zero-padded to 2 and placed after the current
                                                                ' two-digit year; "3" becomes year plus "03". A
                                                                ' 3-character prefix is padded to 4, and a longer
                                                                ' prefix is kept as is.
                                                                Select Case STR_SEIKYU_KIGO.Length
                                                                    Case 1, 2
                                                                        STR_SEIKYU_KIGO = CLS_DATE.DateFormat(Microsoft.VisualBasic.DateAndTime.Now, "yyyy").Substring(2) & STR_SEIKYU_KIGO.PadLeft(2, "0"c)
                                                                    Case 3
                                                                        STR_SEIKYU_KIGO = STR_SEIKYU_KIGO.PadLeft(4, "0"c)
                                                                End Select
                                                            End If


                                                            ' An empty number part becomes "1". For YM4 input
                                                            ' "3-" the result is the year, "03", then "0001".
                                                            If String.IsNullOrEmpty(STR_SEIKYU_NO) Then
                                                                STR_SEIKYU_NO = "1"
                                                            End If

                                                            ' PadLeft only lengthens. A number part longer than
                                                            ' the width is kept whole, so the result can be
                                                            ' longer than INT_NO_LENGTH.
                                                            STR_SEIKYU_NO = STR_SEIKYU_NO.PadLeft(INT_NO_NO_LONG, "0"c)

                                                            ' The box gets the prefix followed by the number
                                                            ' with no hyphen; YM4 input "3-12" becomes the
                                                            ' two-digit year, "03", then "0012".
                                                            ClsRef_TextBox(ix1).SetTextBox.Text = STR_SEIKYU_KIGO & STR_SEIKYU_NO
                                                            System.Windows.Forms.Application.DoEvents()
                                                            Exit For

                                                        Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year6, CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year7
                                                            Dim INT_NO_NO_LONG As Integer = 0
                                                            Select Case (INFO_DENPYOUNO.Int_DenpyoNoStyle And CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_MASK)
                                                                Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year6
                                                                    ' Year6 gives a total width of 8 with a 6-digit
                                                                    ' number part; Year7 gives 9 with a 7-digit number
                                                                    ' part.
                                                                    INT_NO_LENGTH = 8
                                                                    INT_NO_NO_LONG = 6

                                                                Case CYRIBEXDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year7
                                                                    INT_NO_LENGTH = 9
                                                                    INT_NO_NO_LONG = 7
                                                            End Select

                                                            If STR_NO.Length >= INT_NO_LENGTH Then Exit Select

                                                            '請求記号
                                                            If String.IsNullOrEmpty(STR_SEIKYU_KIGO) = True Then
                                                                ' With no prefix typed, the current year with its
                                                                ' first two characters removed is used, so a plain
                                                                ' "7" in Year6 becomes the two-digit year followed
                                                                ' by "000007".
                                                                STR_SEIKYU_KIGO = CLS_DATE.DateFormat(Microsoft.VisualBasic.DateAndTime.Now, "yyyy").Substring(2)
                                                            Else
                                                                ' A typed prefix is only padded to 2 and never
                                                                ' shortened. "2024-5" is 6 characters, passes the
                                                                ' length check, and becomes "2024000005".
                                                                STR_SEIKYU_KIGO = STR_SEIKYU_KIGO.PadLeft(2, "0"c)
                                                            End If

                                                            If String.IsNullOrEmpty(STR_SEIKYU_NO) Then
                                                                STR_SEIKYU_NO = "1"
                                                            End If

                                                            STR_SEIKYU_NO = STR_SEIKYU_NO.PadLeft(INT_NO_NO_LONG, "0"c)

                                                            ClsRef_TextBox(ix1).SetTextBox.Text = STR_SEIKYU_KIGO & STR_SEIKYU_NO
                                                            System.Windows.Forms.Application.DoEvents()
                                                            Exit For
                                                    End Select
                                                Catch ex As Exception
                                                Finally
                                                    CLS_DATE = Nothing
                                                End Try

                                        End Select

                                    Case Else

                                        ' The width comes from Int_MasterTable_MasterCountNo for
                                        ' this table. With a width of 5, "42" becomes "00042", and
                                        ' input already at least 5 characters long is left
                                        ' unchanged.
                                        If STR_NO.Length >= ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntVal_TableNo) Then Exit Select
                                        ClsRef_TextBox(ix1).SetTextBox.Text = STR_NO.PadLeft(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntVal_TableNo), "0"c)
                                        System.Windows.Forms.Application.DoEvents()
                                        Exit For

                                End Select
                            End If
                        End If
                    End If
                Next
            End If
            ' Reaching this line means no exception was raised, whether or not a text box was
            ' padded.
            BLN_RET = True

        Catch ex As Exception

        End Try

        Return BLN_RET

    End Function


End Module
