' Sets up the column definitions and index tables that a slip's CSV read data depends on.
' Init_ReadDataInfo_Turnaround writes one entry per header, footer and detail position of the
' turnaround slip into a data-change item list, while Init_SetAutoCalcInfo_MeisaiIndex scans such
' a list to find where the first detail row starts and ends. CreateAutoCalcBuff allocates an
' item's auto-calculation target arrays, and Init_SetAutoCalcSourceIndex later reads those arrays
' to append reverse source links on each target, so allocation has to come first and the linking
' should run only once per list. Init_DenpyouKind and Write_DenpyouKindInfo load and save a slip
' kind's layout file path through its structure-information folder, and Init_DenpyouPRunInfo grows
' the module-level run-info array on demand. Field counts come from the shared system-table writer
' in Mdl_Common, and each method absorbs its own exceptions and returns quietly.
Option Strict Off
Option Explicit On

Imports System
Imports System.Drawing.Printing
Imports SyneLin

Partial Module Mdl_SystemMain

    ''' <summary>
    ''' Fills the item list of the passed read info's data-change info with one definition per
    ''' position of the turnaround slip's combined header and detail layout. Each entry gets a
    ''' display name, sample text, a section style (header, footer or detail), a display style and
    ''' the index it maps to in that section's input items (HeaderStyleCtrlIndex). Existing entries
    ''' are reused and overwritten, and only Nothing slots get new objects, so the list must already
    ''' have at least as many slots as the total computed below.
    ''' </summary>
    Public Sub Init_ReadDataInfo_Turnaround(ByRef ClsRef_ReadFileInfo As NSD_Denpyo_ReadData_Info)
        Try

            Dim IntLocal_Loop As Integer
            Dim IntLocal_ColumnIndex As Integer
            Dim IntLocal_ItemIndex As Integer
            Dim IntLocal_InputItemIndex As Integer
            Dim StrLocal_Name As String
            Dim StrLocal_SampleData As String
            Dim BlnLocal_DataCheck As Boolean
            Dim EnmLocal_CtrlStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE
            Dim ObjLocal_CtrlIndex() As Object
            Dim EnmLocal_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE
            Dim EnmLocal_DispStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE

            Dim EnmLocal_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND


            ' The slip kind is fixed, so both field counts below come from the turnaround
            ' definitions.
            EnmLocal_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround


            Dim EnmLocal_Tbl_UriageRenvalinDenpyou As NSDSystemTable.TableNo
            Dim EnmLocal_Tbl_UriageRenvalinMeisai As NSDSystemTable.TableNo

            Dim IntLocal_TbHeaderMaxExInputCount As Integer
            Dim IntLocal_TbMeisaiMaxExInputCount As Integer

            Dim IntLocal_InputMax As Integer


            EnmLocal_Tbl_UriageRenvalinDenpyou = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            EnmLocal_Tbl_UriageRenvalinMeisai = NSDSystemTable.TableNo.Tbl_UriageMeisai

            ' The loop treats this count as the last header position, inclusive, so the header
            ' section gets this count plus one entries.
            IntLocal_TbHeaderMaxExInputCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLocal_Tbl_UriageRenvalinDenpyou, EnmLocal_DenpyouKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Treated the same way for the detail section, which likewise gets this count plus one
            ' entries.
            IntLocal_TbMeisaiMaxExInputCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLocal_Tbl_UriageRenvalinMeisai, EnmLocal_DenpyouKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' The plus two accounts for both sections being inclusive of their count. Example: a
            ' header count of 47 and a detail count of 29 give 78 passes, positions 0 to 47 for
            ' header columns 0 to 47 and positions 48 to 77 for detail columns 0 to 29, which
            ' lines up with the case lists below.
            IntLocal_InputMax = IntLocal_TbHeaderMaxExInputCount + IntLocal_TbMeisaiMaxExInputCount + 2

            ' The stored display count is the last position index, one less than the number of
            ' entries written.
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = IntLocal_InputMax - 1


            IntLocal_ColumnIndex = 0

            IntLocal_Loop = 0
            ' Starts one below zero because it is incremented before use, so the first entry lands
            ' in slot 0 and the slot always equals the loop position.
            IntLocal_ItemIndex = 0 - 1
            IntLocal_InputItemIndex = 0 - 1
            ' Name and input index are not cleared on each pass; if no case matches, both carry
            ' over. The sample data is cleared on each pass, so a case that sets none stores none.
            StrLocal_SampleData = Nothing
            StrLocal_Name = Nothing
            BlnLocal_DataCheck = False
            ' The control style never changes in this method, so every entry uses and advances the
            ' text-box counter slot.
            EnmLocal_CtrlStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' Five Object counters indexed by control style value, all starting as Nothing; with
            ' Option Strict Off the increment below is resolved at run time.
            ReDim ObjLocal_CtrlIndex(4)
            EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp


            While (IntLocal_Loop < IntLocal_InputMax)

                ' Display style, data check and sample data are reset on each pass.
                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp
                BlnLocal_DataCheck = False
                StrLocal_SampleData = Nothing


                ' Positions up to and including the header count are header; the rest are detail,
                ' rebased so the first detail position is column 0. Example with a header count of
                ' 47: position 50 becomes detail column 50 - 48 = 2.
                Select Case IntLocal_Loop
                    Case 0 To IntLocal_TbHeaderMaxExInputCount
                        IntLocal_ColumnIndex = IntLocal_Loop
                        ' Set afresh on every pass, so the footer style that some header columns
                        ' assign below never carries into the next pass.
                        EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                    Case Else
                        IntLocal_ColumnIndex = IntLocal_Loop - (IntLocal_TbHeaderMaxExInputCount + 1)
                        EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End Select


                Select Case EnmLocal_HeaderStyle
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                        ' Header columns map to header input indexes that do not follow column
                        ' order (column 5 gives 12, column 8 gives 18, column 25 gives 34), so
                        ' this mapping has to be kept in step with the header input layout
                        ' whenever columns are added or moved.
                        Select Case IntLocal_ColumnIndex
                            Case 0
                                StrLocal_Name = "自社伝票№"
                                ' Hidden entirely, and no sample text is set here, so the entry's
                                ' sample stays Nothing.
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 0


                            Case 1
                                StrLocal_Name = "得意先№"
                                StrLocal_SampleData = "99999"
                                IntLocal_InputItemIndex = 1


                            Case 2
                                StrLocal_Name = "得意先名"
                                StrLocal_SampleData = "* - 得意先名 - *"
                                IntLocal_InputItemIndex = 2


                            Case 3
                                StrLocal_Name = "伝票種類"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 3


                            Case 4
                                StrLocal_Name = "伝票番号"
                                StrLocal_SampleData = "9999999"
                                IntLocal_InputItemIndex = 4


                            Case 5
                                StrLocal_Name = "伝票区分"
                                StrLocal_SampleData = "99"
                                IntLocal_InputItemIndex = 12


                            Case 6
                                StrLocal_Name = "発注日"
                                StrLocal_SampleData = "9999/99/99"
                                IntLocal_InputItemIndex = 5


                            Case 7
                                StrLocal_Name = "納品日"
                                StrLocal_SampleData = "9999/99/99"
                                IntLocal_InputItemIndex = 6


                            Case 8
                                StrLocal_Name = "便"
                                StrLocal_SampleData = "001"
                                IntLocal_InputItemIndex = 18


                            Case 9
                                StrLocal_Name = "社名"
                                StrLocal_SampleData = "*--社名欄--*"
                                IntLocal_InputItemIndex = 8


                            Case 10
                                StrLocal_Name = "店名"
                                StrLocal_SampleData = "*--店名欄--*"
                                IntLocal_InputItemIndex = 10


                            Case 11
                                StrLocal_Name = "店コード"
                                StrLocal_SampleData = "999999"
                                IntLocal_InputItemIndex = 9

                            Case 12
                                StrLocal_Name = "分類コード"
                                StrLocal_SampleData = "1234"
                                IntLocal_InputItemIndex = 11


                            Case 13
                                StrLocal_Name = "取引先コード"
                                StrLocal_SampleData = "012345"
                                IntLocal_InputItemIndex = 13


                            Case 14
                                StrLocal_Name = "A欄"
                                StrLocal_SampleData = "*A*"
                                IntLocal_InputItemIndex = 26
                            Case 15
                                StrLocal_Name = "B欄"
                                StrLocal_SampleData = "*B*"
                                IntLocal_InputItemIndex = 27
                            Case 16
                                StrLocal_Name = "C欄"
                                StrLocal_SampleData = "*C*"
                                IntLocal_InputItemIndex = 28
                            Case 17
                                StrLocal_Name = "D欄"
                                StrLocal_SampleData = "*---------- D ------------*"
                                IntLocal_InputItemIndex = 29

                            Case 18
                                StrLocal_Name = "訂正区分(有)"
                                StrLocal_SampleData = "0"
                                IntLocal_InputItemIndex = 16


                            Case 19
                                StrLocal_Name = "訂正区分(無)"
                                StrLocal_SampleData = "0"
                                IntLocal_InputItemIndex = 17


                            Case 20
                                StrLocal_Name = "実納品日"
                                StrLocal_SampleData = "9999/99/99"
                                IntLocal_InputItemIndex = 15


                            Case 21
                                StrLocal_Name = "取引先名"
                                StrLocal_SampleData = "*取引先名*"
                                IntLocal_InputItemIndex = 14


                            Case 22
                                StrLocal_Name = "E欄"
                                StrLocal_SampleData = "*---- E ----*"
                                IntLocal_InputItemIndex = 30

                            Case 23
                                StrLocal_Name = "F欄"
                                StrLocal_SampleData = "*---F---*"
                                ' Columns 23 to 37 lie in the header range but are stored with the
                                ' footer section style; every other header column keeps the header
                                ' style.
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 31

                            Case 24
                                StrLocal_Name = "G欄"
                                StrLocal_SampleData = "*-----G-----*"
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 32

                            Case 25
                                StrLocal_Name = "H欄"
                                StrLocal_SampleData = "*---H---*"
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 34

                            Case 26
                                StrLocal_Name = "I欄"
                                StrLocal_SampleData = "*I*"
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 35

                            Case 27
                                StrLocal_Name = "J欄"
                                StrLocal_SampleData = "*J*"
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 36

                            Case 28
                                StrLocal_Name = "K欄"
                                StrLocal_SampleData = "*K*"
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 33

                            Case 29
                                StrLocal_Name = "L欄"
                                StrLocal_SampleData = "*--------L--------*"
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 37

                            Case 30
                                StrLocal_Name = "ケース数量合計"
                                StrLocal_SampleData = "999"
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 20


                            Case 31
                                StrLocal_Name = "数量合計"
                                StrLocal_SampleData = "999999"
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 19


                            Case 32
                                StrLocal_Name = "訂正後数量合計欄"
                                StrLocal_SampleData = "999999"
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 23


                            Case 33
                                StrLocal_Name = "原価金額合計"
                                StrLocal_SampleData = "999999999"
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 21


                            Case 34
                                StrLocal_Name = "訂正後原価金額合計"
                                StrLocal_SampleData = "999999999"
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 24


                            Case 35
                                StrLocal_Name = "売価金額合計"
                                StrLocal_SampleData = "999999999"
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 22


                            Case 36
                                StrLocal_Name = "訂正後売価金額合計"
                                StrLocal_SampleData = "999999999"
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 25


                            Case 37
                                StrLocal_Name = "請求日"
                                StrLocal_SampleData = "9999/99/99"
                                ' The only footer column that is hidden while still carrying
                                ' sample text.
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                EnmLocal_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_InputItemIndex = 7


                            ' Columns 38 to 47 are hidden, carry no sample text and keep the
                            ' header style; from here on the column and the input index are equal.
                            Case 38
                                StrLocal_Name = "原価又は訂正原価金額の外税額1"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 38


                            Case 39
                                StrLocal_Name = "原価又は訂正原価金額の外税額2"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 39


                            Case 40
                                StrLocal_Name = "原価又は訂正原価金額の外税額3"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 40


                            Case 41
                                StrLocal_Name = "売価金額又は訂正売価金額の外税額1"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 41


                            Case 42
                                StrLocal_Name = "売価金額又は訂正売価金額の外税額2"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 42


                            Case 43
                                StrLocal_Name = "売価金額又は訂正売価金額の外税額3"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 43


                            Case 44
                                StrLocal_Name = "発行フラグ"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 44


                            Case 45
                                StrLocal_Name = "伝票の書き込みスタイル"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 45


                            Case 46
                                StrLocal_Name = "明細ID"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 46
                            Case 47
                                StrLocal_Name = "更新日"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 47
                        End Select

                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                        ' Detail columns map one to one onto detail input indexes, so column n is
                        ' stored with input index n.
                        Select Case IntLocal_ColumnIndex
                            Case 0
                                StrLocal_Name = "伝票ID"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 0


                            Case 1
                                StrLocal_Name = "行番号"
                                StrLocal_SampleData = "9"
                                IntLocal_InputItemIndex = 1


                            Case 2
                                StrLocal_Name = "商品№"
                                StrLocal_SampleData = "99999"
                                IntLocal_InputItemIndex = 2


                            Case 3
                                StrLocal_Name = "品名"
                                StrLocal_SampleData = "*--- 品名---*"
                                IntLocal_InputItemIndex = 3


                            Case 4
                                StrLocal_Name = "規格"
                                StrLocal_SampleData = "*--- 規格 ---*"
                                IntLocal_InputItemIndex = 4


                            Case 5
                                StrLocal_Name = "商品コード"
                                StrLocal_SampleData = "0123456789012"
                                IntLocal_InputItemIndex = 5


                            Case 6
                                StrLocal_Name = "色"
                                StrLocal_SampleData = "*Color*"
                                IntLocal_InputItemIndex = 6


                            Case 7
                                StrLocal_Name = "入数"
                                StrLocal_SampleData = "1234567"
                                IntLocal_InputItemIndex = 7


                            Case 8
                                StrLocal_Name = "サイズ"
                                StrLocal_SampleData = "SIZE"
                                IntLocal_InputItemIndex = 8


                            Case 9
                                StrLocal_Name = "ケース"
                                StrLocal_SampleData = "99999"
                                IntLocal_InputItemIndex = 9


                            Case 10
                                StrLocal_Name = "単位"
                                StrLocal_SampleData = "個"
                                IntLocal_InputItemIndex = 10


                            Case 11
                                StrLocal_Name = "訂正後数量"
                                StrLocal_SampleData = "999999"
                                IntLocal_InputItemIndex = 11


                            Case 12
                                StrLocal_Name = "数量"
                                StrLocal_SampleData = "999999"
                                IntLocal_InputItemIndex = 12


                            Case 13
                                StrLocal_Name = "引合"
                                StrLocal_SampleData = "01"
                                IntLocal_InputItemIndex = 13


                            Case 14
                                StrLocal_Name = "区分"
                                StrLocal_SampleData = "02"
                                IntLocal_InputItemIndex = 14


                            Case 15
                                StrLocal_Name = "原単価"
                                StrLocal_SampleData = "99999901"
                                IntLocal_InputItemIndex = 15


                            Case 16
                                StrLocal_Name = "原価金額"
                                StrLocal_SampleData = "999999999"
                                IntLocal_InputItemIndex = 16


                            Case 17
                                StrLocal_Name = "訂正原価金額"
                                StrLocal_SampleData = "123456789"
                                IntLocal_InputItemIndex = 17


                            Case 18
                                StrLocal_Name = "売単価"
                                StrLocal_SampleData = "999999"
                                IntLocal_InputItemIndex = 18


                            Case 19
                                StrLocal_Name = "売価金額"
                                StrLocal_SampleData = "999999999"
                                IntLocal_InputItemIndex = 19


                            Case 20
                                StrLocal_Name = "訂正売価金額"
                                StrLocal_SampleData = "123456789"
                                IntLocal_InputItemIndex = 20


                            Case 21
                                StrLocal_Name = "備考"
                                StrLocal_SampleData = "*- 備考-*"
                                IntLocal_InputItemIndex = 21


                            Case 22
                                ' Columns 22 to 29 are hidden and carry no sample text; column 0
                                ' is hidden as well.
                                StrLocal_Name = "原価又は訂正原価金額の外税額1"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 22


                            Case 23
                                StrLocal_Name = "原価又は訂正原価金額の外税額2"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 23


                            Case 24
                                StrLocal_Name = "原価又は訂正原価金額の外税額3"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 24


                            Case 25
                                StrLocal_Name = "売価金額又は訂正売価金額の外税額1"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 25


                            Case 26
                                StrLocal_Name = "売価金額又は訂正売価金額の外税額2"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 26


                            Case 27
                                StrLocal_Name = "売価金額又は訂正売価金額の外税額3"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 27

                            Case 28
                                StrLocal_Name = "メモ"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 28

                            Case 29
                                StrLocal_Name = "更新日"
                                EnmLocal_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_InputItemIndex = 29
                        End Select

                    Case Else

                End Select



                ' Incremented before use to match the start of minus one.
                IntLocal_ItemIndex = IntLocal_ItemIndex + 1


                ' An index past the end of the list raises an exception, which the Catch absorbs,
                ' so entries already written stay and the remaining positions are left untouched.
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLocal_ItemIndex) Is Nothing Then
                    ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLocal_ItemIndex) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If


                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLocal_ItemIndex)
                    .Name = StrLocal_Name
                    .SampleData = StrLocal_SampleData
                    ' The ID is the overall position across both sections, not the column number
                    ' within its section.
                    .ID = IntLocal_Loop
                    .CtrlStyle = EnmLocal_CtrlStyle
                    ' The entry takes the counter's value before it is advanced, so the first
                    ' text-box entry receives the slot's starting value and each later one the
                    ' value after one more increment.
                    .CtrlIndex = ObjLocal_CtrlIndex(EnmLocal_CtrlStyle)
                    .HeaderStyle = EnmLocal_HeaderStyle
                    .HeaderStyleCtrlIndex = IntLocal_InputItemIndex
                    .DispStyle = EnmLocal_DispStyle
                    .DataCheck = BlnLocal_DataCheck

                End With


                ' Advanced after storing so the next entry with the same control style receives
                ' the following value.
                ObjLocal_CtrlIndex(EnmLocal_CtrlStyle) += 1


                IntLocal_Loop = IntLocal_Loop + 1

            End While

            Exit Sub

        Catch ex As Exception
            ' The method returns without rethrowing, so the caller gets no signal that the list
            ' was only partly filled.
            Exit Sub
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Allocates or clears the item's three auto-calculation arrays together. A size of minus one
    ''' sets all three to Nothing; any other value is used as the upper bound, so each array gets
    ''' that value plus one zeroed elements and any previous contents are discarded. Example: a size
    ''' of 2 gives three arrays of three elements each.
    ''' </summary>
    Private Sub CreateAutoCalcBuff(ByRef ClsRef_Item As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item, ByVal IntVal_DimSize As Integer)
        Try

            With ClsRef_Item
                If (IntVal_DimSize = (-1)) Then

                    ' Nothing rather than empty arrays, so Init_SetAutoCalcSourceIndex, which
                    ' tests for Nothing, skips this item's targets.
                    .Int_AutoCalcItemIndex = Nothing
                    .Int_AutoCalcSubItemIndex = Nothing
                    .Int_AutoCalcItemFormulaNo = Nothing
                Else

                    ReDim .Int_AutoCalcItemIndex(IntVal_DimSize)
                    ReDim .Int_AutoCalcSubItemIndex(IntVal_DimSize)
                    ' Sized from the index array just created, so it always matches the other two
                    ' in length.
                    ReDim .Int_AutoCalcItemFormulaNo((.Int_AutoCalcItemIndex.Length - 1))
                End If
            End With

            Exit Sub

        Catch ex As Exception
            Exit Sub
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Builds the reverse links for auto-calculation. For each item flagged for auto-calculation,
    ''' every item named in its target index array gets this item's position appended to its source
    ''' list; when the item is also flagged for a total check, the items in its sub-index array
    ''' receive it too. Example: if item 5 lists targets 10 and 12, items 10 and 12 each gain 5 at
    ''' the end of their source lists. Source lists are only appended to here, never cleared, so a
    ''' second run over the same list records every source twice.
    ''' </summary>
    Private Sub Init_SetAutoCalcSourceIndex(ByRef ClsRef_DataChangeInfo As NSD_DenpyoDataInfo.NSD_DDI_DataChangeInfo)
        Dim IntLocal_Loop As Integer

        Try

            With ClsRef_DataChangeInfo

                ' The value recorded as a source is this loop position, the item's slot in the
                ' same list.
                For IntLocal_Loop = 0 To (ClsRef_DataChangeInfo.Cls_ItemList.Length - 1)


                    With .Cls_ItemList(IntLocal_Loop)


                        ' Items that are not flagged are skipped, even if their index arrays are
                        ' allocated.
                        If (.Bln_AutoCalc = True) Then


                            If (.Int_AutoCalcItemIndex Is Nothing = False) Then


                                Dim IntLocal_IndexLoop As Integer

                                Dim IntLocal_SourceNoCount As Integer


                                For IntLocal_IndexLoop = 0 To (.Int_AutoCalcItemIndex.Length - 1)


                                    ' The index in the parentheses is read from the outer source
                                    ' item, while the dots inside this block refer to the target.
                                    ' A target index outside the list, or one naming a Nothing
                                    ' slot, raises an exception that ends the whole pass with the
                                    ' links added so far kept.
                                    With ClsRef_DataChangeInfo.Cls_ItemList(.Int_AutoCalcItemIndex(IntLocal_IndexLoop))

                                        IntLocal_SourceNoCount = 0
                                        ' A target with no list yet counts as length zero, so the
                                        ' ReDim below creates a one-element array.
                                        If (.Int_AutoCalcSourceIndexNo Is Nothing = False) Then

                                            IntLocal_SourceNoCount = .Int_AutoCalcSourceIndexNo.Length
                                        End If
                                        ' Preserve keeps earlier sources, and the new last slot
                                        ' receives the current item's position.
                                        ReDim Preserve .Int_AutoCalcSourceIndexNo(IntLocal_SourceNoCount)

                                        .Int_AutoCalcSourceIndexNo(IntLocal_SourceNoCount) = IntLocal_Loop

                                    End With
                                Next


                                ' After the inner block ends, the dot refers again to the source
                                ' item being scanned.
                                If (.Bln_CheckTotalTeisei = True) Then


                                    ' Sub-index targets are linked only for items that also have a
                                    ' target index array, because this check sits inside that
                                    ' branch.
                                    If (.Int_AutoCalcSubItemIndex Is Nothing = False) Then


                                        For IntLocal_IndexLoop = 0 To (.Int_AutoCalcSubItemIndex.Length - 1)


                                            With ClsRef_DataChangeInfo.Cls_ItemList(.Int_AutoCalcSubItemIndex(IntLocal_IndexLoop))

                                                IntLocal_SourceNoCount = 0
                                                If (.Int_AutoCalcSourceIndexNo Is Nothing = False) Then

                                                    IntLocal_SourceNoCount = .Int_AutoCalcSourceIndexNo.Length
                                                End If
                                                ReDim Preserve .Int_AutoCalcSourceIndexNo(IntLocal_SourceNoCount)

                                                .Int_AutoCalcSourceIndexNo(IntLocal_SourceNoCount) = IntLocal_Loop

                                            End With
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next
            End With

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores on the CSV file info the maximum number of detail rows for the slip kind and the item
    ''' positions where the first detail row begins and ends, filling any Nothing slots of the item
    ''' list along the way. The list is read as header positions 0 up to the header count, followed
    ''' by the detail rows laid end to end, each as wide as the detail count.
    ''' </summary>
    Public Sub Init_SetAutoCalcInfo_MeisaiIndex(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo, ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND)
        Try

            Dim IntLocal_MeisaiMax As Integer

            Dim EnmLocal_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            Dim IntLocal_DenpyouVersion As Integer


            ' Defaults used when the kind matches no case below: the first header kind and version
            ' 1.
            EnmLocal_DenpyouKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
            IntLocal_DenpyouVersion = 1

            ' Each kind maps to its header kind and a version number from 1 to 9; the field-count
            ' calls receive the version number, and only the row-count call receives the header
            ' kind.
            Select Case IntVal_Kind

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                    EnmLocal_DenpyouKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    IntLocal_DenpyouVersion = 1

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                    EnmLocal_DenpyouKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    IntLocal_DenpyouVersion = 2


                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                    EnmLocal_DenpyouKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    IntLocal_DenpyouVersion = 3
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                    EnmLocal_DenpyouKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    IntLocal_DenpyouVersion = 4
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                    EnmLocal_DenpyouKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    IntLocal_DenpyouVersion = 5
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                    EnmLocal_DenpyouKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    IntLocal_DenpyouVersion = 6
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                    EnmLocal_DenpyouKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    IntLocal_DenpyouVersion = 7
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                    EnmLocal_DenpyouKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    IntLocal_DenpyouVersion = 8
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                    EnmLocal_DenpyouKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                    IntLocal_DenpyouVersion = 9
            End Select


            Dim EnmLocal_Tbl_UriageRenvalinDenpyou As NSDSystemTable.TableNo
            Dim EnmLocal_Tbl_UriageRenvalinMeisai As NSDSystemTable.TableNo
            Dim EnmLocal_Tbl_NoushuuhinDenpyou As NSDSystemTable.TableNo

            Dim IntLocal_TbHeaderMaxExInputCount As Integer
            Dim IntLocal_TbMeisaiMaxExInputCount As Integer
            Dim IntLocal_TbkbHeaderMaxExInputCount As Integer


            EnmLocal_Tbl_UriageRenvalinDenpyou = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            EnmLocal_Tbl_UriageRenvalinMeisai = NSDSystemTable.TableNo.Tbl_UriageMeisai

            EnmLocal_Tbl_NoushuuhinDenpyou = NSDSystemTable.TableNo.Tbl_Unknown


            ' These counts use the text-box count style and the version number, unlike the
            ' turnaround list builder, so they need not equal the counts used there.
            IntLocal_TbHeaderMaxExInputCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLocal_Tbl_UriageRenvalinDenpyou, IntLocal_DenpyouVersion, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLocal_TbMeisaiMaxExInputCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLocal_Tbl_UriageRenvalinMeisai, IntLocal_DenpyouVersion, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            IntLocal_TbkbHeaderMaxExInputCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnmLocal_Tbl_NoushuuhinDenpyou, IntLocal_DenpyouVersion, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' The maximum number of detail rows, which sets how far the detail range below
            ' extends.
            IntLocal_MeisaiMax = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(EnmLocal_DenpyouKind, 0)


            Dim IntLocal_HeaderStart As Integer
            Dim IntLocal_MeisaiStart As Integer

            Dim IntLocal_MeisaiStartIndex As Integer
            Dim IntLocal_MeisaiEndIndex As Integer

            ' First detail position, one past the last header position.
            IntLocal_HeaderStart = IntLocal_TbHeaderMaxExInputCount + 1
            ' Used by the comparison below as the last detail position, inclusive, not as a start.
            ' Example: a header count of 10, a detail count of 4 and 3 rows give 10 + 12 = 22, so
            ' positions 11 to 22 are detail.
            IntLocal_MeisaiStart = IntLocal_TbHeaderMaxExInputCount + (IntLocal_TbMeisaiMaxExInputCount * IntLocal_MeisaiMax)

            ' Sentinels: any real column number is below the start and above the end, so the first
            ' detail position replaces both.
            IntLocal_MeisaiStartIndex = 999999
            IntLocal_MeisaiEndIndex = (-1)


            With ClsRef_CSV_FileInfo

                ' Stored before the scan, so it is set even if the scan later throws.
                .IntCls_MaxMeisaiGyouCount = IntLocal_MeisaiMax

                ' The same sentinels go onto the file info and stay there if the list reaches no
                ' detail position, for example when it ends within the header range.
                .IntCls_Meisai_1StartIndex = 999999
                .IntCls_Meisai_1EndIndex = (-1)
            End With


            Dim IntLocal_Loop As Integer

            Dim IntLocal_GyouNo As Integer

            ' Walks every slot of the list, including any past the detail range; those get an
            ' object if they are Nothing but otherwise record nothing.
            For IntLocal_Loop = 0 To (ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1)


                If (ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLocal_Loop) Is Nothing = True) Then

                    ' Filling Nothing slots here means later readers of the scanned range find an
                    ' object in every slot.
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntLocal_Loop) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                IntLocal_GyouNo = 0


                ' Header positions record no start or end index.
                If (IntLocal_TbHeaderMaxExInputCount >= IntLocal_Loop) Then

                    IntLocal_GyouNo = IntLocal_Loop
                ElseIf (IntLocal_MeisaiStart >= IntLocal_Loop) Then


                    ' Offset from the first detail position, then the column within its row,
                    ' counted from 1. Example with a header count of 10 and a detail count of 4:
                    ' position 17 gives offset 6, 6 Mod 4 = 2, and column 3.
                    IntLocal_GyouNo = IntLocal_Loop - IntLocal_HeaderStart
                    IntLocal_GyouNo = (IntLocal_GyouNo Mod IntLocal_TbMeisaiMaxExInputCount) + 1 '１を加算して添字とする。


                    With ClsRef_CSV_FileInfo
                        ' The strict comparison keeps the first position where the smallest column
                        ' appears, which is the first position of the first row.
                        If (IntLocal_GyouNo < IntLocal_MeisaiStartIndex) Then

                            IntLocal_MeisaiStartIndex = IntLocal_GyouNo
                            .IntCls_Meisai_1StartIndex = IntLocal_Loop
                        End If


                        ' The strict comparison keeps the first position that reaches the largest
                        ' column, so the end index is the last position of the first row, not of
                        ' the last row. With the figures above, positions 11 to 14 yield columns 1
                        ' to 4, giving a start of 11 and an end of 14, and later rows change
                        ' neither.
                        If (IntLocal_GyouNo > IntLocal_MeisaiEndIndex) Then

                            IntLocal_MeisaiEndIndex = IntLocal_GyouNo
                            .IntCls_Meisai_1EndIndex = IntLocal_Loop
                        End If
                    End With
                End If
            Next

            Exit Sub

        Catch ex As Exception
            Exit Sub
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Loads the stored read-data file info from the kind's structure-information folder and copies
    ''' its layout file path into the kind's control info; if the load leaves the info Nothing, the
    ''' path is cleared. If the load throws, the path keeps its previous value.
    ''' </summary>
    Private Sub Init_DenpyouKind(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        Try

            Dim ClsLocal_DDI As NSD_DenpyoDataInfo
            Dim ClsLocal_ReadDataFileInfo As NSD_Denpyou_ReadDataFile_Info

            ClsLocal_DDI = New NSD_DenpyoDataInfo
            ' Starts as Nothing, so a non-Nothing value after the call shows the call supplied an
            ' info object.
            ClsLocal_ReadDataFileInfo = Nothing


            ' The reset flag comes from the shared common-information module, and the last
            ' argument is fixed at False.
            ClsLocal_DDI.ReadInfo_DenpyouReadDataFileInfo(ClsRef_DKind.Str_DenpyoReadStructureInformationFolder, ClsLocal_ReadDataFileInfo, Mdl_NSDSystemCommonInformation.BlnPub_ResetStarting, False)


            If (ClsLocal_ReadDataFileInfo Is Nothing = False) Then


                ClsRef_DKind.Str_DenpyoReadDataLayoutFileName = ClsLocal_ReadDataFileInfo.StrCls_DataLayoutFilePath
            Else
                ClsRef_DKind.Str_DenpyoReadDataLayoutFileName = Nothing
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Counterpart to Init_DenpyouKind: saves the kind's layout file path into its
    ''' structure-information folder, wrapped in a fresh read-data file info whose other members
    ''' keep the values a new instance holds. Exceptions are absorbed, so a failed save is not
    ''' reported to the caller.
    ''' </summary>
    Public Sub Write_DenpyouKindInfo(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        Try

            Dim ClsLocal_DDI As NSD_DenpyoDataInfo
            Dim ClsLocal_ReadDataFileInfo As NSD_Denpyou_ReadDataFile_Info

            ClsLocal_DDI = New NSD_DenpyoDataInfo
            ClsLocal_ReadDataFileInfo = New NSD_Denpyou_ReadDataFile_Info


            ClsLocal_ReadDataFileInfo.StrCls_DataLayoutFilePath = ClsRef_DKind.Str_DenpyoReadDataLayoutFileName

            ClsLocal_DDI.WriteInfo_DenpyouReadDataFileInfo(ClsRef_DKind.Str_DenpyoReadStructureInformationFolder, ClsLocal_ReadDataFileInfo, False)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure the module-level run-info array has a slot for the given style number and that
    ''' the slot holds an object. Existing objects are left in place, so repeated calls for the same
    ''' number keep that slot's state.
    ''' </summary>
    Private Sub Init_DenpyouPRunInfo(ByVal IntVal_DStyleNo As Integer)
        Try

            ' Grows the array only when it is missing or too short. The slot is then filled
            ' whenever it is Nothing, even if the array was already long enough.
            If (ClsPub_Denpyou_PRunInfo Is Nothing) OrElse (ClsPub_Denpyou_PRunInfo.Length - 1 < IntVal_DStyleNo) Then

                ' Preserve keeps existing slots. Slots between the old end and this number stay
                ' Nothing until their own style number is initialised.
                ReDim Preserve ClsPub_Denpyou_PRunInfo(IntVal_DStyleNo)
            End If

            If (ClsPub_Denpyou_PRunInfo(IntVal_DStyleNo) Is Nothing) Then
                ClsPub_Denpyou_PRunInfo(IntVal_DStyleNo) = New NSDPrinterInfo.RunInfo
            End If

        Catch ex As Exception
        End Try
    End Sub

End Module
