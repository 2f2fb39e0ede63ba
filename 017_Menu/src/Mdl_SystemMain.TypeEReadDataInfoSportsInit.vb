' Builds the in-memory setup for the sports sales slip kind: its print variants, run entries, CSV
' read formats, and the item table that maps header and detail fields to text boxes. Init_Sports
' runs the whole chain for one slip-kind control object. It fills shared module state: the sports
' slip instance, the header and detail data holders, and the run-info slot at index 8. It then
' creates one print entry per variant name and prepares two read formats: an initial-value format,
' and a working format loaded from the last variant's printer folder. Init_ReadDataInfo_TypeE
' separately fills a read-data object's item list from the Type E header and detail field counts.
' Both routines end in a Catch with no body, so an exception partway through leaves the objects
' partly filled and the caller gets no error.
#Region "Option"
Option Explicit On
#End Region
#Region "Imports"
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Xml
Imports Menu.NSDUriageDenpyou
Imports Menu.NSDClass
Imports NSDParentsID
#End Region


Partial Module Mdl_SystemMain

        '制作スポーツ統一伝票


#Region "伝票フォームのマスタファイル値初期化関数宣言"

#Region "1.売上伝票の初期化処理"
    '********************************************************[2019/07/04] スポーツ統一伝票の登録処理を作成*********************************************************
    Public Sub Init_ReadDataInfo_TypeE(ByRef ClsRef_ReadFileInfo As NSD_Denpyo_ReadData_Info)


        ' Fills ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList with one entry
        ' per header slot and per detail slot of the Type E layout. Each entry gets a name, a
        ' sample value, a header, detail or footer role, a display style and an index within its
        ' role. Empty slots get a new item; existing items are overwritten in place. An index past
        ' the end of the list raises an exception, which the Catch absorbs, so the fill simply
        ' stops there.
        Try
            Dim SetItemKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
            Dim SetItemKind_Tbl_Uriage As NSDSystemTable.TableNo
            Dim SetItemKind_Tbl_Meisai As NSDSystemTable.TableNo
            Dim TablefldMaxCount As Integer
            Dim DenpyouMeisaiFldCount As Integer
            Dim DI_Item_Count As Integer


            ' The same Type E kind value selects the columns in both field-count lookups: one for
            ' the sales slip table and one for the detail table.
            SetItemKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E
            SetItemKind_Tbl_Uriage = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            SetItemKind_Tbl_Meisai = NSDSystemTable.TableNo.Tbl_UriageMeisai

            '一応、明細の項目数だけは取得しておく（フォーマットの都合上、ヘッダーやフッターと一緒にしておく必要ありって話）
            TablefldMaxCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(SetItemKind_Tbl_Uriage, CType(SetItemKind, Integer), NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Both counts use Style_All and Style_Normal. Each count is then used as the highest
            ' index of its part, not as a size, so header slots run from 0 to TablefldMaxCount
            ' inclusive.
            DenpyouMeisaiFldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(SetItemKind_Tbl_Meisai, CType(SetItemKind, Integer), NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' The +2 adds the index-0 slot of each part, because each count is the top index of
            ' its range. Example: counts of 30 and 20 give 52 items. Cnt 0 to 30 covers the header
            ' (31 slots), and Cnt 31 to 51 covers the detail, with Mno 0 to 20 (21 slots).
            DI_Item_Count = TablefldMaxCount + DenpyouMeisaiFldCount + 2
            ' The display count is the highest item index, not the item total; with 52 items it is
            ' set to 51.
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = DI_Item_Count - 1

            Dim Cnt As Integer
            Dim Mno As Integer
            ' IdNo starts at -1, so a first item that matches no Case is stored with
            ' HeaderStyleCtrlIndex -1.
            Dim IdNo As Integer = -1
            ' DataInfoIDNo is raised once per pass before it is used, so it always equals Cnt and
            ' addresses the same slot that .ID records.
            Dim DataInfoIDNo As Integer = -1

            Dim DefalutData As String = Nothing
            Dim NameData As String = Nothing
            Dim DefaultCheck As Boolean = False
            ' CtrlStyle is never changed in this routine, so every item is stored as a TextBox and
            ' only one counter in CtrlStyleCount ever moves.
            Dim CtrlStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' Running count per control style, indexed by the style's integer value, with five
            ' slots (0 to 4). The slots start as Nothing, which CInt turns into 0, so the first
            ' TextBox gets CtrlIndex 0.
            Dim CtrlStyleCount(4) As Object
            Dim HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            Dim DispStyle As NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp

            ' Each pass maps one flat item index to either the header part or the detail part,
            ' picks a name and sample by the matching field enum, then writes the item.
            For Cnt = 0 To DI_Item_Count - 1
                '項目データ毎の初期化(DI = DataInfoの略)

                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
                ' DispStyle, DefalutData and DefaultCheck return to their defaults for each item.
                ' NameData and IdNo carry over, so a Case that leaves one unset keeps the previous
                ' item's value, and an index with no matching Case takes both from the item before
                ' it.
                DefaultCheck = False
                ' Cases that set no sample, such as the hidden control fields, leave SampleData as
                ' Nothing.
                DefalutData = Nothing

                '項目名と初期値の設定

                If (Cnt >= 0 And Cnt <= TablefldMaxCount) Then

                    ' In the header part the flat index is used directly as the header field enum
                    ' value.
                    Mno = Cnt
                    HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                Else
                    ' Detail numbering restarts at 0 right after the last header slot. With
                    ' TablefldMaxCount 30, Cnt 31 gives Mno 0 and Cnt 35 gives Mno 4.
                    Mno = Cnt - (TablefldMaxCount + 1)
                    HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End If

                ' On entry HeaderStyle can only be Header or Meisai, because the If above sets one
                ' of them. Style_Footer is assigned only inside the header cases, so the Footer
                ' alternative of this Case never matches on entry.
                Select Case HeaderStyle
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, _
                         NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer        '当面テーブルのEもCもヘッダー読み

                        ' IdNo is set per field and stored as HeaderStyleCtrlIndex. It does not
                        ' follow Mno or the order of the cases: CD takes 17, and the case after it
                        ' takes 5.
                        Select Case CType(Mno, NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex)
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_JisyaDenpyouNo 'HEADヘッダーの10番目
                                NameData = "自社伝票№"
                                ' The in-house slip number is the only header item here that is
                                ' both Style_NotDispPerfect and given IdNo 0 with no sample value.
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 0
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_CustomerLinkNo
                                '得意先№

                                NameData = "得意先№"
                                ' Each DefalutData string becomes the item's SampleData. The digit
                                ' runs and framed labels give each field its own sample width.
                                DefalutData = "99999"
                                IdNo = 1
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_CustomerName
                                '得意先名
                                NameData = "得意先名"
                                DefalutData = "* -------- 得意先名 -------- *"
                                IdNo = 2
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_DenpyouSubKind
                                '伝票種類(当面CとEの２つ前)
                                NameData = "伝票種類"
                                IdNo = 3
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_AitesakiDenpyouNo
                                '伝票番号()
                                NameData = "伝票番号"
                                DefalutData = "9999999999"
                                IdNo = 4
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_CD                 '（新規項目20191202 追加、仮置き
                                NameData = "CD(チェックデジット)"
                                DefalutData = "99"
                                ' CD sits between slip number (4) and ship date (5) in case order
                                ' but takes IdNo 17, after the shop fields 15 and 16.
                                IdNo = 17
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_Day01
                                '出荷日(当面Cの日付)
                                NameData = "出荷日"
                                DefalutData = "9999/99/99"
                                IdNo = 5
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_SeikyuMonth
                                NameData = "請求月"
                                DefalutData = "99"
                                IdNo = 11

                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_OderNo
                                NameData = "発注№"
                                DefalutData = "999999999"
                                IdNo = 13
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_OderName
                                NameData = "発注者"
                                DefalutData = "*発注者 *"
                                IdNo = 12
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TokuisakiName
                                '得意先（当面C)
                                NameData = "得意先"
                                DefalutData = "* -------- 得意先 -------- *"
                                IdNo = 7
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_NouhinArea
                                NameData = "納品場所"
                                DefalutData = "* -------- 納品場所 -------- *"
                                IdNo = 8
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TorihikisakiCode
                                NameData = "取引先コード"
                                DefalutData = "9999999999"
                                IdNo = 9
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TorihikisakiName
                                NameData = "取引先"
                                DefalutData = "* ----- 取引先 ----- *"
                                IdNo = 10
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_NouhinKbn
                                NameData = "納品区分"
                                DefalutData = "*NKB*"
                                IdNo = 14

                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_OderShopCode
                                NameData = "発注店コード"
                                DefalutData = "*HCode*"
                                IdNo = 15
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_OderShopName
                                NameData = "発注店名"
                                DefalutData = "* -- 発注店名 -- *"
                                IdNo = 16
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_Tekiyo
                                '摘要
                                NameData = "摘要"
                                DefalutData = "* --------------- 摘要 ---------------- *"
                                ' From the summary field onward, cases switch HeaderStyle to
                                ' Style_Footer. These items come from the header index range but
                                ' are stored with the footer role.
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IdNo = 18

                                '下から順に作る

                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TotalSuu
                                NameData = "合計数量"
                                DefalutData = "999999"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IdNo = 19
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TotalKin
                                NameData = "合計金額"
                                DefalutData = "9999999999"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IdNo = 20
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_JuryoukakuninCode
                                NameData = "受領確認コード"
                                DefalutData = "999999999999"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IdNo = 21
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_JuryoukakuninName
                                NameData = "受領確認者"
                                DefalutData = "*受領確認者*"
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IdNo = 22

                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_SeikyuDay
                                NameData = "請求日"
                                DefalutData = "9999/99/99"
                                ' The billing day is both a footer item and Style_NotDispPerfect.
                                ' Its IdNo of 6 fills the gap between the ship date (5) and the
                                ' customer (7).
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IdNo = 6

                            ' The six tax amounts keep the Header role assigned before the Select,
                            ' unlike the footer fields above them. They carry no sample and take
                            ' IdNo 23 to 28.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TaxGenkaKin1
                                NameData = "原価又は訂正原価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 23
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TaxGenkaKin2
                                NameData = "原価又は訂正原価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 24
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TaxGenkaKin3
                                NameData = "原価又は訂正原価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 25
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TaxBaikaKin1
                                NameData = "売価金額又は訂正売価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 26
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TaxBaikaKin2
                                NameData = "売価金額又は訂正売価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 27
                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_TaxBaikaKin3
                                NameData = "売価金額又は訂正売価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 28

                                '当面EとCだけで終わらせる

                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_DenpyouPrint
                                '伝票書き込み件数(2個目の行に数字が入っているので)
                                NameData = "発行フラグ"
                                ' The four control fields from here on (issue flag, write style,
                                ' detail ID, update day) are all Style_NotDispPerfect and continue
                                ' the IdNo sequence at 29 to 32.
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 29

                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_DenpyouWriteStyle
                                '伝票の書き込みスタイル
                                NameData = "伝票の書き込みスタイル"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 30

                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_MeisaiID
                                NameData = "明細ID"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 31

                            Case NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex.Txt_DataInputLastDay
                                NameData = "更新日"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 32   '仮置き

                        End Select
                    ' Detail items start their own IdNo sequence at 0, independent of the header
                    ' numbering.
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai '明細データ


                        ' Mno is read as the Type E detail enum, so detail field 0 is the first
                        ' slot after the header range.
                        Select Case CType(Mno, NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex)
                            ' The link to the slip head is the first detail field, stored with
                            ' IdNo 0 and Style_NotDispPerfect.
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_DAtamagaki_LinkNo
                                NameData = "伝票ID"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 0

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_GyouNo
                                NameData = "行番号"
                                DefalutData = "9"
                                IdNo = 1
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Goods_LinkNo
                                '商品№
                                NameData = "商品№"
                                DefalutData = "99999"
                                IdNo = 2
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_OderNo
                                NameData = "発注№"
                                DefalutData = "99999999"
                                IdNo = 3
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_GoodsCode
                                NameData = "商品コード"
                                DefalutData = "*商品コード*"
                                IdNo = 4
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_GoodsName
                                '商品名(当面C)
                                NameData = "商品名"
                                DefalutData = "* ------ 商品名 ------ *"
                                IdNo = 5
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_KataBan
                                NameData = "型番"
                                DefalutData = "* -------- 型番 ------ *"
                                IdNo = 6
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Suu
                                '数量
                                NameData = "数量"
                                DefalutData = "999999"
                                IdNo = 7
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Tanka
                                '単価(当面Cでは原価)
                                NameData = "単価"
                                DefalutData = "999999999"
                                IdNo = 8
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Kin
                                '金額(当面Cは原価金額)
                                NameData = "金額"
                                DefalutData = "9999999999"
                                IdNo = 9
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_MeisaiCheck
                                NameData = "明細チェック"
                                DefalutData = "9"
                                IdNo = 10
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Tekiyo
                                NameData = "明細摘要"
                                ' In a VB string literal the backslash is an ordinary character,
                                ' so this sample is stored exactly as written.
                                DefalutData = "*--(\CHK0-9)--*"
                                IdNo = 11
                            ' The detail tax amounts mirror the header tax fields but take detail
                            ' IdNo 12 to 17.
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxGenkaKin1
                                NameData = "原価又は訂正原価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 12
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxGenkaKin2
                                NameData = "原価又は訂正原価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 13
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxGenkaKin3
                                NameData = "原価又は訂正原価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 14
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxBaikaKin1
                                NameData = "売価金額又は訂正売価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 15
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxBaikaKin2
                                NameData = "売価金額又は訂正売価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 16
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_TaxBaikaKin3
                                NameData = "売価金額又は訂正売価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 17
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Memo
                                NameData = "メモ"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IdNo = 18

                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_DataInputLastDay
                                NameData = "更新日"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ' The update day is the last detail case (IdNo 19). Detail slots
                                ' beyond the cases listed keep the previous item's name and IdNo.
                                IdNo = 19

                        End Select

                End Select

                DataInfoIDNo = DataInfoIDNo + 1 'データ用カウント

                '管理項目が無いとき
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(DataInfoIDNo) Is Nothing Then
                    ' A new item is created only for an empty slot. An existing item object is
                    ' kept, and every field below is overwritten.
                    ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(DataInfoIDNo) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                '構造体に設定
                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(DataInfoIDNo)
                    .Name = NameData
                    .SampleData = DefalutData
                    ' .ID holds the flat index Cnt, while HeaderStyleCtrlIndex holds the per-part
                    ' IdNo. A header item and a detail item can therefore both have 0 as their
                    ' part index.
                    .ID = Cnt
                    .CtrlStyle = CtrlStyle                                      '基本TextBox
                    ' CtrlIndex is the number of earlier items with the same control style.
                    ' Because every item here is a TextBox, it ends up equal to Cnt.
                    .CtrlIndex = CInt(CtrlStyleCount(CInt(CtrlStyle)))          'TextBoxは0から
                    .HeaderStyle = HeaderStyle
                    .HeaderStyleCtrlIndex = IdNo
                    .DispStyle = DispStyle
                    ' DataCheck is always False here, because DefaultCheck is reset on each pass
                    ' and no case sets it.
                    .DataCheck = DefaultCheck

                End With
                '次へ

                CtrlStyleCount(CInt(CtrlStyle)) += 1           'TextBoxは０から始まる
            Next Cnt

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Sets up ClsRef_DKind as the sports slip kind, using shared module objects that are created
    ''' on first use. The print setup runs only while Cls_PrintInfo is Nothing. StrVal_ImageFileName
    ''' needs at least 18 entries, because variants 0 and 1 read indexes 16 and 17.
    ''' </summary>
    Public Sub Init_Sports(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal StrVal_ImageFileName() As String)

        ' The helper is declared outside the Try so that Finally can clear it on every path.
        Dim ClsDenpyouInfo As NSD_DenpyoDataInfo = Nothing
        Try
            Dim Denpyou_Kind As Integer
            Dim CsvFileName As String
            Dim PrinterFileName As String

            ClsDenpyouInfo = New NSD_DenpyoDataInfo

            Dim TableNo As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND

            TableNo = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
            ' Kind 8 is both the slot index in ClsPub_Denpyou_PRunInfo and the kind passed to the
            ' field-count lookups below. The same value reaches Init_DenpyouPRunInfo.
            Denpyou_Kind = 8

            ' The shared sports slip instance is created once and reused by later calls. Its
            ' read-structure folder is copied into the kind info before Init_DenpyouKind runs.
            If ClsPub_UriageDenpyou_Sports Is Nothing Then
                ClsPub_UriageDenpyou_Sports = New NSDUriageDenpyou.NSDUriage_Sport
            End If

            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Sports.DenpyoReadStructureInformationFolder
            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
            ' Init_DenpyouKind is called only after the folder, kind and credit style are set on
            ' ClsRef_DKind.
            Init_DenpyouKind(ClsRef_DKind)

            ' The shared header and detail holders are created only when missing, so data already
            ' held from an earlier call stays.
            If ClsPub_UriageDenpyou_Header_Sports_Data Is Nothing Then ClsPub_UriageDenpyou_Header_Sports_Data = New NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info
            If ClsPub_UriageDenpyou_Meisai_Sports_Data Is Nothing Then
                ' Eight detail rows are allocated (indexes 0 to 7), and each gets its own object
                ' in the loop below.
                ReDim ClsPub_UriageDenpyou_Meisai_Sports_Data(8 - 1)

                For Cnt As Integer = 0 To ClsPub_UriageDenpyou_Meisai_Sports_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_Sports_Data(Cnt) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info
                Next

            End If

            '変数初期化
            PrinterFileName = Nothing


            'ヘッダーフォーム
            If ClsRef_DKind.Cls_PrintInfo Is Nothing Then

                '一旦、印刷用のルーチン等を有効化する
                Init_DenpyouPRunInfo(Denpyou_Kind)

                '該当伝票の種類総数を取得
                Dim _List As ArrayList = ClsDenpyouInfo.GetDenpyouExclusiveName(TableNo, False)

                ' Both arrays are sized from the variant-name list. An empty list makes ReDim
                ' produce zero-length arrays, so the loop does not run and PrinterFileName stays
                ' Nothing.
                ReDim ClsRef_DKind.Cls_PrintInfo(_List.Count - 1)
                ' This kind's run-info slot gets one entry per variant, in the same order as
                ' Cls_PrintInfo, so index Cnt refers to the same variant in both.
                ReDim ClsPub_Denpyou_PRunInfo(Denpyou_Kind).Cls_RunInfo(_List.Count - 1)

                '伝票情報総数分回す
                For Cnt As Integer = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1


                    Dim _UriItem As NSDUriageDenpyou.NSDUriage_Sport
                    Dim PItem As NSDPrinterInfo

                    ' A fresh print entry is made per variant, so this block always starts from
                    ' empty layout and setting lists.
                    ClsRef_DKind.Cls_PrintInfo(Cnt) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo

                    '最低８つ分の領域だけは確保しておく（もしも運用中に後で増やすのであれば初期化してやることとする
                    With ClsRef_DKind.Cls_PrintInfo(Cnt)

                        If .Cls_PPI_InitData Is Nothing Then .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                        ' ReDim Preserve to 11 gives pattern slots 0 to 10 in both the layout list
                        ' and the setting list. The inner loop reads one layout and one setting
                        ' per slot.
                        ReDim Preserve .Cls_PPI_List(11 - 1)
                        ReDim Preserve .Cls_Printer_SettingInfoList(11 - 1)

                        '最低限の初期化
                        _UriItem = New NSDUriageDenpyou.NSDUriage_Sport
                        ' A new slip instance is tied to variant Cnt here; this decides which
                        ' PrinterInformationFolder the pattern files are read from.
                        _UriItem.Init_DenpyouStyleNo(Cnt)

                        ' The paper name joins a fixed prefix to the variant name from the list.
                        ' The run entry below repeats the same text.
                        .Str_PaperName = "スポーツ統一伝票 " & _List(Cnt)

                        .Str_PrinterInformationFolder = _UriItem.PrinterInformationFolder
                        ' This keeps the folder of the last variant. After the loop it becomes the
                        ' CSV file name for the working format. When the print setup is skipped on
                        ' a later call, it is taken from the last variant.
                        PrinterFileName = .Str_PrinterInformationFolder
                        ' A new reader is used for each variant and is dropped again after its
                        ' patterns are read.
                        PItem = New NSDPrinterInfo

                        '標準パターンの取得よう
                        Using StdPatten As New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo

                            '初期値のシートは保存しておく
                            _UriItem.Init_Item(.Cls_PPI_InitData, Cnt)

                            ' For each pattern: fill the layout with the slip defaults, read the
                            ' pattern's layout and its printer setting from the variant folder,
                            ' then name both from the standard pattern names. The layout and
                            ' setting at one index therefore always share a name.
                            For jCnt As Integer = 0 To .Cls_PPI_List.Length - 1
                                _UriItem.Init_Item(.Cls_PPI_List(jCnt), Cnt)
                                ''パターン毎の
                                ''Printer_Layout_jCnt.xml
                                PItem.ReadInfo_PrinterLayOut(_UriItem.PrinterInformationFolder, jCnt, .Cls_PPI_List, .Cls_PPI_InitData, Mdl_NSDSystemCommonInformation.BlnPub_ResetStarting)

                                ''Printer_Setting_jCnt.Xml
                                .Cls_Printer_SettingInfoList(jCnt) = New NSDPrinterInfo.SettingInfo
                                ' A new SettingInfo is placed at jCnt before the read, so the
                                ' reader works on an existing object in the list. The reset flag
                                ' is passed through unchanged.
                                PItem.ReadInfo_PrinterSetting(_UriItem.PrinterInformationFolder, jCnt, .Cls_Printer_SettingInfoList, Mdl_NSDSystemCommonInformation.BlnPub_ResetStarting)
                                .Cls_PPI_List(jCnt).Str_Name = StdPatten.GetStdPattenName(jCnt)
                                .Cls_Printer_SettingInfoList(jCnt).Str_Name = StdPatten.GetStdPattenName(jCnt)
                            Next

                        End Using

                        ' The reader reference is cleared after all 11 patterns of this variant
                        ' are read.
                        PItem = Nothing

                    End With

                    '実行ファイルの設定
                    ClsPub_Denpyou_PRunInfo(Denpyou_Kind).Cls_RunInfo(Cnt) = New NSDPrinterInfo.RunInfoEntry
                    With ClsPub_Denpyou_PRunInfo(Denpyou_Kind).Cls_RunInfo(Cnt)
                        .Str_DenpyouPaperName = "スポーツ統一伝票 " & _List(Cnt)
                        ' The picture array has one element. For variants other than 0 and 1 that
                        ' element stays Nothing.
                        .Str_DenpyouPictureFileName = New String(0) {}
                        ' Only variants 0 and 1 get paper sizes, rotation, the back reference and
                        ' a picture. Any further variant keeps its default values.
                        Select Case Cnt
                            Case 0
                                ' Paper and picture are both 12 by 5 inches with no rotation.
                                .Sng_PaperSize_Inch_Width = 12.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 12.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                ' Obj_Info points back to the kind info, so a run entry can reach
                                ' its slip kind.
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(16) '制作スポーツ伝票
                            Case 1
                                .Sng_PaperSize_Inch_Width = 12.0!
                                .Sng_PaperSize_Inch_Height = 5.0!
                                .Sng_Picture_PaperSize_Inch_Width = 12.0!
                                .Sng_Picture_PaperSize_Inch_Height = 5.0!
                                .Sng_ImageRotate = 0.0!
                                .Obj_Info = ClsRef_DKind
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(17) '納品スポーツ伝票
                        End Select

                    End With

                Next


            ElseIf ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                ' On a later call, the working CSV name again comes from the last variant's
                ' folder, matching the file the first call used.
                PrinterFileName = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
            End If

            ' The kind info takes this kind's run-info slot, which holds the entries filled above
            ' or by an earlier call.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(Denpyou_Kind)
            'フォーマット用のCSV記録書き込み文字数を取得

            Dim TableNo_UriageDenpyou As NSDSystemTable.TableNo
            Dim TableNo_UriageMeisai As NSDSystemTable.TableNo
            Dim TableNo_Tekiyou As NSDSystemTable.TableNo

            TableNo_UriageDenpyou = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            TableNo_UriageMeisai = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' The summary count uses Tbl_Unknown. Whatever it returns is added to FieldCount
            ' unchanged.
            TableNo_Tekiyou = NSDSystemTable.TableNo.Tbl_Unknown
            Dim FldMaxCunt_Uriage As Integer
            Dim FldMaxCunt_Meisai As Integer
            Dim FldMaxCunt_Tekiyou As Integer
            Dim MaxMeisaiCount As Integer

            ' These counts use Style_TextBoxCount, whereas Init_ReadDataInfo_TypeE uses Style_All
            ' for its counts.
            FldMaxCunt_Uriage = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_UriageDenpyou, Denpyou_Kind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            FldMaxCunt_Meisai = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_UriageMeisai, Denpyou_Kind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            FldMaxCunt_Tekiyou = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Tekiyou, Denpyou_Kind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' The number of detail rows per slip comes from the sports header kind, with 0 as the
            ' second argument.
            MaxMeisaiCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(TableNo, 0)

            ' FieldCount is the number of text boxes on a full slip: header fields, plus detail
            ' fields times the number of detail rows, plus summary fields. Example: 20 header, 12
            ' per row, 8 rows and 0 summary give 20 + 96 + 0 = 116.
            Dim FieldCount As Integer

            'フォーマット番号10番:請求シートの場合はちょっと項目数がおかしくなるので(ややこし過ぎる（ため)、そのまま表示するだけとして考え、項目数に関してはダミーにしておく
            FieldCount = FldMaxCunt_Uriage + FldMaxCunt_Meisai * MaxMeisaiCount + FldMaxCunt_Tekiyou


            '読込みスタイルで、フォーム項目作成方法が異なります
            '初期値ファイルフォーマット用意
            For Index As Integer = 0 To 1

                ' On each pass, ReadFileInfo refers to one of the kind info's two read objects:
                ' the initial-value object on pass 0 and the working object on pass 1.
                Dim ReadFileInfo As NSD_Denpyo_ReadData_Info


                ' The variable is cleared on each pass so that no reference carries over from the
                ' previous pass.
                ReadFileInfo = Nothing
                Select Case Index
                    Case 0
                        ' Pass 0 creates the initial-value read object if it is missing. It reads
                        ' no CSV file, so CsvFileName is Nothing.
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ReadFileInfo = ClsRef_DKind.Cls_Read_InitFileInfo
                        CsvFileName = Nothing
                    Case 1

                        ' Pass 1 creates the working read object if it is missing, and reads from
                        ' the printer folder name found above.
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ReadFileInfo = ClsRef_DKind.Cls_Read_FileInfo
                        ' If there are no variants, PrinterFileName is still Nothing here, and the
                        ' reader is called with Nothing as its file name.
                        CsvFileName = PrinterFileName
                End Select

                If ClsPub_SystemTableWrite IsNot Nothing Then

                    ' Both read objects are sized from the same FieldCount before any file is read
                    ' or any item table is built.
                    Init_CSVInfo(ReadFileInfo, Denpyou_Kind, FieldCount, Nothing)
                End If

                Select Case Index
                    Case 0
                        '初期読み込み項目数設定

                    Case 1
                        'メニューから読み込む場合、実動用のフォーム作成

                        'フォーマット項目作成
                        ClsDenpyouInfo.ReadInfo_DenpyouReadData(CsvFileName, ReadFileInfo, Mdl_NSDSystemCommonInformation.BlnPub_ResetStarting, False)
                        ' The filled object is stored back on the kind info so the member refers
                        ' to what the reader filled.
                        ClsRef_DKind.Cls_Read_FileInfo = ReadFileInfo
                End Select

                ' Auto-calc setup runs after the file read on pass 1, and before the item table is
                ' built on pass 0. It is skipped while Cls_Csv_Info is Nothing.
                If ReadFileInfo.Cls_Csv_Info IsNot Nothing Then
                    Init_SetAutoCalcInfo_Sports(ReadFileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If

                Select Case Index
                    Case 0        '初期値パターン用意

                        ' The item table is built only on the initial-value object, after its CSV
                        ' info and auto-calc settings are in place.
                        Init_ReadDataInfo_Sports(ClsRef_DKind.Cls_Read_InitFileInfo)

                    Case 1        '実動

                End Select

            Next
            ' After both passes, the overload that takes the whole kind info runs, so it sees both
            ' read objects and the print setup.
            Init_ReadDataInfo_Sports(ClsRef_DKind)

        Catch ex As System.Exception

        Finally
            ' The helper reference is cleared on both success and failure.
            ClsDenpyouInfo = Nothing
        End Try
    End Sub

#End Region

#End Region

End Module
