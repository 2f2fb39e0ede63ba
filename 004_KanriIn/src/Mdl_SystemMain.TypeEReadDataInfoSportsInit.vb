' Builds the field descriptions and print settings used to read and lay out sales slips.
' Init_ReadDataInfo_TypeE walks every position of the sales header table and then the sales detail
' table for type E. For each position it fills one item with a display name, sample text, a
' header, detail or footer role, a visibility and an index into its source table. Init_Sports
' prepares the sports slip kind in order: shared sales header and detail buffers, per-layout print
' and printer settings, shared run info with paper sizes and images, and then two read-info
' objects, one holding defaults and one read from disk. Init_Sports_ReadData_Info rebuilds a
' single read-info object for one layout style, using the same field-count formula and kind number
' 8 as Init_Sports. All three methods swallow exceptions, so a failure partway leaves their
' targets partly filled.
Partial Module Mdl_SystemMain

#Region "クラス"

#Region "売上"
#End Region

#End Region

#Region "Init_ReadDataInfo"

    ''' <summary>
    ''' 読み込み情報を初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Init_ReadDataInfo_TypeE(ByRef ClsRef_ReadFileInfo As NSD_Denpyo_ReadData_Info)
        ' The Catch is empty, so any exception ends the walk silently and keeps the items already
        ' written. An index past the end of Cls_ItemList is one such exception.
        Try
            Dim BlnLocal_ReadOnly As Boolean
            Dim IntLocal_MLIndex As Integer
            ' Running counters, one per control style, indexed by CInt of the style enum; each
            ' item records its style's counter value as its CtrlIndex.
            Dim ObjLocal_CtrlStyleIndex() As Object
            Dim EnumLocal_Ctrl As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE
            Dim EnumLocal_DenpyouStyle As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
            Dim EnumLocal_Disp As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE
            Dim EnumLocal_H_Style As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE
            Dim IntLocal_IDIndex As Integer
            Dim IntLocal_MeisaiCount As Integer
            Dim IntLocal_M_Count As Integer

            Dim EnumLocal_Header_Kind As NSDSystemTable.TableNo
            Dim EnumLocal_Meisai_Kind As NSDSystemTable.TableNo
            Dim IntLocal_Header_FieldCount As Integer
            Dim IntLocal_Meisai_Count As Integer
            Dim IntLocal_Int_DataChangeInfoItem_SetDispCount As Integer


            Dim StrLocal_ItemName As String
            Dim StrLocal_ItemSampleData As String

            ' Type E selects which field counts the system table reports for the header and detail
            ' tables below.
            EnumLocal_DenpyouStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E

            EnumLocal_Header_Kind = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            EnumLocal_Meisai_Kind = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' Used as the last header position, inclusive, by the Case range further down; the
            ' detail count below is used the same way.
            IntLocal_Header_FieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnumLocal_Header_Kind, EnumLocal_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLocal_Meisai_Count = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnumLocal_Meisai_Kind, EnumLocal_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' The +2 covers the inclusive upper bounds of both ranges. With a header count of 32
            ' and a detail count of 19, the loop runs 53 positions. Positions 0 to 32 are header
            ' entries (33 items) and 33 to 52 are detail entries (20 items), which fits the header
            ' cases 0 to 32 and the detail cases 0 to 19.
            IntLocal_Int_DataChangeInfoItem_SetDispCount = (IntLocal_Header_FieldCount + IntLocal_Meisai_Count) + 2
            ' The stored value is the last valid position rather than the number of positions, 52
            ' in the example above.
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = IntLocal_Int_DataChangeInfoItem_SetDispCount - 1


            '初期化
            IntLocal_MLIndex = 0
            IntLocal_MeisaiCount = 0
            ' Starts at -1 because it is incremented before use, so the first item lands in slot 0
            ' of Cls_ItemList.
            IntLocal_M_Count = -1
            ' Each matched case overwrites this, but positions that match no case keep the
            ' previous item's value.
            IntLocal_IDIndex = -1
            StrLocal_ItemSampleData = Nothing
            StrLocal_ItemName = Nothing
            BlnLocal_ReadOnly = False
            ' The control style is never changed after this, so every item is a text box and only
            ' that style's counter slot advances.
            EnumLocal_Ctrl = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' Gives slots 0 to 4, so CInt of any control style used here must stay within that
            ' range.
            ReDim ObjLocal_CtrlStyleIndex(4)
            EnumLocal_H_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp

            Do
                ' The loop stops once every header and detail position has produced one item.
                If IntLocal_MLIndex >= IntLocal_Int_DataChangeInfoItem_SetDispCount Then
                    Exit Do
                End If

                'ヘッダー
                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp
                ' Visibility, read-only flag and sample data are reset for every item. Name and
                ' source index are not reset, so a position with no matching case inherits them.
                BlnLocal_ReadOnly = False
                StrLocal_ItemSampleData = Nothing

                ' The combined position is split into a role (header or detail) and a position
                ' within that table.
                Select Case IntLocal_MLIndex
                    ' The range is inclusive, so a header count of 32 covers 33 positions.
                    Case 0 To (IntLocal_Header_FieldCount + 0)

                        ' Header positions are used unchanged as the header table position.
                        IntLocal_MeisaiCount = IntLocal_MLIndex
                        '売上ヘッダーテーブル
                        EnumLocal_H_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                    Case Else
                        '売上明細テーブル
                        IntLocal_MeisaiCount = IntLocal_MLIndex - (IntLocal_Header_FieldCount + 1)
                        EnumLocal_H_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End Select

                ' Only Header or Meisai can be set on entry here. Footer is listed so the header
                ' branch handles all header positions, including those it relabels as footer
                ' below.
                Select Case EnumLocal_H_Style
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        ' The source index is not always the position. Position 5 maps to 17,
                        ' position 6 to 5, and position 22 to 6, yet indexes 0 to 32 are each used
                        ' exactly once across these cases.
                        Select Case IntLocal_MeisaiCount
                            Case 0
                                ' Position 0 is hidden completely and has no sample data.
                                StrLocal_ItemName = "自社伝票№"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 0

                            Case 1
                                StrLocal_ItemName = "得意先№"
                                ' Sample strings give the shape and width of typical content for
                                ' the field.
                                StrLocal_ItemSampleData = "99999"
                                IntLocal_IDIndex = 1

                            Case 2
                                StrLocal_ItemName = "得意先名"
                                StrLocal_ItemSampleData = "* -------- 得意先名 -------- *"
                                IntLocal_IDIndex = 2

                            Case 3
                                StrLocal_ItemName = "伝票種類"
                                IntLocal_IDIndex = 3

                            Case 4
                                StrLocal_ItemName = "伝票番号"
                                StrLocal_ItemSampleData = "9999999999"
                                IntLocal_IDIndex = 4

                            Case 5
                                StrLocal_ItemName = "CD(チェックデジット)"
                                StrLocal_ItemSampleData = "99"
                                ' The check digit is placed out of sequence at index 17, which
                                ' shifts positions 6 to 16 onto the indexes listed below.
                                IntLocal_IDIndex = 17


                            Case 6
                                StrLocal_ItemName = "出荷日"
                                StrLocal_ItemSampleData = "9999/99/99"
                                IntLocal_IDIndex = 5


                            Case 7
                                StrLocal_ItemName = "請求月"
                                StrLocal_ItemSampleData = "99"
                                IntLocal_IDIndex = 11

                            Case 8
                                StrLocal_ItemName = "発注№"
                                StrLocal_ItemSampleData = "999999999"
                                IntLocal_IDIndex = 13

                            Case 9
                                StrLocal_ItemName = "発注者"
                                StrLocal_ItemSampleData = "*発注者 *"
                                IntLocal_IDIndex = 12

                            Case 10
                                StrLocal_ItemName = "得意先"
                                StrLocal_ItemSampleData = "* -------- 得意先 -------- *"
                                IntLocal_IDIndex = 7

                            Case 11
                                StrLocal_ItemName = "納品場所"
                                StrLocal_ItemSampleData = "* -------- 納品場所 -------- *"
                                IntLocal_IDIndex = 8

                            Case 12
                                StrLocal_ItemName = "取引先コード"
                                StrLocal_ItemSampleData = "9999999999"
                                IntLocal_IDIndex = 9

                            Case 13
                                StrLocal_ItemName = "取引先"
                                StrLocal_ItemSampleData = "* ----- 取引先 ----- *"
                                IntLocal_IDIndex = 10

                            Case 14
                                StrLocal_ItemName = "納品区分"
                                StrLocal_ItemSampleData = "*NKB*"
                                IntLocal_IDIndex = 14


                            Case 15
                                StrLocal_ItemName = "発注店コード"
                                StrLocal_ItemSampleData = "*HCode*"
                                IntLocal_IDIndex = 15

                            Case 16
                                StrLocal_ItemName = "発注店名"
                                StrLocal_ItemSampleData = "* -- 発注店名 -- *"
                                IntLocal_IDIndex = 16

                            Case 17
                                StrLocal_ItemName = "摘要"
                                StrLocal_ItemSampleData = "* --------------- 摘要 ---------------- *"
                                ' From position 17 onward the header item is relabelled as footer.
                                ' The outer Select has already been chosen, so the relabel only
                                ' changes what is stored, not which branch runs.
                                EnumLocal_H_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_IDIndex = 18

                            Case 18
                                StrLocal_ItemName = "合計数量"
                                StrLocal_ItemSampleData = "999999"
                                EnumLocal_H_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_IDIndex = 19

                            Case 19
                                StrLocal_ItemName = "合計金額"
                                StrLocal_ItemSampleData = "9999999999"
                                EnumLocal_H_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_IDIndex = 20

                            Case 20
                                StrLocal_ItemName = "受領確認コード"
                                StrLocal_ItemSampleData = "999999999999"
                                EnumLocal_H_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_IDIndex = 21


                            Case 21
                                StrLocal_ItemName = "受領確認者"
                                StrLocal_ItemSampleData = "*受領確認者*"
                                EnumLocal_H_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLocal_IDIndex = 22

                            Case 22
                                StrLocal_ItemName = "請求日"
                                StrLocal_ItemSampleData = "9999/99/99"
                                ' The billing date is both hidden and a footer item, and it takes
                                ' the index 6 left free by the shipping date's move.
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                EnumLocal_H_Style = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                                IntLocal_IDIndex = 6


                            Case 23
                                StrLocal_ItemName = "原価又は訂正原価金額の外税額1"
                                ' Positions 23 to 32 are hidden and keep the Header role, because
                                ' the role is set fresh on every pass and only positions 17 to 22
                                ' change it.
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 23


                            Case 24
                                StrLocal_ItemName = "原価又は訂正原価金額の外税額2"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 24


                            Case 25
                                StrLocal_ItemName = "原価又は訂正原価金額の外税額3"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 25


                            Case 26
                                StrLocal_ItemName = "売価金額又は訂正売価金額の外税額1"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 26


                            Case 27
                                StrLocal_ItemName = "売価金額又は訂正売価金額の外税額2"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 27


                            Case 28
                                StrLocal_ItemName = "売価金額又は訂正売価金額の外税額3"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 28


                            Case 29
                                StrLocal_ItemName = "発行フラグ"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 29


                            Case 30
                                StrLocal_ItemName = "伝票の書き込みスタイル"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 30


                            Case 31
                                StrLocal_ItemName = "明細ID"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 31

                            Case 32
                                StrLocal_ItemName = "更新日"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 32
                        End Select
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        ' In the detail branch the source index equals the detail position for 0
                        ' to 19.
                        Select Case IntLocal_MeisaiCount
                            Case 0
                                StrLocal_ItemName = "伝票ID"
                                ' The detail's first field is hidden, the same way the header's
                                ' first field is.
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 0
                            Case 1
                                StrLocal_ItemName = "行番号"
                                ' The sample data for detail positions 1 to 11 describes visible
                                ' fields; positions 12 to 19 below are hidden and carry none.
                                StrLocal_ItemSampleData = "9"
                                IntLocal_IDIndex = 1

                            Case 2
                                StrLocal_ItemName = "商品№"
                                StrLocal_ItemSampleData = "99999"
                                IntLocal_IDIndex = 2

                            Case 3
                                StrLocal_ItemName = "発注№"
                                StrLocal_ItemSampleData = "99999999"
                                IntLocal_IDIndex = 3

                            Case 4
                                StrLocal_ItemName = "商品コード"
                                StrLocal_ItemSampleData = "*商品コード*"
                                IntLocal_IDIndex = 4

                            Case 5
                                StrLocal_ItemName = "商品名"
                                StrLocal_ItemSampleData = "* ------ 商品名 ------ *"
                                IntLocal_IDIndex = 5

                            Case 6
                                StrLocal_ItemName = "型番"
                                StrLocal_ItemSampleData = "* -------- 型番 ------ *"
                                IntLocal_IDIndex = 6

                            Case 7
                                StrLocal_ItemName = "数量"
                                StrLocal_ItemSampleData = "999999"
                                IntLocal_IDIndex = 7

                            Case 8
                                StrLocal_ItemName = "単価"
                                StrLocal_ItemSampleData = "999999999"
                                IntLocal_IDIndex = 8

                            Case 9
                                StrLocal_ItemName = "金額"
                                StrLocal_ItemSampleData = "9999999999"
                                IntLocal_IDIndex = 9

                            Case 10
                                StrLocal_ItemName = "明細チェック"
                                StrLocal_ItemSampleData = "9"
                                IntLocal_IDIndex = 10

                            Case 11
                                StrLocal_ItemName = "明細摘要"
                                ' VB string literals do not treat the backslash as an escape, so
                                ' this sample is stored exactly as written.
                                StrLocal_ItemSampleData = "*--(\CHK0-9)--*"

                                IntLocal_IDIndex = 11
                            Case 12
                                StrLocal_ItemName = "原価又は訂正原価金額の外税額1"
                                ' Positions 12 to 19 are hidden, as their header counterparts are.
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 12

                            Case 13
                                StrLocal_ItemName = "原価又は訂正原価金額の外税額2"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 13

                            Case 14
                                StrLocal_ItemName = "原価又は訂正原価金額の外税額3"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 14

                            Case 15
                                StrLocal_ItemName = "売価金額又は訂正売価金額の外税額1"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 15

                            Case 16
                                StrLocal_ItemName = "売価金額又は訂正売価金額の外税額2"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 16

                            Case 17
                                StrLocal_ItemName = "売価金額又は訂正売価金額の外税額3"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 17

                            Case 18
                                StrLocal_ItemName = "メモ"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 18

                            Case 19
                                StrLocal_ItemName = "更新日"
                                EnumLocal_Disp = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLocal_IDIndex = 19

                            ' Detail positions past 19 match no case, so they keep every value of
                            ' the previous item except the sample data.
                            Case Else

                                Exit Select
                        End Select
                End Select

                ' Incremented before use, so the item slot always equals the combined position
                ' MLIndex.
                IntLocal_M_Count = IntLocal_M_Count + 1
                ' An item is created only when its slot is empty. On a repeated call the existing
                ' objects are reused and every field below is overwritten.
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLocal_M_Count) Is Nothing Then ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLocal_M_Count) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item

                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLocal_M_Count)
                    .Name = StrLocal_ItemName
                    .SampleData = StrLocal_ItemSampleData
                    ' ID is the combined position across both tables, while HeaderStyleCtrlIndex
                    ' holds the mapped index within the item's own table.
                    .ID = IntLocal_MLIndex
                    .CtrlStyle = EnumLocal_Ctrl
                    ' The counter is read before it is incremented below. The first text box item
                    ' gets the slot's starting value and each later one gets one more.
                    .CtrlIndex = ObjLocal_CtrlStyleIndex(CInt(EnumLocal_Ctrl))
                    .HeaderStyle = EnumLocal_H_Style
                    .HeaderStyleCtrlIndex = IntLocal_IDIndex
                    .DispStyle = EnumLocal_Disp
                    ' Always False here, because the flag is reset on every pass and no case sets
                    ' it.
                    .DataCheck = BlnLocal_ReadOnly
                    ObjLocal_CtrlStyleIndex(CInt(EnumLocal_Ctrl)) += 1
                End With

                ' Advances to the next combined position; the check at the top of the loop ends
                ' the walk.
                IntLocal_MLIndex = IntLocal_MLIndex + 1
            Loop

        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Sets up the sports slip kind in ClsRef_DKind. StrVal_ImageFileName must have at least 18
    ''' entries, because layouts 0 and 1 read indexes 16 and 17.
    ''' </summary>
    Public Sub Init_Sports(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal StrVal_ImageFileName() As String)

        ' Declared outside the Try so the Finally block can clear it.
        Dim ClsLocal_DenpyoDataInfo As NSD_DenpyoDataInfo = Nothing
        Try
            Dim EnumLocal_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            Dim IntLocal_DenpyouKindNo As Integer
            Dim IntLocal_FieldEndIndex_Header As Integer
            Dim IntLocal_FieldMeisaiRowCount As Integer
            Dim IntLocal_FieldCount_Meisai As Integer
            Dim IntLocal_FieldEndIndex_Meisai As Integer
            Dim IntLocal_FieldCount_Footer As Integer
            Dim IntLocal_FieldEndIndex_Footer As Integer

            Dim StrLocal_PaperInfoPath As String
            Dim IntLocal_DataIndex As Integer
            Dim ClsLocal_Denpyou_PrintInfoList As ArrayList
            Dim IntLocal_DenpyouIndex As Integer
            Dim ClsLocal_SpoUriDenpyou As NSDUriageDenpyou.NSDUriage_Sport
            Dim ClsLocal_Printer_SI As NSDPrinterInfo
            Dim ClsLocal_CSLP As NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
            Dim IntLocal_PrintIndex As Integer

            Dim IntLocal_Max As Integer
            Dim ClsLocal_ReadData_Info As NSD_Denpyo_ReadData_Info

            ClsLocal_DenpyoDataInfo = New NSD_DenpyoDataInfo

            ' Kind number 8 indexes ClsPub_Denpyou_PRunInfo and is passed to the table-count
            ' queries. Init_Sports_ReadData_Info uses the same number.
            IntLocal_DenpyouKindNo = 8
            EnumLocal_DenpyouKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports

            ' The shared sports slip object is created once and reused on later calls.
            If ClsPub_UriageDenpyou_Sports Is Nothing Then
                ClsPub_UriageDenpyou_Sports = New NSDUriageDenpyou.NSDUriage_Sport
            End If

            ' The read-structure folder is copied before Init_DenpyouKind runs on the same object.
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Sports.DenpyoReadStructureInformationFolder


            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
            Init_DenpyouKind(ClsRef_DKind)

            '売上伝票テーブルデータ
            If ClsPub_UriageDenpyou_Header_Sports_Data Is Nothing Then
                ' The shared header buffer is created only when missing, so data already in it
                ' survives a repeated call.
                ClsPub_UriageDenpyou_Header_Sports_Data = New NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info
            End If

            If ClsPub_UriageDenpyou_Meisai_Sports_Data Is Nothing Then
                ' ReDim (7) makes 8 detail buffers, each filled with a new instance. An existing
                ' array is left as it is.
                ReDim ClsPub_UriageDenpyou_Meisai_Sports_Data(7)
                For IntLocal_DataIndex = 0 To ClsPub_UriageDenpyou_Meisai_Sports_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_Sports_Data(IntLocal_DataIndex) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info
                Next
            End If
            ' This path is set only inside the print-info block below. When Cls_PrintInfo already
            ' exists it stays Nothing when the file read further down uses it.
            StrLocal_PaperInfoPath = Nothing

            ' Print settings and shared run info are built only on the first call for this kind
            ' object.
            If ClsRef_DKind.Cls_PrintInfo Is Nothing Then
                Init_DenpyouPRunInfo(IntLocal_DenpyouKindNo)

                ' The number of exclusive names decides how many layouts get print info and run
                ' info.
                ClsLocal_Denpyou_PrintInfoList = ClsLocal_DenpyoDataInfo.GetDenpyouExclusiveName(EnumLocal_DenpyouKind, False)
                ' When the list is empty, ReDim to -1 gives an empty array and the loop below does
                ' not run.
                ReDim ClsRef_DKind.Cls_PrintInfo(ClsLocal_Denpyou_PrintInfoList.Count - 1)


                ' The shared run-info array is sized to match, so the layout index below addresses
                ' both arrays.
                ReDim ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouKindNo).Cls_RunInfo(ClsLocal_Denpyou_PrintInfoList.Count - 1)

                For IntLocal_DenpyouIndex = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1

                    '配列初期化
                    ClsRef_DKind.Cls_PrintInfo(IntLocal_DenpyouIndex) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo

                    With ClsRef_DKind.Cls_PrintInfo(IntLocal_DenpyouIndex)
                        If .Cls_PPI_InitData Is Nothing Then
                            .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                        End If
                        ' Gives 11 print patterns (0 to 10) while keeping any existing entries.
                        ReDim Preserve .Cls_PPI_List(10)
                        ReDim Preserve .Cls_Printer_SettingInfoList(10)

                        '売上スポーツ統一伝票
                        ClsLocal_SpoUriDenpyou = New NSDUriageDenpyou.NSDUriage_Sport
                        ' The layout index doubles as the slip's style number.
                        ClsLocal_SpoUriDenpyou.Init_DenpyouStyleNo(IntLocal_DenpyouIndex)

                        ' The paper name joins a fixed prefix with the layout's exclusive name;
                        ' the run info below uses the same name.
                        .Str_PaperName = "スポーツ統一伝票 " & ClsLocal_Denpyou_PrintInfoList(IntLocal_DenpyouIndex)
                        .Str_PrinterInformationFolder = ClsLocal_SpoUriDenpyou.PrinterInformationFolder
                        ' After the loop this holds the folder of the last layout, which is the
                        ' one later passed to ReadInfo_DenpyouReadData.
                        StrLocal_PaperInfoPath = .Str_PrinterInformationFolder
                        ClsLocal_Printer_SI = New NSDPrinterInfo
                        ClsLocal_CSLP = New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
                        ' Try/Finally with no Catch: the layout helper is disposed even on
                        ' failure, and the exception then reaches the outer empty Catch.
                        Try

                            ' The initial layout data is filled first, so each pattern read below
                            ' can be given it alongside the list.
                            ClsLocal_SpoUriDenpyou.Init_Item(.Cls_PPI_InitData, IntLocal_DenpyouIndex)
                            For IntLocal_PrintIndex = 0 To .Cls_PPI_List.Length - 1
                                ClsLocal_SpoUriDenpyou.Init_Item(.Cls_PPI_List(IntLocal_PrintIndex), IntLocal_DenpyouIndex)
                                ' For each of the 11 patterns the item is initialised, then its
                                ' layout is read from the layout's printer folder, then its
                                ' settings.
                                ClsLocal_Printer_SI.ReadInfo_PrinterLayOut(ClsLocal_SpoUriDenpyou.PrinterInformationFolder, IntLocal_PrintIndex, .Cls_PPI_List, .Cls_PPI_InitData, BlnPub_ResetStarting)

                                .Cls_Printer_SettingInfoList(IntLocal_PrintIndex) = New NSDPrinterInfo.SettingInfo
                                ClsLocal_Printer_SI.ReadInfo_PrinterSetting(ClsLocal_SpoUriDenpyou.PrinterInformationFolder, IntLocal_PrintIndex, .Cls_Printer_SettingInfoList, BlnPub_ResetStarting)

                                ' Standard pattern names are applied after reading, so they
                                ' replace any name that came from the stored layout.
                                .Cls_PPI_List(IntLocal_PrintIndex).Str_Name = ClsLocal_CSLP.GetStdPattenName(IntLocal_PrintIndex)
                                .Cls_Printer_SettingInfoList(IntLocal_PrintIndex).Str_Name = ClsLocal_CSLP.GetStdPattenName(IntLocal_PrintIndex)
                            Next IntLocal_PrintIndex

                        Finally
                            If ClsLocal_CSLP IsNot Nothing Then
                                ClsLocal_CSLP.Dispose()
                            End If
                        End Try
                        ' Released here; its reads have already written into the lists owned by
                        ' the print-info entry.
                        ClsLocal_Printer_SI = Nothing
                    End With

                    '共通印刷情報
                    With ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouKindNo)
                        ' Each layout gets a new run-info entry in the shared array, replacing any
                        ' previous one.
                        .Cls_RunInfo(IntLocal_DenpyouIndex) = New NSDPrinterInfo.RunInfoEntry

                        With .Cls_RunInfo(IntLocal_DenpyouIndex)
                            .Str_DenpyouPaperName = "スポーツ統一伝票 " & ClsLocal_Denpyou_PrintInfoList(IntLocal_DenpyouIndex)
                            ReDim .Str_DenpyouPictureFileName(0)

                            ' Only layouts 0 and 1 get paper sizes and an image. Any further
                            ' layout keeps the defaults of a new entry and an empty image name
                            ' slot.
                            Select Case IntLocal_DenpyouIndex
                                Case 0
                                    ' Both layouts use a 12 by 5 inch paper and picture size with
                                    ' no rotation. They differ only in the image index taken from
                                    ' StrVal_ImageFileName.
                                    .Sng_PaperSize_Inch_Width = 12
                                    .Sng_PaperSize_Inch_Height = 5
                                    .Sng_Picture_PaperSize_Inch_Width = 12
                                    .Sng_Picture_PaperSize_Inch_Height = 5

                                    .Sng_ImageRotate = 0
                                    ' The run info points back to the kind object being set up.
                                    .Obj_Info = ClsRef_DKind
                                    .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(16)

                                Case 1
                                    .Sng_PaperSize_Inch_Width = 12
                                    .Sng_PaperSize_Inch_Height = 5
                                    .Sng_Picture_PaperSize_Inch_Width = 12
                                    .Sng_Picture_PaperSize_Inch_Height = 5

                                    .Sng_ImageRotate = 0
                                    .Obj_Info = ClsRef_DKind

                                    .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(17)

                            End Select
                        End With

                    End With

                Next IntLocal_DenpyouIndex
            End If

            ' The kind object shares the same run-info object held in the shared array, not a
            ' separate one.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(IntLocal_DenpyouKindNo)

            Dim Tables As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou

            Dim EnumLocal_TableMeisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim EnumLocal_TableAddh As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            ' Text box counts are taken per table: header from the sales slip table, detail from
            ' the sales detail table, and footer from Tbl_Unknown.
            IntLocal_FieldEndIndex_Header = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tables, IntLocal_DenpyouKindNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLocal_FieldEndIndex_Meisai = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnumLocal_TableMeisai, IntLocal_DenpyouKindNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLocal_FieldEndIndex_Footer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnumLocal_TableAddh, IntLocal_DenpyouKindNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' The detail count is multiplied by the row count in the maximum. With 20 header, 10
            ' detail, 6 rows and 5 footer, the maximum is 20 + 60 + 5 = 85.
            IntLocal_FieldMeisaiRowCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(EnumLocal_DenpyouKind, 0)

            '最大数を取得
            IntLocal_Max = IntLocal_FieldEndIndex_Header + (IntLocal_FieldEndIndex_Meisai * IntLocal_FieldMeisaiRowCount) + IntLocal_FieldEndIndex_Footer
            IntLocal_FieldCount_Meisai = IntLocal_FieldEndIndex_Header + 1
            IntLocal_FieldCount_Footer = IntLocal_FieldEndIndex_Header + (IntLocal_FieldEndIndex_Meisai * IntLocal_FieldMeisaiRowCount)


            ' Pass 0 fills the initial-value read info and pass 1 fills the one read from file;
            ' both are sized with the same maximum.
            For IntLocal_DataIndex = 0 To 1
                ClsLocal_ReadData_Info = Nothing

                Select Case IntLocal_DataIndex
                    Case 0
                        ' Created only when missing, so a repeated call rebuilds the existing
                        ' object in place.
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLocal_ReadData_Info = ClsRef_DKind.Cls_Read_InitFileInfo

                    Case 1
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLocal_ReadData_Info = ClsRef_DKind.Cls_Read_FileInfo

                End Select

                ' The CSV info is initialised with kind 8 and the maximum field count, and with no
                ' folder name, unlike Init_Sports_ReadData_Info.
                If ClsPub_SystemTableWrite Is Nothing = False Then
                    Init_CSVInfo(ClsLocal_ReadData_Info, IntLocal_DenpyouKindNo, IntLocal_Max, Nothing)
                End If

                Select Case IntLocal_DataIndex
                    Case 0

                    Case 1
                        ' Only the file-backed pass reads stored data, from the printer folder of
                        ' the last layout set up above.
                        Call ClsLocal_DenpyoDataInfo.ReadInfo_DenpyouReadData(StrLocal_PaperInfoPath, ClsLocal_ReadData_Info, BlnPub_ResetStarting, False)
                        ' The object read into is assigned back to the kind object, so both refer
                        ' to the result.
                        ClsRef_DKind.Cls_Read_FileInfo = ClsLocal_ReadData_Info
                End Select

                ' Auto-calculation settings are applied only when CSV info exists after
                ' initialisation.
                If ClsLocal_ReadData_Info.Cls_Csv_Info Is Nothing = False Then
                    Init_SetAutoCalcInfo_Sports(ClsLocal_ReadData_Info.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If

                Select Case IntLocal_DataIndex
                    Case 0
                        ' Field descriptions are applied to the initial-value read info only after
                        ' its CSV info and auto-calc settings are in place.
                        Init_ReadDataInfo_Sports(ClsRef_DKind.Cls_Read_InitFileInfo)

                    Case 1

                End Select
            Next

            ' A final call with the whole kind object, after both read-info objects have been
            ' filled.
            Init_ReadDataInfo_Sports(ClsRef_DKind)
        Catch ex As Exception

        Finally
            ' Runs whether or not an exception was swallowed, dropping the helper used for names
            ' and file reads.
            ClsLocal_DenpyoDataInfo = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds one read-info object for a single layout style without reading any file and without
    ''' touching print or run info.
    ''' </summary>
    Public Sub Init_Sports_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info, ByVal IntVal_DenpyouStyle As Integer)
        Dim ClsLocal_DenpyoDataInfo As NSD_DenpyoDataInfo = Nothing
        Try
            ClsLocal_DenpyoDataInfo = New NSD_DenpyoDataInfo
            Dim ClsLocal_Denpyou_PrintInfoList As ArrayList

            ' Must match the kind number used by Init_Sports so that the field counts and maximum
            ' agree.
            Dim IntLocal_DenpyouKindNo As Integer = 8
            Dim EnumLocal_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports

            Dim Tables As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou

            Dim EnumLocal_TableMeisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim EnumLocal_TableAddh As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
            Dim IntLocal_FieldEndIndex_Header As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Tables, IntLocal_DenpyouKindNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLocal_FieldEndIndex_Meisai As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnumLocal_TableMeisai, IntLocal_DenpyouKindNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLocal_FieldEndIndex_Footer As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(EnumLocal_TableAddh, IntLocal_DenpyouKindNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '最大数を取得
            Dim IntLocal_FieldMeisaiRowCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(EnumLocal_DenpyouKind, 0)
            ' Same formula as Init_Sports: header + detail × rows + footer, for example 20 + 10 ×
            ' 6 + 5 = 85.
            Dim IntLocal_Max As Integer = IntLocal_FieldEndIndex_Header + (IntLocal_FieldEndIndex_Meisai * IntLocal_FieldMeisaiRowCount) + IntLocal_FieldEndIndex_Footer


            ClsLocal_Denpyou_PrintInfoList = ClsLocal_DenpyoDataInfo.GetDenpyouExclusiveName(EnumLocal_DenpyouKind, False)
            Dim StrLocal_DenpyouReadStructureInformationFolder As String = Nothing
            ' When the style is past the end of the list, the folder stays Nothing. With two
            ' names, style 1 picks the second name and style 2 leaves it Nothing.
            If ClsLocal_Denpyou_PrintInfoList.Count > IntVal_DenpyouStyle Then
                ' Concatenating Nothing with a string in VB yields that string, so the folder is
                ' just the layout's exclusive name.
                StrLocal_DenpyouReadStructureInformationFolder = StrLocal_DenpyouReadStructureInformationFolder & ClsLocal_Denpyou_PrintInfoList(IntVal_DenpyouStyle)
            End If

            ' Unlike Init_Sports, the layout's folder name is passed, so the CSV info is tied to
            ' the requested style.
            Init_CSVInfo(ClsRef_Read_FileInfo, IntLocal_DenpyouKindNo, IntLocal_Max, StrLocal_DenpyouReadStructureInformationFolder)

            ' Auto-calc settings are applied straight after the CSV info is set up. If this fails,
            ' the empty Catch leaves the object partly initialised.
            Init_SetAutoCalcInfo_Sports(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
        Catch ex As Exception

        Finally
            ' The helper used only for the name list is released whether or not an exception
            ' occurred.
            ClsLocal_DenpyoDataInfo = Nothing
        End Try
    End Sub

End Module
