' Builds the item descriptors for the Hyakaten01 slip layout. It walks one combined index range
' that covers the sales-slip header table first and the sales-slip detail table after it. Two
' field-count lookups on ClsPub_SystemTableWrite size that range. Each position is mapped back to
' a field of its table through the header and detail Hyakaten01 text-index enums. For every
' position the Sub fills or reuses an entry in the caller's Cls_ItemList with a name, sample text,
' header/detail/footer grouping, visibility, data-check flag and a running control index, written
' in position order so that list slot, ID and loop position stay equal.
Imports System.Data.SqlTypes
Imports System.Drawing.Image
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.Devices
Imports CYRIBEX_WindowsControl

Partial Module Mdl_SystemMain
    ''' <summary>
    ''' 百貨店フォーマット用の項目情報作成 Ver0
    ''' </summary>
    Public Sub Init_ReadDataInfo_Hyakaten01(ByRef ClsRef_ReadFileInfo As CYRIBEX_Denpyo_ReadData_Info)
        ' Any exception from the lookups, the enum casts or the list writes goes to the empty
        ' Catch, so the caller gets no signal and the items written before the failure stay in the
        ' list.
        Try
            ' The same format kind goes to both field-count lookups, so the header and detail
            ' sizes both come from the Hyakaten01 layout.
            Dim Enum_Struct_Header As CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01

            'ヘッダテーブル・明細テーブル情報取得
            Dim Enum_Table_Uriage_Header As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            ' The header and detail tables are looked up separately, and each result sizes one
            ' half of the combined loop below.
            Dim Enum_Table_Uriage_Meisai As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
            Dim Int_MaxCount_OneSet_Uriage_Header As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Enum_Table_Uriage_Header, Enum_Struct_Header, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Uses the same format kind and index styles as the header lookup. Only the table
            ' differs.
            Dim Int_MaxCount_OneSet_Uriage_Meisai As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Enum_Table_Uriage_Meisai, Enum_Struct_Header, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' The +2 gives each table one slot more than its lookup returned, because both ranges
            ' in the loop are inclusive. Example: if the lookups return 41 and 24, the total is
            ' 67. Positions 0–41 become header items and positions 42–66 become detail items with
            ' table indexes 0–24.
            Dim Int_MaxCount_OneSet_All As Integer = Int_MaxCount_OneSet_Uriage_Header + Int_MaxCount_OneSet_Uriage_Meisai + 2

            'データ表示行数をセット
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = Int_MaxCount_OneSet_All - 1

            '項目情報
            Dim Int_Count As Integer
            ' Position inside the current table. It is recomputed on every pass from Int_Count and
            ' then cast to the header or detail text-index enum to pick a case.
            Dim Int_TableIndex As Integer
            ' Starts at -1 and is incremented before each write, so the first entry lands in slot
            ' 0 and the index stays equal to Int_Count. Cls_ItemList therefore needs at least
            ' Int_MaxCount_OneSet_All slots.
            Dim Int_ItemList_Index As Integer = -1
            ' Per-table field number stored as HeaderStyleCtrlIndex. Header fields use 0–41 and
            ' detail fields restart at 0–24, so the value identifies a field only together with
            ' the stored HeaderStyle.
            Dim Int_ItemInfo_Index As Integer = -1
            Dim Str_SampleData As String = Nothing
            Dim Str_Name As String = Nothing
            ' Becomes each item's DataCheck. Of all the cases below, only 伝票番号 sets it to True.
            Dim Flg_CheckData As Boolean = False

            'デフォルト値
            Dim Enum_CtrlStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' Five Object slots, one per control-style value, each starting as Nothing.
            ' CInt(Nothing) reads as 0, and adding 1 to Nothing under late binding gives 1, so
            ' each slot counts the items already given that control style. Every item here uses
            ' Style_TextBox, so its counter runs 0, 1, 2 … in step with Int_Count.
            Dim Int_CtrlIndex(4) As Object
            ' The position test at the top of every pass overwrites this value, so this initial
            ' value is never stored on an item.
            Dim Enum_HeaderStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            Dim Enum_DispStyle As CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
            ' One pass per combined position. The header block is processed completely before the
            ' detail block because header positions are numbered first.
            For Int_Count = 0 To Int_MaxCount_OneSet_All - 1
                'リセット
                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
                ' This flag, the display style above and the sample data are reset for each item.
                ' Name and item index keep the previous item's values whenever a case does not set
                ' them, and also when the table index matches no case. An item that sets no sample
                ' data, such as 伝票種類, is stored with none.
                Flg_CheckData = False
                Str_SampleData = Nothing

                'ヘッダー・フッター・明細 表示番号を制作
                Select Case Int_Count
                    ' The range includes the header count itself, so the header block has one more
                    ' position than the lookup returned, and Int_Count is used directly as the
                    ' header table index.
                    Case 0 To Int_MaxCount_OneSet_Uriage_Header
                        Int_TableIndex = Int_Count
                        ' Header is only provisional here: several header-table cases switch it to
                        ' Footer before the item is stored, and the next pass sets it again from
                        ' the position.
                        Enum_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                    Case Else
                        ' Subtracting the header block size (count plus one) restarts the detail
                        ' index at 0. With a header count of 41, position 42 becomes detail index
                        ' 0 and position 66 becomes 24.
                        Int_TableIndex = Int_Count - (Int_MaxCount_OneSet_Uriage_Header + 1)
                        Enum_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End Select

                '内容制作
                Select Case Enum_HeaderStyle
                    ' Footer shares the header-table mapping with Header. At this point
                    ' HeaderStyle has just been set to Header or Meisai by the position test, and
                    ' the Footer value is only applied inside the cases below.
                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        '販売伝票ヘッダー
                        Select Case CType(Int_TableIndex, CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex)
                            ' Hidden entirely through Style_NotDispPerfect and given no sample
                            ' text. The header table's HeaderStyleCtrlIndex numbering starts here
                            ' at 0.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_JisyaDenpyouNo
                                '----- 自社伝票№ -----
                                Str_Name = "自社伝票№"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 0

                            ' The two customer fields are the only items in this Sub that use
                            ' Style_NotDisp rather than NotDispPerfect. They carry sample text
                            ' even though they are hidden.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_CustomerLinkNo
                                '----- 得意先№ -----
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDisp
                                Str_Name = "得意先№"
                                Str_SampleData = "99999999"
                                Int_ItemInfo_Index = 1

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_CustomerName
                                '----- 得意先名 -----
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDisp
                                Str_Name = "得意先名"
                                Str_SampleData = "* -- 得意先名 --*"
                                Int_ItemInfo_Index = 2

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_DenpyouSubKind
                                '----- 伝票種類 -----
                                Str_Name = "伝票種類"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 3

                            ' The only item in the whole list whose DataCheck ends up True. It
                            ' keeps the default Style_Disp set at the top of the pass.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_AitesakiDenpyouNo
                                '----- 伝票番号 -----
                                Str_Name = "伝票番号"
                                Str_SampleData = "9999999999"
                                Int_ItemInfo_Index = 4
                                Flg_CheckData = True

                            ' The three date fields share the same slash-separated sample. Of
                            ' them, only 請求日 is hidden.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Day01
                                '----- 日付 -----
                                Str_Name = "日付"
                                Str_SampleData = "9999/99/99"
                                Int_ItemInfo_Index = 5

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Day02
                                '----- 納期 -----
                                Str_Name = "納期"
                                Str_SampleData = "9999/99/99"
                                Int_ItemInfo_Index = 6

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_SeikyuDay
                                '----- 請求日 -----
                                Str_Name = "請求日"
                                Str_SampleData = "9999/99/99"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 7

                            ' Samples containing \CHK0-9 are stored exactly as written. This Sub
                            ' never parses them, so editing one changes only the stored SampleData
                            ' text.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_HyakatenCode
                                '----- 百貨店コード -----
                                Str_Name = "百貨店コード"
                                Str_SampleData = "*\CHK0-9*"
                                Int_ItemInfo_Index = 8

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_MiseBetu
                                '----- 店別 -----
                                Str_Name = "店別"
                                Str_SampleData = "*--1--*"
                                Int_ItemInfo_Index = 9

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_HyakatenName
                                '----- 百貨店名 -----
                                Str_Name = "百貨店名"
                                Str_SampleData = "*-- 百貨店名  --*"
                                Int_ItemInfo_Index = 10

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_HinbetuNo
                                '----- 品別番号 -----
                                Str_Name = "品別番号"
                                Str_SampleData = "* - HinBan\CHK0-9 *"
                                Int_ItemInfo_Index = 11

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TaxKind
                                '----- 税種 -----
                                Str_Name = "税種"
                                Str_SampleData = "*--\CHK0-9--*"
                                Int_ItemInfo_Index = 12

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Syubetu1
                                '----- 種別(左) -----
                                Str_Name = "種別(左)"
                                Str_SampleData = "*-\CHK0-9-*"
                                Int_ItemInfo_Index = 13

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Syubetu2
                                '----- 種別(右) -----
                                Str_Name = "種別(右)"
                                Str_SampleData = "0\CHK0-9"
                                Int_ItemInfo_Index = 14

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TorihikisakiCode
                                '----- 取引先コード -----
                                Str_Name = "取引先コード"
                                Str_SampleData = "*- \CHK0-9-*"
                                Int_ItemInfo_Index = 15

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TorihikisakiName
                                '----- 取引先名 -----
                                Str_Name = "取引先名"
                                Str_SampleData = "* --- 取引先名(\CHK0-9) --- *"
                                Int_ItemInfo_Index = 16

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_NouhinArea
                                '----- 納品場所 -----
                                Str_Name = "納品場所"
                                Str_SampleData = "*-納品場所\CHK0-9-*"
                                Int_ItemInfo_Index = 17

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_MisedasiArea
                                '----- 店出場所 -----
                                Str_Name = "店出場所"
                                Str_SampleData = "*-店出場所\CHK0-9-*"
                                Int_ItemInfo_Index = 18

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_UribaArea
                                '----- 売場名 -----
                                Str_Name = "売場名"
                                Str_SampleData = "売場名\CHK0-9"
                                Int_ItemInfo_Index = 19

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_NaisenTEL
                                '----- 内線電話 -----
                                Str_Name = "内線電話"
                                Str_SampleData = "000\CHK0-9"
                                Int_ItemInfo_Index = 20

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Tantousya
                                '----- 担当者 -----
                                Str_Name = "担当者"
                                Str_SampleData = "担当者\CHK0-9"
                                Int_ItemInfo_Index = 21

                            ' 明細A欄 is still grouped as Header. The Footer grouping begins with the
                            ' next field, B欄.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Meisai_Field_A
                                '----- 明細A欄 -----
                                Str_Name = "明細A欄"
                                Str_SampleData = "*----A---*"
                                Int_ItemInfo_Index = 22

                            ' From B欄 through 合計訂正売価金額, each case overrides HeaderStyle to Footer
                            ' after the header mapping has already been chosen. Only the stored
                            ' grouping changes, not which Select branch runs.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Field_B
                                '----- B欄 -----
                                Str_Name = "B欄"
                                Str_SampleData = "*--B\CHK0-9-*"
                                Enum_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_ItemInfo_Index = 23

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Field_C
                                '----- C欄 -----
                                Str_Name = "C欄"
                                Str_SampleData = "*C\CHK0-9 *"
                                Enum_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_ItemInfo_Index = 24

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Tekiyo
                                '----- 摘要 -----
                                Str_Name = "摘要"
                                Str_SampleData = "* ------ 摘要(\CHK0-9) ------- *"
                                Enum_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_ItemInfo_Index = 25

                            ' The total fields carry digit-only samples: the two quantity totals
                            ' use six digits and the four amount totals use nine.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TotalSuu
                                '----- 納品合計数 -----
                                Str_Name = "納品合計数"
                                Str_SampleData = "999999"
                                Enum_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_ItemInfo_Index = 26

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TeiseiTotalSuu
                                '----- 納品訂正合計数 -----
                                Str_Name = "納品訂正合計数"
                                Str_SampleData = "999999"
                                Enum_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_ItemInfo_Index = 27

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TotalGenka
                                '----- 合計原価金額 -----
                                Str_Name = "合計原価金額"
                                Str_SampleData = "999999999"
                                Enum_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_ItemInfo_Index = 28

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TeiseiTotalGenka
                                '----- 合計訂正原価金額 -----
                                Str_Name = "合計訂正原価金額"
                                Str_SampleData = "999999999"
                                Enum_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_ItemInfo_Index = 29

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TotalBaika
                                '----- 合計売価金額 -----
                                Str_Name = "合計売価金額"
                                Str_SampleData = "999999999"
                                Enum_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_ItemInfo_Index = 30

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TeiseiTotalBaika
                                '----- 合計訂正売価金額 -----
                                Str_Name = "合計訂正売価金額"
                                Str_SampleData = "999999999"
                                Enum_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_ItemInfo_Index = 31

                            ' The tax-amount fields, and every header field after them, are
                            ' hidden, have no sample text and keep the Header grouping, because
                            ' only B欄 through 合計訂正売価金額 set Footer.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TaxGenkaKin1
                                '----- 原価又は訂正原価金額の外税額1 -----
                                Str_Name = "原価又は訂正原価金額の外税額1"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 32

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TaxGenkaKin2
                                '----- 原価又は訂正原価金額の外税額2 -----
                                Str_Name = "原価又は訂正原価金額の外税額2"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 33

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TaxGenkaKin3
                                '----- 原価又は訂正原価金額の外税額3 -----
                                Str_Name = "原価又は訂正原価金額の外税額3"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 34

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TaxBaikaKin1
                                '----- 売価金額又は訂正売価金額の外税額1 -----
                                Str_Name = "売価金額又は訂正売価金額の外税額1"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 35

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TaxBaikaKin2
                                '----- 売価金額又は訂正売価金額の外税額2 -----
                                Str_Name = "売価金額又は訂正売価金額の外税額2"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 36

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TaxBaikaKin3
                                '----- 売価金額又は訂正売価金額の外税額3 -----
                                Str_Name = "売価金額又は訂正売価金額の外税額3"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 37

                            ' 発行フラグ, 伝票の書き込みスタイル, 明細ID and 更新日 close the header mapping with
                            ' HeaderStyleCtrlIndex 38 to 41, all hidden entirely.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_DenpyouPrint
                                '----- 発行フラグ -----
                                Str_Name = "発行フラグ"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 38

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_DenpyouWriteStyle
                                '----- 伝票の書き込みスタイル -----
                                Str_Name = "伝票の書き込みスタイル"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 39

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_MeisaiID
                                '----- 明細ID -----
                                Str_Name = "明細ID"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 40

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_DataInputLastDay
                                '----- 更新日 -----
                                Str_Name = "更新日"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 41
                        End Select

                    ' Detail positions arrive here as Meisai. No detail case changes HeaderStyle,
                    ' so every detail item is stored with the Meisai grouping.
                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        '販売伝票明細
                        Select Case CType(Int_TableIndex, CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex)
                            ' The link field back to the slip is hidden entirely and carries no
                            ' sample text.
                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_DAtamagaki_LinkNo
                                '----- 伝票ID -----
                                Str_Name = "伝票ID"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 0

                            ' The detail fields from 行番号 to D欄 keep the default Style_Disp and all
                            ' carry sample text.
                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_GyouNo
                                '----- 行番号 -----
                                Str_Name = "行番号"
                                Str_SampleData = "9"
                                Int_ItemInfo_Index = 1

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Goods_LinkNo
                                '----- 商品№ -----
                                Str_Name = "商品№"
                                Str_SampleData = "99999999"
                                Int_ItemInfo_Index = 2

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Field_A
                                '----- A欄の内容 -----
                                Str_Name = "A欄の内容"
                                Str_SampleData = "*---- A\CHK0-9 ---*"
                                Int_ItemInfo_Index = 3

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_HinName
                                '----- 品名 -----
                                Str_Name = "品名"
                                Str_SampleData = "*--- \CHK0-9 ---*"
                                Int_ItemInfo_Index = 4

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_OderSuu
                                '----- 発注数量 -----
                                Str_Name = "発注数量"
                                Str_SampleData = "99999"
                                Int_ItemInfo_Index = 5

                            ' This sample is the literal 123456 rather than the repeated-9 pattern
                            ' used by the neighbouring quantity fields. It is stored as written.
                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TeiseiNouhinSuu
                                '----- 訂正納品数量 -----
                                Str_Name = "訂正納品数量"
                                Str_SampleData = "123456"
                                Int_ItemInfo_Index = 6

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_NouhinSuu
                                '----- 納品数量 -----
                                Str_Name = "納品数量"
                                Str_SampleData = "999999"
                                Int_ItemInfo_Index = 7

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Unit
                                '----- 単位 -----
                                Str_Name = "単位"
                                ' The unit sample is a single half-width katakana character,
                                ' stored unchanged.
                                Str_SampleData = "ｺ"
                                Int_ItemInfo_Index = 8

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_GenkaTanka
                                '----- 原価単価 -----
                                Str_Name = "原価単価"
                                Str_SampleData = "99999999"
                                Int_ItemInfo_Index = 9

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TeiseiGenkaKin
                                '----- 訂正原価金額 -----
                                Str_Name = "訂正原価金額"
                                Str_SampleData = "99999999"
                                Int_ItemInfo_Index = 10

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_GenkaKin
                                '----- 原価金額 -----
                                Str_Name = "原価金額"
                                Str_SampleData = "99999999"
                                Int_ItemInfo_Index = 11

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Hikiai
                                '----- 引合 -----
                                Str_Name = "引合"
                                Str_SampleData = "*H\CHK0-9*"
                                Int_ItemInfo_Index = 12

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_BaikaTanka
                                '----- 売価単価 -----
                                Str_Name = "売価単価"
                                Str_SampleData = "99999999"
                                Int_ItemInfo_Index = 13

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TeiseiBaikaKin
                                '----- 訂正売価金額 -----
                                Str_Name = "訂正売価金額"
                                Str_SampleData = "99999999"
                                Int_ItemInfo_Index = 14

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_BaikaKin
                                '----- 売価金額　-----
                                Str_Name = "売価金額"
                                Str_SampleData = "99999999"
                                Int_ItemInfo_Index = 15

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Field_D
                                '----- D欄 -----
                                Str_Name = "D欄"
                                Str_SampleData = "*D\CHK0-9*"
                                Int_ItemInfo_Index = 16

                            ' The detail tax fields mirror the header ones: hidden entirely, no
                            ' sample text, with HeaderStyleCtrlIndex 17 to 22.
                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxGenkaKin1
                                '----- 原価又は訂正原価金額の外税額1 -----
                                Str_Name = "原価又は訂正原価金額の外税額1"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 17

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxGenkaKin2
                                '----- 原価又は訂正原価金額の外税額2 -----
                                Str_Name = "原価又は訂正原価金額の外税額2"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 18

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxGenkaKin3
                                '----- 原価又は訂正原価金額の外税額3 -----
                                Str_Name = "原価又は訂正原価金額の外税額3"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 19

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxBaikaKin1
                                '----- 売価金額又は訂正売価金額の外税額1 -----
                                Str_Name = "売価金額又は訂正売価金額の外税額1"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 20

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxBaikaKin2
                                '----- 売価金額又は訂正売価金額の外税額2 -----
                                Str_Name = "売価金額又は訂正売価金額の外税額2"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 21

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_TaxBaikaKin3
                                '----- 売価金額又は訂正売価金額の外税額3 -----
                                Str_Name = "売価金額又は訂正売価金額の外税額3"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 22

                            ' メモ and 更新日 end the detail mapping with HeaderStyleCtrlIndex 23 and
                            ' 24, both hidden entirely.
                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_Memo
                                '----- メモ -----
                                Str_Name = "メモ"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 23

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex.Txt_DataInputLastDay
                                '----- 更新日 -----
                                Str_Name = "更新日"
                                Enum_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_ItemInfo_Index = 24

                        End Select
                End Select

                '項目情報を制作
                Int_ItemList_Index += 1
                ' Existing entries are reused and overwritten field by field, so calling this Sub
                ' again refills the same objects, and only empty slots get a new item. An index
                ' past the end of Cls_ItemList throws and ends the loop through the empty Catch.
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(Int_ItemList_Index) Is Nothing Then
                    ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(Int_ItemList_Index) = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If
                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(Int_ItemList_Index)
                    .Name = Str_Name
                    ' Nothing when the matching case set no sample, because the sample is cleared
                    ' at the top of every pass.
                    .SampleData = Str_SampleData
                    ' ID is the combined position across both tables, whereas HeaderStyleCtrlIndex
                    ' below is numbered per table.
                    .ID = Int_Count
                    .CtrlStyle = Enum_CtrlStyle
                    ' The counter is read before it is incremented below, so the first TextBox
                    ' item gets 0 and the next one gets 1.
                    .CtrlIndex = CInt(Int_CtrlIndex(Enum_CtrlStyle))
                    ' Footer for the header fields that overrode it; otherwise Header or Meisai as
                    ' chosen by the position test.
                    .HeaderStyle = Enum_HeaderStyle
                    .HeaderStyleCtrlIndex = Int_ItemInfo_Index
                    ' Style_Disp unless the case chose NotDisp or NotDispPerfect. The default is
                    ' restored on every pass, so a hidden item never hides the one after it.
                    .DispStyle = Enum_DispStyle
                    .DataCheck = Flg_CheckData
                    ' Incremented after the item is written, so each later item of the same
                    ' control style receives the next number.
                    Int_CtrlIndex(Enum_CtrlStyle) += 1
                End With

            Next

        Catch ex As Exception

        End Try
    End Sub

End Module
