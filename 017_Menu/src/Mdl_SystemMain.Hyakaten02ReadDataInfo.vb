' Builds the list of item descriptions used when reading data of the D_Hyakaten02 slip kind, with
' one entry for each header column followed by one for each detail (明細) column.
' Init_ReadDataInfo_Hyakaten02 asks ClsPub_SystemTableWrite for the highest field index of the
' header table and of the detail table, and sizes the work from those two values. It then walks a
' single running index across the header positions and then the detail positions. For each
' position it picks a display name, an optional sample pattern, a display style and an item ID
' from fixed case tables. It writes these into the matching slot of Cls_ItemList in the caller's
' read-info object, changing that object in place and returning nothing.
Option Explicit On

Imports NSD_Base.Interface_DenpyoDataTable_Write
Imports NSD_SystemData_Control
Imports NSD_Base.Interface_DenpyoDataTable_Read


Partial Module Mdl_SystemMain

    ''' <summary>
    ''' 00  プロファイル数値を読み込み前に初期化する
    ''' </summary>
    ''' <param name="ClsRef_ReadFileInfo">読み込みデータ情報取り扱いクラスの参照</param>
    ''' <remarks>
    ''' 処理概要<br/>
    ''' ・各情報の初期値を設定する<br/>
    ''' </remarks>
    Public Sub Init_ReadDataInfo_Hyakaten02(ByRef ClsRef_ReadFileInfo As NSD_Denpyo_ReadData_Info)

        ' Every statement below runs inside this Try, and the Catch at the end is empty. Any
        ' exception, such as an index outside the bounds of Cls_ItemList or of CtrlIndex, stops
        ' the loop and returns without a report. Entries written before the failure keep their new
        ' values, and later slots stay as they were.
        Try
            ' The slot kind is fixed here and passed to both field-count queries, so the header
            ' and detail counts are both requested for D_Hyakaten02 only.
            Dim DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02

            '----- カンマ数の割り当て -----
            Dim DataTableNo_Header As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            ' Header fields are counted from the first table and detail fields from this one. The
            ' two results set the loop length and the point where the running index switches from
            ' header to detail.
            Dim DataTableNo_Meisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            '　ヘッダー/明細
            Dim HeaderMaxCol As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(DataTableNo_Header,
                                                                                        DenpyouKind,
                                                                                        NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All,
                                                                                        NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Both queries pass the same two style arguments, so the header and detail counts are
            ' taken on the same basis. MaxCol adds 2 because both values are used as inclusive top
            ' indices below. That gives HeaderMaxCol + 1 header positions plus MeisaiMaxCol + 1
            ' detail positions. SetDispCount receives MaxCol - 1, the last index the loop writes.
            Dim MeisaiMaxCol As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(DataTableNo_Meisai,
                                                                                        DenpyouKind,
                                                                                        NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All,
                                                                                        NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)


            '　抽出する項目の数を大目に見積もる
            Dim MaxCol As Integer = HeaderMaxCol + MeisaiMaxCol + 2

            '　項目の数をセット
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = MaxCol - 1

            ' i is the running index over all entries, with header positions first and then detail
            ' positions. It is stored unchanged as each entry's ID, so IDs are unique across both
            ' parts.
            Dim i As Integer = 0
            ' This is the position of the current column inside its own table. It is recomputed
            ' from i on every pass and used only to choose a case.
            Dim HeaderMeisaiNo As Integer = 0
            ' It starts at -1 and is raised once per pass before it is used. It is therefore 0 on
            ' the first pass and equals i whenever an entry is written.
            Dim List_ItemNo As Integer = -1
            ' The value -1 survives only until the first case that assigns an ID. A position that
            ' matches no case before any other has matched would store -1 as its ID.
            Dim List_ID As Integer = -1
            Dim DefaultDataCheck As String = Nothing
            ' Nothing stays here until the first matching case gives a name, so an unmatched first
            ' position would be stored with no name.
            Dim DefaultDispTxt As String = Nothing
            Dim DefaultDataChanged As Boolean = False
            ' This is never reassigned, so every entry is recorded as a text box and all entries
            ' share one counter slot of CtrlIndex.
            Dim CtrlName As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' There is one counter per control style, indexed by the numeric value of the style.
            ' Each slot starts as Nothing, which CInt turns into 0 for the first entry. After each
            ' write the slot is raised by one, so text-box entries receive 0, 1, 2 and so on.
            ' Because CtrlName never changes, that counter equals i on every pass.
            Dim CtrlIndex(4) As Object
            ' This is overwritten at the top of every pass. A Footer value set inside a header
            ' case therefore affects only the entry written on that same pass.
            Dim HeaderMeisaiName As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            Dim DispStyle As NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
            ' The loop runs MaxCol times, with i from 0 to MaxCol - 1. With HeaderMaxCol 3 and
            ' MeisaiMaxCol 2, MaxCol is 7: passes 0 to 3 are header positions 0 to 3, and passes 4
            ' to 6 are detail positions 0 to 2. If both counts are 0, MaxCol is 2 and one header
            ' entry and one detail entry are still written.
            Do While i < MaxCol

                '　表示形式を初期化
                '　　表示する・データ必須
                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
                ' DispStyle, DefaultDataChanged and the sample data DefaultDataCheck are reset for
                ' each item. DefaultDispTxt and List_ID keep the last value assigned, so an index
                ' that matches no case repeats the previous item's name and List_ID, with no
                ' sample. DefaultDataChanged is never set True in this method, so every item gets
                ' DataCheck False.
                DefaultDataChanged = False
                DefaultDataCheck = Nothing

                '　項目の種類を取得[Header/Meisai]
                If 0 <= i AndAlso i <= HeaderMaxCol Then
                    ' Header positions use i directly. The upper test includes HeaderMaxCol
                    ' itself, so the header part covers HeaderMaxCol + 1 positions. The lower test
                    ' always holds because i starts at 0.
                    HeaderMeisaiNo = i
                    HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                Else
                    ' Subtracting HeaderMaxCol + 1 restarts the detail positions at 0. With
                    ' HeaderMaxCol 3, i = 4 gives detail position 0 and i = 6 gives detail
                    ' position 2.
                    HeaderMeisaiNo = i - (HeaderMaxCol + 1)
                    HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End If

                ' Only Header or Meisai can reach this Select. Footer is listed in the first
                ' branch, but it is assigned only inside that branch, after the branch has already
                ' been chosen.
                Select Case HeaderMeisaiName

                    ' The header position is cast to the header index enumeration, and the cast
                    ' accepts any integer. Positions with no case below fall through without
                    ' assigning a name, ID or style.
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                        '　ヘッダー
                        Select Case CType(HeaderMeisaiNo, NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex)

                            ' This item gets no sample and is set to Style_NotDispPerfect. List_ID
                            ' 0 is the first header item ID.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_JisyaDenpyouNo
                                '　自社伝票№

                                '　　初期設定
                                DefaultDispTxt = "自社伝票№"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                List_ID = 0

                            ' This is the only item that uses Style_NotDisp rather than
                            ' Style_NotDispPerfect, and it still carries a numeric sample.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_CustomerLinkNo
                                '　得意先№

                                '　　初期設定
                                DefaultDispTxt = "得意先№"
                                '　　サンプルデータ
                                DefaultDataCheck = "99999999"

                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDisp
                                List_ID = 1

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_CustomerName
                                '　得意先名

                                '　　初期設定
                                DefaultDispTxt = "得意先名"

                                '　　サンプルデータ
                                DefaultDataCheck = "* -- 得意先名 --*"

                                ' There is no DispStyle assignment here, so this entry keeps the
                                ' Style_Disp value reset at the top of the pass.
                                List_ID = 2

                            ' No sample data is set here, so this item is stored with none.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_DenpyouSubKind
                                '　伝票種類

                                '　　初期設定
                                DefaultDispTxt = "伝票種類"

                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                List_ID = 3

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_AitesakiDenpyouNo
                                '　相手先伝票番号

                                '　　初期設定
                                DefaultDispTxt = "伝票番号"

                                '　　サンプルデータ
                                DefaultDataCheck = "9999999999"


                                List_ID = 4

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Day01
                                '　発注日

                                '　　初期設定
                                DefaultDispTxt = "発注日"

                                '　　サンプルデータ
                                DefaultDataCheck = "9999/99/99"

                                ' The date items here, at 156, and later share the same sample
                                ' text. It is copied into SampleData exactly as written, and this
                                ' method does not interpret it.
                                List_ID = 5

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Day02
                                '　納品予定日

                                '　　初期設定
                                DefaultDispTxt = "納品予定日"

                                '　　サンプルデータ
                                DefaultDataCheck = "9999/99/99"

                                List_ID = 6

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_IDCode
                                '　idコード

                                '　　初期設定
                                DefaultDispTxt = "IDコード"

                                '　　サンプルデータ
                                DefaultDataCheck = "* \CHK0-9 *"
                                ' List_ID jumps from 6 to 8 here because ID 7 goes to
                                ' Txt_SeikyuDay further down. List_ID follows its own numbering,
                                ' not the order of these cases or of the enumeration.
                                List_ID = 8

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_HyakatenCode
                                '　百貨店コード

                                '　　初期設定
                                DefaultDispTxt = "百貨店コード"

                                '　　サンプルデータ
                                DefaultDataCheck = "*\CHK0-9*"
                                ' Samples containing the \CHK0-9 marker are stored verbatim like
                                ' any other sample, and nothing in this method treats the marker
                                ' specially.
                                List_ID = 9

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_MiseCode
                                '　店コード

                                '　　初期設定
                                DefaultDispTxt = "店コード"

                                '　　サンプルデータ
                                DefaultDataCheck = "\CHK0-9"
                                List_ID = 10

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_HyakatenName
                                '　百貨店名

                                '　　初期設定
                                DefaultDispTxt = "百貨店名"

                                '　　サンプルデータ
                                DefaultDataCheck = "*- 百貨店名  -*"
                                List_ID = 11

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_SiireKeitai
                                '　仕入形態

                                '　　初期設定
                                DefaultDispTxt = "仕入形態"

                                '　　サンプルデータ
                                DefaultDataCheck = "SIRE\CHK0-9"
                                List_ID = 12

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_HinNo
                                '　品名№

                                '　　初期設定
                                DefaultDispTxt = "品別番号"

                                '　　サンプルデータ
                                DefaultDataCheck = "HINNO\CHK0-9"
                                List_ID = 13

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Field_A
                                '　A(百貨店用)

                                '　　初期設定
                                DefaultDispTxt = "A(百貨店用)"

                                '　　サンプルデータ
                                DefaultDataCheck = "A-\CHK0-9-------\CHK0-9"
                                ' Like the items around it, this entry is shown with Style_Disp
                                ' and carries a sample, but its DataCheck is still stored as
                                ' False.
                                List_ID = 14


                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Nefuda
                                '　値札

                                '　　初期設定
                                DefaultDispTxt = "値札"

                                '　　サンプルデータ
                                DefaultDataCheck = "N\CHK0-9"
                                List_ID = 15


                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TaxKind
                                '　税種

                                '　　初期設定
                                DefaultDispTxt = "税種"

                                '　　サンプルデータ
                                DefaultDataCheck = "TAXKIND---\CHK0-9"
                                List_ID = 16

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TorihikisakiCode
                                '　取引先コード

                                '　　初期設定
                                DefaultDispTxt = "取引先コード"

                                '　　サンプルデータ
                                DefaultDataCheck = "CUSTOMER-\CHK0-9"
                                ' List_ID skips 17 here because that ID is given to
                                ' Txt_NefudaHouhou below.
                                List_ID = 18

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_BR
                                '　Bｒ

                                '　　初期設定
                                DefaultDispTxt = "BR"

                                '　　サンプルデータ
                                DefaultDataCheck = "\CHK0-9"
                                List_ID = 19

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TorihikisakiName
                                '　取引先名

                                '　　初期設定
                                DefaultDispTxt = "取引先名"

                                '　　サンプルデータ
                                DefaultDataCheck = "CUSTOMER-NAME---\CHK0-9"
                                List_ID = 20

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_NouhinArea
                                '　納品場所

                                '　　初期設定
                                DefaultDispTxt = "納品場所"

                                '　　サンプルデータ
                                DefaultDataCheck = "NOUHIN-------\CHK0-9"
                                List_ID = 21

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_MisedashiArea
                                '　店出場所

                                '　　初期設定
                                DefaultDispTxt = "店出場所"

                                '　　サンプルデータ
                                DefaultDataCheck = "TENSYUTU-----\CHK0-9"
                                List_ID = 22

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_UribaArea
                                '　売場名

                                '　　初期設定
                                DefaultDispTxt = "売場名"

                                '　　サンプルデータ
                                DefaultDataCheck = "URIBA-NAME---\CHK0-9"
                                List_ID = 23

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Tantousya
                                '　担当者

                                '　　初期設定
                                DefaultDispTxt = "担当者"

                                '　　サンプルデータ
                                DefaultDataCheck = "TANTOUSYA----\CHK0-9"
                                List_ID = 24

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_NaisenTEL
                                '　内線番号

                                '　　初期設定
                                DefaultDispTxt = "内線電話"

                                '　　サンプルデータ
                                DefaultDataCheck = "NAISEN-------\CHK0-9"
                                List_ID = 25

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_NefudaHouhou
                                '　値札方法

                                '　　初期設定
                                DefaultDispTxt = "値札方法"

                                '　　サンプルデータ
                                DefaultDataCheck = "NEFUDA-----\CHK0-9"
                                ' This item takes List_ID 17 even though the case comes after the
                                ' one that assigns 25. It fills the gap left between Txt_TaxKind
                                ' (16) and Txt_TorihikisakiCode (18).
                                List_ID = 17

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Field_B
                                '　B欄

                                '　　初期設定
                                DefaultDispTxt = "B欄"
                                '　　サンプルデータ
                                DefaultDataCheck = "*---B\CHK0-9---*"
                                ' From this case on, most header cases relabel the entry as
                                ' Footer, and that value is written to HeaderStyle.
                                ' HeaderMeisaiName is reset at the top of each pass, so the
                                ' relabel applies to this entry only. The index range and
                                ' enumeration stay those of the header.
                                HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                List_ID = 26

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Field_C
                                '　c欄

                                '　　初期設定
                                DefaultDispTxt = "C欄"
                                '　　サンプルデータ
                                DefaultDataCheck = "*--- C\CHK0-9 ---*"
                                HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                List_ID = 27

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Field_D
                                '　d欄

                                '　　初期設定
                                DefaultDispTxt = "D欄"
                                '　　サンプルデータ
                                DefaultDataCheck = "*---- D\CHK0-9 ----*"
                                HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                                ' Field D gets ID 36, not 28. The total items that follow take IDs
                                ' 28 to 35, so in ID order D comes after them.
                                List_ID = 36

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TotalOderSuu
                                '　発注合計数

                                '　　初期設定
                                DefaultDispTxt = "発注合計数"
                                '　　サンプルデータ
                                DefaultDataCheck = "9999999"
                                HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                ' The totals from here through Txt_TotalTeiseiBaika are footer
                                ' items with numeric samples and sequential IDs 28 to 35. They
                                ' stay at the default Style_Disp.
                                List_ID = 28


                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TotalTeiseiSuu
                                '　訂正合計数

                                '　　初期設定
                                DefaultDispTxt = "訂正合計数"
                                '　　サンプルデータ
                                DefaultDataCheck = "9999999"
                                HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                List_ID = 29


                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TotalGenka
                                '　原価金額合計

                                '　　初期設定
                                DefaultDispTxt = "原価金額合計"
                                '　　サンプルデータ
                                DefaultDataCheck = "9999999999"
                                HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                List_ID = 30

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TotalTax
                                '　税額

                                '　　初期設定
                                DefaultDispTxt = "税額"
                                '　　サンプルデータ
                                DefaultDataCheck = "9999999999"
                                HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                List_ID = 31

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TotalTeiseiGenka
                                '　訂正原価金額合計

                                '　　初期設定
                                DefaultDispTxt = "訂正原価合計"
                                '　　サンプルデータ
                                DefaultDataCheck = "9999999999"
                                HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                List_ID = 32


                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TotalBaika
                                '　売価金額

                                '　　初期設定
                                DefaultDispTxt = "売価金額合計"
                                '　　サンプルデータ
                                DefaultDataCheck = "9999999999"
                                HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                List_ID = 33

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TotalNoTax
                                '　税抜き金額

                                '　　初期設定
                                DefaultDispTxt = "税抜金額"
                                '　　サンプルデータ
                                DefaultDataCheck = "9999999999"
                                HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                List_ID = 34

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TotalTeiseiBaika
                                '　訂正売価金額合計

                                '　　初期設定
                                DefaultDispTxt = "訂正売価合計"
                                '　　サンプルデータ
                                DefaultDataCheck = "9999999999"
                                HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                List_ID = 35


                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_SeikyuDay
                                '　請求日

                                '　　初期設定
                                DefaultDispTxt = "請求日"
                                '　　サンプルデータ
                                DefaultDataCheck = "9999/99/99"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                HeaderMeisaiName = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                ' This is the only footer item that is also set to
                                ' Style_NotDispPerfect. Its ID 7 fills the gap between Txt_Day02
                                ' (6) and Txt_IDCode (8).
                                List_ID = 7

                            ' These tax items set no sample and leave HeaderMeisaiName alone.
                            ' Unlike the totals above, they are stored as header items, with no
                            ' sample.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TaxGenkaKin1
                                '　原価金額内税額1

                                '　　初期設定
                                DefaultDispTxt = "原価又は訂正原価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                ' The six tax items take IDs 37 to 42, continuing after Field D's
                                ' 36.
                                List_ID = 37

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TaxGenkaKin2
                                '　原価金額内税額2

                                '　　初期設定
                                DefaultDispTxt = "原価又は訂正原価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 38

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TaxGenkaKin3
                                '　原価金額内税額3

                                '　　初期設定
                                DefaultDispTxt = "原価又は訂正原価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 39

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TaxBaikaKin1
                                '　売価金額内税額1

                                '　　初期設定
                                DefaultDispTxt = "売価金額又は訂正売価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 40

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TaxBaikaKin2
                                '　売価金額内税額2

                                '　　初期設定
                                DefaultDispTxt = "売価金額又は訂正売価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 41

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TaxBaikaKin3
                                '　売価金額内税額3

                                '　　初期設定
                                DefaultDispTxt = "売価金額又は訂正売価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 42

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_DenpyouPrint
                                '　発行フラグ

                                '　　初期設定
                                DefaultDispTxt = "発行フラグ"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                ' The remaining header items up to ID 46 are all set to
                                ' Style_NotDispPerfect. Of these, only the update date carries a
                                ' sample.
                                List_ID = 43

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_DenpyouWriteStyle
                                '　伝票の書き込みスタイル

                                '　　初期設定
                                DefaultDispTxt = "伝票の書き込みスタイル"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 44

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_MeisaiID
                                '　明細ID

                                '　　初期設定
                                DefaultDispTxt = "明細ID"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 45

                            Case NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_DataInputLastDay
                                '　データ更新日

                                '　　初期設定
                                DefaultDispTxt = "更新日"

                                '　　サンプルデータ
                                DefaultDataCheck = "9999/99/99"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                ' ID 46 is the highest header item ID assigned by these cases.
                                List_ID = 46

                        End Select

                    ' Detail positions use a separate enumeration, and their IDs restart at 0,
                    ' overlapping the header IDs. In the stored entries only HeaderStyle separates
                    ' a detail ID from the same header ID.
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                        '　明細
                        Select Case CType(HeaderMeisaiNo, NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex)

                            ' The first detail item is set to Style_NotDispPerfect and takes
                            ' detail ID 0.
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_DAtamagaki_LinkNo
                                '　伝票ID

                                '　　初期設定
                                DefaultDispTxt = "伝票ID"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 0

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GyouNo
                                '　行№

                                '　　初期設定
                                DefaultDispTxt = "行番号"

                                ' This item sets no sample and no DispStyle, so it is stored as
                                ' displayed with no sample.
                                List_ID = 1
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Goods_LinkNo
                                '　商品№

                                '　　初期設定
                                DefaultDispTxt = "商品№"

                                '　　サンプルデータ
                                DefaultDataCheck = "99999999"

                                List_ID = 2

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GoodsCode
                                '　商品コード

                                '　　初期設定
                                DefaultDispTxt = "商品コード"

                                '　　サンプルデータ
                                DefaultDataCheck = "* -- 商品コード(\CHK0-9) -- *"

                                ' Detail IDs run in case order from 0 to 23 with no gaps, unlike
                                ' the header IDs.
                                List_ID = 3

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_HinName
                                '　品名

                                '　　初期設定
                                DefaultDispTxt = "品名"

                                '　　サンプルデータ
                                DefaultDataCheck = "*--品名(\CHK0-9)--*"

                                List_ID = 4

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_OderSuu
                                '　発注数量

                                '　　初期設定
                                DefaultDispTxt = "発注数量"

                                '　　サンプルデータ
                                DefaultDataCheck = "999999"

                                List_ID = 5

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Unit
                                '　単位

                                '　　初期設定
                                DefaultDispTxt = "単位"

                                '　　サンプルデータ
                                DefaultDataCheck = "個"

                                ' The sample here is a literal word rather than a digit pattern,
                                ' and it is stored as written.
                                List_ID = 6

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TeiseiSuu
                                '　訂正数量

                                '　　初期設定
                                DefaultDispTxt = "訂正数量"

                                '　　サンプルデータ
                                DefaultDataCheck = "999999"

                                List_ID = 7

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Syougou
                                '　照合　

                                '　　初期設定
                                DefaultDispTxt = "照合"

                                '　　サンプルデータ
                                DefaultDataCheck = "*-\CHK0-9-*"

                                List_ID = 8

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GenkaTanka
                                '　原単価　

                                '　　初期設定
                                DefaultDispTxt = "原単価"

                                '　　サンプルデータ
                                DefaultDataCheck = "99999999999"

                                List_ID = 9

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TeiseiGenkaKin
                                '　訂正原価金額

                                '　　初期設定
                                DefaultDispTxt = "訂正原価金額"

                                '　　サンプルデータ
                                DefaultDataCheck = "999999999"

                                List_ID = 10

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GenkaKin
                                '　原価金額

                                '　　初期設定
                                DefaultDispTxt = "原価金額"

                                '　　サンプルデータ
                                DefaultDataCheck = "999999999"

                                List_ID = 11

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_BaikaTanka
                                '　売単価

                                '　　初期設定
                                DefaultDispTxt = "売単価"

                                '　　サンプルデータ
                                DefaultDataCheck = "999999999"

                                List_ID = 12

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TeiseiBaikaKin
                                '　訂正売価金額

                                '　　初期設定
                                DefaultDispTxt = "訂正売価金額"

                                '　　サンプルデータ
                                DefaultDataCheck = "999999999"

                                List_ID = 13

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_BaikaKin
                                '　売価金額

                                '　　初期設定
                                DefaultDispTxt = "売価金額"

                                '　　サンプルデータ
                                DefaultDataCheck = "999999999"

                                List_ID = 14

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Bikou
                                '　備考　

                                '　　初期設定
                                DefaultDispTxt = "明細備考"

                                '　　サンプルデータ
                                DefaultDataCheck = "*MB\CHK0-9*"

                                List_ID = 15

                            ' These six tax items reuse the header tax labels but take detail IDs
                            ' 16 to 21. None of them sets a sample, and all are set to
                            ' Style_NotDispPerfect.
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxGenkaKin1
                                '　原価金額内税額1

                                '　　初期設定
                                DefaultDispTxt = "原価又は訂正原価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 16

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxGenkaKin2
                                '　原価金額内税額2

                                '　　初期設定
                                DefaultDispTxt = "原価又は訂正原価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 17

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxGenkaKin3
                                '　原価金額内税額3

                                '　　初期設定
                                DefaultDispTxt = "原価又は訂正原価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 18

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxBaikaKin1
                                '　売価金額内税額1

                                '　　初期設定
                                DefaultDispTxt = "売価金額又は訂正売価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 19

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxBaikaKin2
                                '　売価金額内税額2

                                '　　初期設定
                                DefaultDispTxt = "売価金額又は訂正売価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 20

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_TaxBaikaKin3
                                '　売価金額内税額3

                                '　　初期設定
                                DefaultDispTxt = "売価金額又は訂正売価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                List_ID = 21

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Memo
                                'メモ

                                '　　初期設定
                                DefaultDispTxt = "メモ"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                ' The memo is set to Style_NotDispPerfect and carries no sample.
                                List_ID = 22

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_DataInputLastDay
                                'データ更新日 

                                '　　初期設定
                                DefaultDispTxt = "更新日"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect

                                ' ID 23 is the highest detail ID. Detail positions not covered by
                                ' these 24 cases fall through with the previous pass's name and
                                ' ID.
                                List_ID = 23

                        End Select

                End Select

                ' This is raised before the slot is read so that the -1 start maps to index 0.
                ' Cls_ItemList must already hold at least MaxCol slots, because this method never
                ' resizes it.
                List_ItemNo = List_ItemNo + 1

                '　すでにリストが初期化されている場合は何もしない
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(List_ItemNo) Is Nothing Then
                    ' A slot that already holds an entry is reused, and every field written below
                    ' replaces its old value. Calling this method again on the same object
                    ' therefore refreshes the same entries instead of adding new ones. A new
                    ' object is created only for an empty slot.
                    ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(List_ItemNo) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                '　各項目を設定
                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(List_ItemNo)

                    '　項目名/CSV出力無しフラグ
                    .Name = DefaultDispTxt

                    '　見本データ
                    .SampleData = DefaultDataCheck

                    '　ControlのID(ヘッダー/明細通し)
                    .ID = i

                    '　Controlのスタイル
                    .CtrlStyle = CtrlName

                    '　Controlのインデックス
                    .CtrlIndex = CInt(CtrlIndex(CType(CtrlName, Integer)))

                    '　見出しか明細情報か
                    .HeaderStyle = HeaderMeisaiName

                    '　InputCSV767に記載されている項目ID
                    .HeaderStyleCtrlIndex = List_ID

                    '　ユーザーがデータを変更できるか、また必須項目であるか？
                    .DispStyle = DispStyle

                    '　データをチェックする必要があるか
                    .DataCheck = DefaultDataChanged

                    '　Controlの名前書き込み用インデックス
                    CtrlIndex(CType(CtrlName, Integer)) += 1

                End With

                ' i reaching MaxCol is the loop's normal exit, and an exception is the only other
                ' way out. Without this step the loop would never end.
                i += 1
            Loop

        Catch ex As Exception

        End Try
    End Sub

End Module
