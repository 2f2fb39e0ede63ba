' Builds the field definitions and print setup for the Kashi and D_Kagu sales slips. For D_Kagu,
' Init_ReadDataInfo_Kagu turns the header and detail table field counts into one item row per
' field, each with a name, sample text, display mode and section. Init_Kashi fills a slip-kind
' control object in order: kind fields, shared data buffers, printer layouts and run info for each
' exclusive paper, then two read-data infos (initial and working) that are sized, loaded and given
' auto-calculation settings. Init_Kashi_ReadData_Info rebuilds one read info for a chosen paper
' with the same item count.
Option Explicit On

Partial Module Mdl_SystemMain

    '/* Method=売上伝票（貸）用フォーム操作関数 */
#Region "売上伝票（貸）用フォーム操作関数"

    ''' <summary>読込みデータの項目情報を設定</summary>
    ''' <param name="ClsRef_ReadFileInfo">参照データ</param>
    Public Sub Init_ReadDataInfo_Kagu(ByRef ClsRef_ReadFileInfo As NSD_Denpyo_ReadData_Info)
        ' Fills Cls_ItemList of the CSV change settings with one row per header/footer field, then
        ' one per detail field, so row N always has ID N. If an exception occurs, the loop stops,
        ' the rows already written stay, and the caller is not told.
        Try
            '読込み最大値
            Dim IntLen_TableMax As Integer   '項目数最大数

            'テーブルデータ設定データ(定数)
            Dim IntVal_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
            Dim IntVal_TableNo_Hed As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim IntVal_TableNo_Mei As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai


            Dim IntVal_TableFiled_HeaderMaxNo As Integer '項目列数
            Dim IntVal_MeisaiCount As Integer

            ' Both lookups pass the D_Kagu kind with Style_All and Style_Normal, so only the table
            ' number differs between the header count and the detail count.
            IntVal_TableFiled_HeaderMaxNo = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo_Hed, IntVal_DenpyouKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntVal_MeisaiCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo_Mei, IntVal_DenpyouKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' Both counts are treated as highest indexes, not sizes: header items run 0..H and
            ' detail items 0..M, which gives (H+1) + (M+1) rows. For example, if the lookups
            ' returned 34 and 22, IntLen_TableMax is 58: rows 0..34 are header and rows 35..57 are
            ' detail.
            IntLen_TableMax = IntVal_TableFiled_HeaderMaxNo + IntVal_MeisaiCount + 2

            ' Stores the last valid row index, not the row count (57 in the example above).
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = IntLen_TableMax - 1

            '項目数
            Dim IntLen_Count As Integer = 0
            Dim IntCNT_Item As Integer = 0
            ' NewRowNo starts at -1 and is incremented before each use, so it always equals
            ' IntLen_Count and the first row written is 0.
            Dim NewRowNo As Integer = -1
            Dim Sakuin As Integer = -1
            ' Name and Sakuin are not reset on each pass. If an item index has no matching Case
            ' below, the row keeps the previous pass's name and index. Sample, display mode and
            ' check flag are reset at the top of the loop.
            Dim StrVal_Name As String = Nothing
            Dim StrVal_Sample As String = Nothing
            Dim BlnVal_Check As Boolean = False

            ' The control style is never changed in this method, so every row is counted in the
            ' same slot of IntCtrlCount.
            Dim StructStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' The elements start as Nothing and CInt turns that into 0, so the first CtrlIndex for
            ' a style is 0 and it grows by one for each row of that style.
            Dim IntCtrlCount(4) As Object
            Dim HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            Dim DispStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp

            ' Each pass writes exactly one row. If both lookups returned -1, the total is 0,
            ' nothing is written, and SetDispCount becomes -1.
            While IntLen_Count < IntLen_TableMax
                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp
                BlnVal_Check = False
                StrVal_Sample = Nothing
                ' Splits the running counter into a section and an index within that section. With
                ' H = 34, counter 34 is header item 34 and counter 35 becomes detail item 0,
                ' because 35 - (34 + 1) = 0.
                Select Case IntLen_Count
                    Case 0 To IntVal_TableFiled_HeaderMaxNo
                        IntCNT_Item = IntLen_Count
                        HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                    Case Else
                        IntCNT_Item = IntLen_Count - (IntVal_TableFiled_HeaderMaxNo + 1)
                        HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End Select

                ' HeaderStyle is tested here once per pass. The Style_Footer assignments inside
                ' the header cases therefore change only the value stored on the row, not which
                ' branch runs.
                Select Case HeaderStyle
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Select Case IntCNT_Item
                            ' Header items 0 to 14 stay Style_Header, items 15 to 24 are re-tagged
                            ' Style_Footer, and items 25 to 34 are Style_Header again even though
                            ' they follow the footer items.
                            Case 0
                                StrVal_Name = "自社伝票№"
                                ' Item 0 is hidden with Style_NotDispPerfect in both the header
                                ' and the detail list, while header item 1 uses Style_NotDisp
                                ' instead.
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                ' Sakuin goes into HeaderStyleCtrlIndex as the index within the
                                ' section. For most header items it equals the item index.
                                Sakuin = 0
                            Case 1
                                StrVal_Name = "得意先№"
                                StrVal_Sample = "99999"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDisp

                                Sakuin = 1
                            Case 2
                                StrVal_Name = "得意先名"
                                StrVal_Sample = "* ----- 得意先名 ----- *"

                                Sakuin = 2
                            Case 3
                                StrVal_Name = "伝票種類"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                Sakuin = 3
                            Case 4
                                StrVal_Name = "伝票番号"
                                StrVal_Sample = "99999999999"

                                Sakuin = 4
                            Case 5
                                StrVal_Name = "発行年月日"
                                StrVal_Sample = "9999/99/99"

                                Sakuin = 5
                            Case 6
                                StrVal_Name = "注文番号"
                                StrVal_Sample = "9999999"


                                ' Here Sakuin starts to depart from the item index: items 6 and 7
                                ' map to 11 and 12, items 8 to 11 map to 7 to 10, and item 24 maps
                                ' to 6. Section indexes 0 to 24 are still each used exactly once.
                                Sakuin = 11
                            Case 7
                                StrVal_Name = "ご注文者"
                                StrVal_Sample = "*-ご注文者-*"

                                Sakuin = 12
                            Case 8
                                StrVal_Name = "得意先名2"
                                StrVal_Sample = "* ---- 得意先名2 ---- *"
                                Sakuin = 7
                            Case 9
                                StrVal_Name = "営業所コード"
                                StrVal_Sample = "99999"
                                Sakuin = 8
                            Case 10
                                StrVal_Name = "営業所名"
                                StrVal_Sample = "* ---- 営業所名(\CHK0-9) ---- *"
                                Sakuin = 9
                            Case 11
                                StrVal_Name = "取引区分"
                                StrVal_Sample = "99999"
                                Sakuin = 10
                            Case 12
                                StrVal_Name = "取引先コード"
                                StrVal_Sample = "*TCode*"

                                Sakuin = 13
                            Case 13
                                StrVal_Name = "取引先名"
                                StrVal_Sample = "* ------ 取引先名(\CHK0-9) ------ *"

                                Sakuin = 14
                            Case 14
                                StrVal_Name = "明細備考名"
                                StrVal_Sample = "*-明細備考名-*"
                                Sakuin = 15
                            Case 15
                                StrVal_Name = "摘要1"
                                StrVal_Sample = "* --------- 摘要1(\CHK0-9) --------- *"
                                ' From item 15 the row is stored as footer, although the branch
                                ' keeps running through the header cases.
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Sakuin = 16
                            Case 16
                                StrVal_Name = "摘要2"
                                StrVal_Sample = "* --------- 摘要2(\CHK0-9) --------- *"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                                Sakuin = 17
                            Case 17
                                StrVal_Name = "数量合計"
                                StrVal_Sample = "99999"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Sakuin = 18
                            Case 18
                                StrVal_Name = "訂正数量合計"
                                StrVal_Sample = "99999"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Sakuin = 19
                            Case 19
                                StrVal_Name = "金額合計"
                                StrVal_Sample = "99999999"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Sakuin = 20
                            Case 20
                                StrVal_Name = "訂正金額合計"
                                StrVal_Sample = "99999999"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Sakuin = 21
                            Case 21
                                StrVal_Name = "売価金額合計"
                                StrVal_Sample = "99999999"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                                Sakuin = 22
                            Case 22
                                StrVal_Name = "訂正売価金額合計"
                                StrVal_Sample = "99999999"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Sakuin = 23
                            Case 23
                                StrVal_Name = "受領年月日"
                                StrVal_Sample = "9999/99/99"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Sakuin = 24
                            Case 24
                                StrVal_Name = "請求日"
                                StrVal_Sample = "9999/99/99"
                                ' This is the only footer item hidden with Style_NotDispPerfect.
                                ' It takes index 6, the slot left free by the remapping of items 6
                                ' to 11.
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Sakuin = 6
                            Case 25
                                StrVal_Name = "原価又は訂正原価金額の外税額1"
                                ' Items 25 to 34 are all Style_NotDispPerfect, and from here on
                                ' Sakuin equals the item index again.
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 25
                            Case 26
                                StrVal_Name = "原価又は訂正原価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 26
                            Case 27
                                StrVal_Name = "原価又は訂正原価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 27
                            Case 28
                                StrVal_Name = "売価金額又は訂正売価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 28
                            Case 29
                                StrVal_Name = "売価金額又は訂正売価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 29
                            Case 30
                                StrVal_Name = "売価金額又は訂正売価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 30
                            Case 31
                                StrVal_Name = "発行フラグ"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 31
                            Case 32
                                StrVal_Name = "伝票の書き込みスタイル"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 32
                            Case 33
                                StrVal_Name = "明細ID"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 33
                            Case 34
                                StrVal_Name = "更新日"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 34
                        End Select
                    ' Detail items 0 to 22 are selected by the counter minus the header offset,
                    ' and for every detail case Sakuin equals the item index.
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Select Case IntCNT_Item
                            Case 0
                                StrVal_Name = "伝票ID"
                                ' Detail items 1 to 14 keep the Style_Disp default set at the top
                                ' of the loop; item 0 and items 15 to 22 are hidden.
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 0
                            Case 1
                                StrVal_Name = "行番号"
                                StrVal_Sample = "9"
                                Sakuin = 1
                            Case 2
                                StrVal_Name = "商品№"
                                StrVal_Sample = "99999"
                                Sakuin = 2
                            Case 3
                                StrVal_Name = "品名"
                                StrVal_Sample = "* -------- 品名 --------- *"
                                Sakuin = 3
                            Case 4
                                StrVal_Name = "規格"
                                StrVal_Sample = "* ------------- 規格 ------------- *"
                                Sakuin = 4
                            Case 5
                                StrVal_Name = "訂正数量"
                                StrVal_Sample = "99999"
                                Sakuin = 5
                            Case 6
                                StrVal_Name = "数量"
                                StrVal_Sample = "99999"
                                Sakuin = 6
                            Case 7
                                StrVal_Name = "引合"
                                StrVal_Sample = "*\CHK0-9*"
                                Sakuin = 7
                            Case 8
                                StrVal_Name = "単価"
                                StrVal_Sample = "9999999999"
                                Sakuin = 8
                            Case 9
                                StrVal_Name = "訂正金額"
                                StrVal_Sample = "99999999"
                                Sakuin = 9
                            Case 10
                                StrVal_Name = "金額"
                                StrVal_Sample = "99999999"
                                Sakuin = 10
                            Case 11
                                StrVal_Name = "売単価"
                                StrVal_Sample = "99999999"
                                Sakuin = 11
                            Case 12
                                StrVal_Name = "訂正売価金額"
                                StrVal_Sample = "99999999"
                                Sakuin = 12
                            Case 13
                                StrVal_Name = "売価金額"
                                StrVal_Sample = "99999999"
                                Sakuin = 13
                            Case 14
                                StrVal_Name = "明細備考"
                                StrVal_Sample = "*明細備考(\CHK0-9)*"
                                Sakuin = 14
                            Case 15
                                StrVal_Name = "原価又は訂正原価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 15
                            Case 16
                                StrVal_Name = "原価又は訂正原価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 16
                            Case 17
                                StrVal_Name = "原価又は訂正原価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 17
                            Case 18
                                StrVal_Name = "売価金額又は訂正売価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 18
                            Case 19
                                StrVal_Name = "売価金額又は訂正売価金額の外税額2"
                                Sakuin = 19
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            Case 20
                                StrVal_Name = "売価金額又は訂正売価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 20
                            Case 21
                                StrVal_Name = "メモ"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 21
                            Case 22
                                StrVal_Name = "更新日"
                                DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Sakuin = 22
                        End Select
                End Select

                '-----

                NewRowNo += 1
                ' Cls_ItemList must already have at least IntLen_TableMax slots. Only empty slots
                ' get a new item; existing items are reused and their fields are overwritten
                ' below. If the list is shorter, the index error ends the method through the
                ' Catch.
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(NewRowNo) Is Nothing Then ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(NewRowNo) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item

                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(NewRowNo)
                    .Name = StrVal_Name
                    .SampleData = StrVal_Sample

                    '----------
                    .ID = IntLen_Count '項目ID(多分、入力順)
                    .CtrlStyle = StructStyle
                    ' CtrlIndex reads the counter before it is advanced, so control indexes are
                    ' 0-based.
                    .CtrlIndex = CInt(IntCtrlCount(StructStyle))
                    .HeaderStyle = HeaderStyle            'ヘッダー、フッター、明細行かどうか
                    .HeaderStyleCtrlIndex = Sakuin        'ヘッダー、フッター、明細行がヘッダーかフッターor明細行の整理番号
                    .DispStyle = DispStyle                '画面に表示するかどうか
                    .DataCheck = BlnVal_Check             'データのチェックが行われたかどうか
                    ' Advances the counter only for the current control style, after CtrlIndex has
                    ' been read from it.
                    IntCtrlCount(StructStyle) += 1
                End With
                IntLen_Count += 1
            End While

        Catch EX As Exception

        Finally

        End Try
    End Sub

    ''' <summary>売上伝票（貸）の初期化</summary>
    ''' <param name="ClsRef_DKind">参照伝票情報</param>
    ''' <param name="StrVal_ImageFileName">使用する画像ファイル名</param>
    Public Sub Init_Kashi(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal StrVal_ImageFileName() As String)
        ' Sets up the Kashi slip kind. It fills the folder, kind and claim-style fields and makes
        ' sure the shared header and detail buffers exist. The first time, it builds printer and
        ' run info for every exclusive paper. It then prepares the initial and working read infos.
        ' If the kind already has print info, only the printer folder is taken from it. Any
        ' exception is caught and not reported, so a failure can leave the kind partly filled.
        Dim Cls_DenpyoData As NSD_DenpyoDataInfo = Nothing
        Try
            Cls_DenpyoData = New NSD_DenpyoDataInfo

            '読込み最大値
            Dim IntLen_HeaderMax As Integer  'ヘッダー部分の表示最大数(最大数-1)
            Dim IntLen_FooterMax As Integer  'フッター部分の表示最大数(最大数-1)
            Dim IntLen_TableMax As Integer   '項目数最大数

            'テーブルデータ設定データ(定数)
            Dim IntVal_DenpyouPrintTable As Integer = 4
            ' The value 4 is used both as the slot in ClsPub_Denpyou_PRunInfo and as the table
            ' argument for the field-count lookups below.
            Dim IntVal_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi

            ' The shared instance is created only once and reused on later calls. Its folder
            ' becomes this kind's read-structure folder.
            If ClsPub_UriageDenpyou_Kashi Is Nothing Then ClsPub_UriageDenpyou_Kashi = New NSDUriageDenpyou.NSDUriage_Kashi
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Kashi.DenpyoReadStructureInformationFolder
            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

            ' Init_DenpyouKind runs after Int_Kind and Int_SaikenStyle are set, so it sees the
            ' Kashi values.
            Call Init_DenpyouKind(ClsRef_DKind)

            If ClsPub_UriageDenpyou_Header_Kashi_Data Is Nothing Then ClsPub_UriageDenpyou_Header_Kashi_Data = New NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info
            If ClsPub_UriageDenpyou_Meisai_Kashi_Data Is Nothing Then
                ' ReDim (5) gives six detail records, indexes 0 to 5, each created empty. An
                ' existing array is left untouched.
                ReDim ClsPub_UriageDenpyou_Meisai_Kashi_Data(5)
                For I As Integer = 0 To ClsPub_UriageDenpyou_Meisai_Kashi_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_Kashi_Data(I) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info
                Next
            End If

            'ファイル名領域
            Dim StrVal_DenpyoPrintStructureInformationFolder As String = Nothing

            ' Printer and run info are built only when the kind has none yet, so calling this
            ' method again keeps any layouts already loaded.
            If ClsRef_DKind.Cls_PrintInfo Is Nothing Then
                ' Init_DenpyouPRunInfo must run first, because slot 4 of ClsPub_Denpyou_PRunInfo
                ' is indexed right after it.
                Call Init_DenpyouPRunInfo(IntVal_DenpyouPrintTable)

                Dim ColSpecial As ArrayList = Cls_DenpyoData.GetDenpyouExclusiveName(IntVal_DenpyouKind, False)
                ' Both arrays get one entry per exclusive paper name returned for D_Kashi, so
                ' paper index N is the same in the print info and the run info.
                ReDim ClsRef_DKind.Cls_PrintInfo(ColSpecial.Count - 1)
                ReDim ClsPub_Denpyou_PRunInfo(IntVal_DenpyouPrintTable).Cls_RunInfo(ColSpecial.Count - 1)

                For IntCNT_Special As Integer = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1
                    ClsRef_DKind.Cls_PrintInfo(IntCNT_Special) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo

                    With ClsRef_DKind.Cls_PrintInfo(IntCNT_Special)
                        If .Cls_PPI_InitData Is Nothing Then .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                        ' ReDim Preserve (10) gives 11 layout slots, 0 to 10, and keeps any that
                        ' already exist. The layout loop below walks all of them.
                        ReDim Preserve .Cls_PPI_List(10)
                        ReDim Preserve .Cls_Printer_SettingInfoList(10)

                        'プリンタフォルダとコード保存
                        Dim ClsVal_Kashi As New NSDUriageDenpyou.NSDUriage_Kashi
                        Call ClsVal_Kashi.Init_DenpyouStyleNo(IntCNT_Special)
                        .Str_PaperName = CStr(ColSpecial(IntCNT_Special)) '専用欄名称
                        .Str_PrinterInformationFolder = ClsVal_Kashi.PrinterInformationFolder
                        ' This is overwritten on every pass, so after the loop it holds the last
                        ' paper's folder. The ElseIf branch below also takes the last entry, so
                        ' both paths choose the same paper.
                        StrVal_DenpyoPrintStructureInformationFolder = .Str_PrinterInformationFolder 'プリンタの保存先フォルダ

                        Dim ClsVal_PrinterInfo As New NSDPrinterInfo
                        ' PrinterData is used only for the standard pattern names and is disposed
                        ' when the layout loop ends.
                        Using PrinterData As New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
                            ' The default layout is initialised first, then each of the 11 slots,
                            ' all with the same paper index.
                            Call ClsVal_Kashi.Init_Item(.Cls_PPI_InitData, IntCNT_Special)

                            For IntCNT_Layout As Integer = 0 To .Cls_PPI_List.Length - 1
                                ' For each slot, the layout and its printer settings are read from
                                ' the paper's folder, with BlnPub_ResetStarting passed through.
                                ' The settings object is created just before it is read.
                                Call ClsVal_Kashi.Init_Item(.Cls_PPI_List(IntCNT_Layout), IntCNT_Special)

                                'プリンタレイアウト情報を読み込む
                                Call ClsVal_PrinterInfo.ReadInfo_PrinterLayOut(ClsVal_Kashi.PrinterInformationFolder, IntCNT_Layout, .Cls_PPI_List, .Cls_PPI_InitData, BlnPub_ResetStarting)

                                'プリンタ設定情報の領域を作成する
                                .Cls_Printer_SettingInfoList(IntCNT_Layout) = New NSDPrinterInfo.SettingInfo
                                '読み込む
                                Call ClsVal_PrinterInfo.ReadInfo_PrinterSetting(ClsVal_Kashi.PrinterInformationFolder, IntCNT_Layout, .Cls_Printer_SettingInfoList, BlnPub_ResetStarting)

                                ' After the reads, the layout and its settings both take the
                                ' standard pattern name for the same slot index.
                                .Cls_PPI_List(IntCNT_Layout).Str_Name = PrinterData.GetStdPattenName(IntCNT_Layout)
                                .Cls_Printer_SettingInfoList(IntCNT_Layout).Str_Name = PrinterData.GetStdPattenName(IntCNT_Layout)
                            Next
                        End Using
                        ClsVal_PrinterInfo = Nothing
                    End With

                    ' The run-info entry for the same paper index is created fresh each time this
                    ' branch runs.
                    ClsPub_Denpyou_PRunInfo(IntVal_DenpyouPrintTable).Cls_RunInfo(IntCNT_Special) = New NSDPrinterInfo.RunInfoEntry
                    With ClsPub_Denpyou_PRunInfo(IntVal_DenpyouPrintTable).Cls_RunInfo(IntCNT_Special)
                        .Str_DenpyouPaperName = CStr(ColSpecial(IntCNT_Special)) '名称

                        ReDim .Str_DenpyouPictureFileName(0)
                        Select Case IntCNT_Special
                            ' Only paper 0 gets a paper and picture size of 12 by 5 inches, an
                            ' image offset of 1.5 and 0.2, no rotation, the kind info as Obj_Info,
                            ' and image 11 of StrVal_ImageFileName. The caller must therefore pass
                            ' at least 12 names. Other papers keep the RunInfoEntry defaults and
                            ' an empty picture slot.
                            Case 0
                                .Sng_PaperSize_Inch_Width = 12.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 12.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Sng_ImageX = 1.5!
                                .Sng_ImageY = 0.2!

                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(11)
                        End Select
                    End With
                Next
            ElseIf ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                ' When print info already exists, the folder comes from its last entry. An empty
                ' array leaves the folder Nothing, and Nothing is then passed to the read below.
                StrVal_DenpyoPrintStructureInformationFolder = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
            End If

            '------------------------------------------------
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(IntVal_DenpyouPrintTable)

            Dim IntVal_TableNo_Hed As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim IntVal_TableNo_Mei As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim IntVal_TableNo_Etc As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            Dim IntVal_TableFiled_HeaderMaxNo As Integer '項目列数
            Dim IntVal_TableFiled_HeaderMaxNo_HF As Integer '項目列数
            Dim IntVal_TableFiled_HeaderMaxNo_D As Integer '項目列数
            Dim IntVal_MeisaiCount As Integer

            IntVal_TableFiled_HeaderMaxNo = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo_Hed, IntVal_DenpyouPrintTable, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntVal_TableFiled_HeaderMaxNo_HF = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo_Mei, IntVal_DenpyouPrintTable, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntVal_TableFiled_HeaderMaxNo_D = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo_Etc, IntVal_DenpyouPrintTable, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' GetMaxMeisaiCount gives the number of detail rows that multiplies the detail field
            ' count.
            IntVal_MeisaiCount = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntVal_DenpyouKind, 0)

            ' Item total = header fields + detail fields × detail rows + extra fields. For
            ' example, 30 header fields, 20 detail fields, 6 rows and 5 extra fields give 30 + 120
            ' + 5 = 155. These counts use Style_TextBoxCount and, unlike Init_ReadDataInfo_Kagu,
            ' get no +2.
            IntLen_TableMax = IntVal_TableFiled_HeaderMaxNo + (IntVal_TableFiled_HeaderMaxNo_HF * IntVal_MeisaiCount) + IntVal_TableFiled_HeaderMaxNo_D

            IntLen_HeaderMax = IntVal_TableFiled_HeaderMaxNo + 1
            IntLen_FooterMax = IntVal_TableFiled_HeaderMaxNo + (IntVal_TableFiled_HeaderMaxNo_HF * IntVal_MeisaiCount)

            'コントロール

            For I As Integer = 0 To 1
                Dim ClsSet_ReadFileInfo As NSD_Denpyo_ReadData_Info = Nothing

                Select Case I
                    Case 0 '初期化のため
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        ' Each read info is created on the kind only if it is missing. Otherwise
                        ' the existing object is passed on to be set up again.
                        ClsSet_ReadFileInfo = ClsRef_DKind.Cls_Read_InitFileInfo

                    Case 1 '実際に
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        ClsSet_ReadFileInfo = ClsRef_DKind.Cls_Read_FileInfo
                End Select

                If Mdl_Common.ClsPub_SystemTableWrite Is Nothing = False Then
                    ' No paper name is given here, unlike in Init_Kashi_ReadData_Info.
                    Call Init_CSVInfo(ClsSet_ReadFileInfo, IntVal_DenpyouPrintTable, IntLen_TableMax, Nothing)
                End If

                Select Case I
                    Case 0
                    Case 1
                        ' Only the working info is loaded from the saved data in the printer
                        ' folder found above. The initial info keeps only what Init_CSVInfo and
                        ' the item setup give it.
                        Call Cls_DenpyoData.ReadInfo_DenpyouReadData(StrVal_DenpyoPrintStructureInformationFolder, ClsSet_ReadFileInfo, BlnPub_ResetStarting, False)
                        ClsRef_DKind.Cls_Read_FileInfo = ClsSet_ReadFileInfo
                End Select

                If ClsSet_ReadFileInfo.Cls_Csv_Info Is Nothing = False Then
                    ' On pass 1 this runs after the load. It is skipped when the read info has no
                    ' Cls_Csv_Info.
                    Call Init_SetAutoCalcInfo_Kashi(ClsSet_ReadFileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If

                Select Case I
                    Case 0
                        ' Inside the loop, only the initial info gets its item definitions. The
                        ' whole kind is handled once after the loop.
                        Call Init_ReadDataInfo_Kashi(ClsRef_DKind.Cls_Read_InitFileInfo)

                    Case 1

                End Select
            Next

            'データ設定
            Call Init_ReadDataInfo_Kashi(ClsRef_DKind)
        Catch EX As Exception

        Finally
            Cls_DenpyoData = Nothing
        End Try
    End Sub

    ''' <summary>売上情報（貸）の読込み情報の初期化</summary>
    ''' <param name="ClsRef_Read_FileInfo">参照データ</param>
    ''' <param name="IntVal_DenpyouStyle">引く伝票スタイル</param>
    Public Sub Init_Kashi_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info, ByVal IntVal_DenpyouStyle As Integer)
        ' Rebuilds one Kashi read info with the same item count as Init_Kashi, labelled with the
        ' exclusive paper name at the given style index, and then applies the auto-calculation
        ' settings. Unlike Init_Kashi, it neither loads saved data nor sets item definitions.
        Dim Cls_DenpyoData As NSD_DenpyoDataInfo = Nothing

        Try
            Cls_DenpyoData = New NSD_DenpyoDataInfo

            'テーブル定義
            'テーブルデータ設定データ(定数)
            Dim IntVal_DenpyouTable As Integer = 4
            Dim IntVal_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
            Dim IntVal_TableNo_Hed As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim IntVal_TableNo_Mei As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim IntVal_TableNo_Etc As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown


            Dim IntVal_TableFiled_HeaderMaxNo As Integer '項目列数
            Dim IntVal_TableFiled_HeaderMaxNo_HF As Integer '項目列数
            Dim IntVal_TableFiled_HeaderMaxNo_D As Integer '項目列数
            Dim IntVal_MeisaiCount As Integer

            IntVal_TableFiled_HeaderMaxNo = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo_Hed, IntVal_DenpyouTable, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntVal_TableFiled_HeaderMaxNo_HF = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo_Mei, IntVal_DenpyouTable, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntVal_TableFiled_HeaderMaxNo_D = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo_Etc, IntVal_DenpyouTable, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntVal_MeisaiCount = Mdl_Common.ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntVal_DenpyouKind, 0)

            ' Same formula as in Init_Kashi, for example 30 + 20 × 6 + 5 = 155.
            Dim IntVal_TableMaxCount As Integer = IntVal_TableFiled_HeaderMaxNo + IntVal_TableFiled_HeaderMaxNo_HF * IntVal_MeisaiCount + IntVal_TableFiled_HeaderMaxNo_D

            Dim ColSpecial As System.Collections.ArrayList = Cls_DenpyoData.GetDenpyouExclusiveName(IntVal_DenpyouKind, False)
            Dim StrVal_DenpyoPaperName As String = Nothing

            ' A style index past the last paper leaves the name Nothing; &= onto a Nothing string
            ' yields just the item text. A negative index passes this test and makes Item throw,
            ' so Init_CSVInfo is never reached.
            If ColSpecial.Count > IntVal_DenpyouStyle Then
                StrVal_DenpyoPaperName &= ColSpecial.Item(IntVal_DenpyouStyle)
            End If
            Call Init_CSVInfo(ClsRef_Read_FileInfo, IntVal_DenpyouTable, IntVal_TableMaxCount, StrVal_DenpyoPaperName)
            ' Runs directly after Init_CSVInfo, on the Cls_Csv_Info that call prepared.
            Call Init_SetAutoCalcInfo_Kashi(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
        Catch EX As Exception

        Finally
            Cls_DenpyoData = Nothing
        End Try
    End Sub


#End Region
End Module
