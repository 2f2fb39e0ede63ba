' Builds the list of field descriptors in the caller's read-data object for the Kashi sales-slip
' layout, one entry per sales header field and then one per sales detail field. The item count
' comes from the two tables' highest field indices. A single running index walks both ranges and
' is rebased to zero once it crosses into the detail range, so it can be cast to the detail field
' enum. Each pass chooses a name, sample, display style, group and display position, then writes
' them with a running ID and a control counter into the matching Cls_ItemList slot. Any exception
' ends the work early, with nothing reported.
Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.Win32

Partial Module Mdl_SystemMain

    ''' <summary>
    ''' 売掛金伝票(貸)で使用する読込データの初期化
    ''' </summary>
    ''' <param name="ClsRef_ReadFileInfo">[OUT]読込データ</param>
    ''' <remarks></remarks>
    Public Sub Init_ReadDataInfo_Kashi(ByRef ClsRef_ReadFileInfo As CYRIBEX_Denpyo_ReadData_Info)
        ' Any exception inside this block is caught and discarded by the empty Catch below, for
        ' example a Cls_ItemList too short for the computed count. The caller then keeps whatever
        ' slots were written before the failure and gets no sign that the list is incomplete.
        Try
            ' D_Kashi is passed to both field-count queries, so the counts and the split point
            ' between header and detail items follow the Kashi layout. The case tables further
            ' down are tied to the Kashi text-index enums, so changing this kind without matching
            ' those enums would pair counts with the wrong names.
            Dim Ptn_Kind As CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
            ' The header table supplies the first range of items and the detail table the second.
            ' Both are queried with the same kind and the same two style options, so the two
            ' counts are built on the same basis.
            Dim Head_TableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            Dim Meisai_TableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
            ' The result is used as the highest header field index, not as a count. The header
            ' range below is "0 To W_HEAD_TBL_MAX_INDEX", which includes both ends, so the header
            ' contributes this value plus one items.
            Dim W_HEAD_TBL_MAX_INDEX As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Head_TableNo, Ptn_Kind, _
                                                                                CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' The detail maximum is also treated as an inclusive highest index. Detail items are
            ' rebased to run from 0 up to this value, which gives this value plus one detail
            ' items.
            Dim W_MEISAI_TBL_MAX_INDEX As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Meisai_TableNo, Ptn_Kind, _
                                                                                CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Each table adds its highest index plus one, which is where the +2 comes from. Worked
            ' example: a header maximum of 3 and a detail maximum of 2 give 3 + 2 + 2 = 7 items.
            ' Totals 0 to 3 are header fields 0 to 3, and totals 4 to 6 are detail fields 0 to 2.
            Dim W_DataChageInfoItemMaxCount As Integer = W_HEAD_TBL_MAX_INDEX + W_MEISAI_TBL_MAX_INDEX + 2
            ' With the seven-item example this stores 6, the last valid slot number, not the
            ' count. Code that reads it as a count would miss the final item.
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = W_DataChageInfoItemMaxCount - 1   '添え字で使用するため1引いておく

            ' The running index over both tables drives the loop and is stored as each item's ID.
            ' IDs therefore run from 0 to count - 1 with all header items first, and each ID is
            ' unique.
            Dim W_TotalIndex As Integer = 0
            ' Position of the current field within its own table, used to pick the case from that
            ' table's text-index enum.
            Dim W_ItemIndex As Integer = 0

            ' Starts at -1, so if the very first item matched no case, it would be stored with
            ' position -1. After that, an unmatched item repeats the previous item's position.
            Dim W_InfoDispIndex As Integer = -1
            ' Starts at -1 and is incremented just before each write, so the first write goes to
            ' slot 0. It goes up exactly once per pass, as the running index does, so at every
            ' write it equals W_TotalIndex and the item's ID matches its slot.
            Dim W_GroupIndex As Integer = -1
            ' Name and position are not cleared between items; the display style, data check and
            ' sample are reset at the top of the loop. A case that leaves name or position unset
            ' stores whatever the previous item left there, so each new case should set both.
            Dim W_ItemSampleData As String = vbNullString
            ' Begins as an empty string. An item that matches no case keeps the name left by the
            ' previous item, or keeps this initial value if it is the first item.
            Dim W_ItemName As String = vbNullString
            ' Reset to False on every pass, and no case assigns it, so every item is stored with
            ' DataCheck False.
            Dim W_DataCheck As Boolean = False
            ' No code here reassigns this, so every item is stored with the TextBox control style.
            ' It is also used as a subscript into W_CtrlStyleIndex, so its enum value must fall
            ' within 0 to 4, the bounds of that array.
            Dim W_CtrlStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' Holds one counter per control style. The elements are Objects that start as Nothing.
            ' Under Option Strict Off the late-bound "+= 1" after each write treats Nothing as
            ' zero. The first TextBox item therefore receives Nothing as its CtrlIndex, and later
            ' items receive 1, 2, 3 and so on.
            Dim W_CtrlStyleIndex(4) As Object
            ' This initial value is always replaced by the first Select Case before it is used, so
            ' no item is stored with Style_Nothing.
            Dim W_HeaderItem As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            Dim w_DispStyle As CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
            ' Runs once per item, from 0 to W_DataChageInfoItemMaxCount - 1, and writes exactly
            ' one slot per pass.
            Do While (W_TotalIndex < W_DataChageInfoItemMaxCount)
                ' These three values are reset at the top of every pass. A hidden display style or
                ' a sample set for one field therefore never carries over to the next field,
                ' unlike the name and position.
                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
                W_DataCheck = False
                W_ItemSampleData = vbNullString
                ' Decides from the running index alone whether the current item belongs to the
                ' header table or the detail table.
                Select Case W_TotalIndex
                    ' The range includes both ends, so the item at W_HEAD_TBL_MAX_INDEX is still a
                    ' header field. In the example where the header maximum is 3, totals 0 to 3
                    ' land here with W_ItemIndex equal to the total.
                    Case 0 To W_HEAD_TBL_MAX_INDEX
                        W_ItemIndex = W_TotalIndex
                        W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                    Case Else
                        ' Rebases the index to zero for the detail table. With a header maximum of
                        ' 3, total 4 gives 4 - (3 + 1) = 0, the first detail field, and total 6
                        ' gives detail field 2.
                        W_ItemIndex = W_TotalIndex - (W_HEAD_TBL_MAX_INDEX + 1)
                        W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End Select

                ' At this point W_HeaderItem is only ever Header or Meisai. Footer is assigned
                ' only inside the header branch below, after this dispatch, so the header branch
                ' runs for all items in the header range.
                Select Case W_HeaderItem
                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        ' The rebased index is matched against the header field enum. An index
                        ' with no matching member runs no case and keeps the previous item's name
                        ' and position, with no sample.
                        Select Case CType(W_ItemIndex, CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex)
                            ' Position 0 of the header numbering. This field is stored fully
                            ' hidden and with no sample, because the sample was reset at the top
                            ' of the loop.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_JisyaDenpyouNo
                                W_ItemName = "自社伝票№"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 0
                            ' This is the only item in either table stored with Style_NotDisp
                            ' instead of Style_NotDispPerfect.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_CustomerLinkNo
                                W_ItemName = "得意先№"
                                W_ItemSampleData = "99999"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDisp
                                W_InfoDispIndex = 1
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_CustomerName
                                W_ItemName = "得意先名"
                                W_ItemSampleData = "* -------- 得意先名 -------- *"
                                W_InfoDispIndex = 2
                            ' The slip sub-kind is fully hidden with no sample. Its position 3
                            ' keeps the header positions 0 to 5 in the same order as these first
                            ' cases.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_DenpyouSubKind
                                W_ItemName = "伝票種類"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 3
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_AitesakiDenpyouNo
                                W_ItemName = "伝票番号"
                                W_ItemSampleData = "9999999999"
                                W_InfoDispIndex = 4
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_Day01
                                W_ItemName = "仕入年月日"
                                W_ItemSampleData = "9999/99/99"
                                W_InfoDispIndex = 5
                            ' Position 17, although this case sits between positions 5 and 6.
                            ' Display positions are assigned by hand and do not follow enum or
                            ' case order, so reordering cases changes nothing, but renumbering one
                            ' field can collide with another. Across the header branch, each
                            ' position from 0 to 64 is used by exactly one case.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_ShiireDenpyouNo
                                W_ItemName = "仕入先伝票№"
                                W_ItemSampleData = "9999999999"
                                W_InfoDispIndex = 17
                            ' Position 6 continues the sequence after Txt_Day01. Position 7 is
                            ' taken by Txt_SeikyuDay further down.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_Day02
                                W_ItemName = "卸年月日"
                                W_ItemSampleData = "9999/99/99"
                                W_InfoDispIndex = 6
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_OroshiDenpyouNo
                                W_ItemName = "卸伝票№"
                                W_ItemSampleData = "9999999999"
                                W_InfoDispIndex = 18
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_MakerCode
                                W_ItemName = "メーカーコード"
                                W_ItemSampleData = "9999999999"
                                W_InfoDispIndex = 15
                            ' Position 8 follows the gap at 7, which belongs to the billing-date
                            ' field assigned further down.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TokuisakiName
                                W_ItemName = "得意先名2"
                                W_ItemSampleData = "* -------- 得意先名2 ------- *"
                                W_InfoDispIndex = 8
                            ' This item's sample is the same text as Txt_1CodeName's sample
                            ' further down. The two items are told apart by their ID and position,
                            ' not by their sample.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_1Code
                                W_ItemName = "請求先"
                                W_ItemSampleData = "* -------- 請求先名 -------- *"
                                W_InfoDispIndex = 9
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_3Code
                                W_ItemName = "三次店"
                                W_ItemSampleData = "*- 三次店名 -*"
                                W_InfoDispIndex = 10
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_OtodokeCode
                                W_ItemName = "お届先"
                                W_ItemSampleData = "お届先コード"
                                W_InfoDispIndex = 11
                            ' The same name and sample are given again to Txt_ChainCodeName at
                            ' position 59. Names are therefore not unique across items, and only
                            ' ID and position identify each one.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_ChainCode
                                W_ItemName = "チェーン店"
                                W_ItemSampleData = "*ﾁｪｰﾝ店名"
                                W_InfoDispIndex = 12
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TorihikisakiCode
                                W_ItemName = "取引先コード"
                                W_ItemSampleData = "99999"
                                W_InfoDispIndex = 13
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TorihikisakiName
                                W_ItemName = "取引先名"
                                W_ItemSampleData = "* ---------- 取引先名 ----------- *"
                                W_InfoDispIndex = 14
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_CalcStyle
                                W_ItemName = "計算スタイル"
                                W_ItemSampleData = "0"
                                W_InfoDispIndex = 16
                            ' This is the first case that moves an item into the Footer group. The
                            ' item still sits in the header index range and takes its position
                            ' from the header numbering. Footer items end up at position 7 and
                            ' positions 19 to 39, not at a separate numbering that starts from 0.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TorihikiKbn
                                W_ItemName = "取引区分"
                                W_ItemSampleData = "* --取引区分-- *"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 19
                            ' Position 22 is given here, while the next two cases take 20 and 21.
                            ' The stored positions, not the case order, set where these footer
                            ' fields appear.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TeibanTokubaiKbn
                                W_ItemName = "定番・特売区分"
                                W_ItemSampleData = "*定番・特売区分"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 22
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_SenyouDenpyoDay
                                W_ItemName = "専用伝票日付"
                                W_ItemSampleData = "9999/99/99"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 20
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_SenyouDenpyoNo
                                W_ItemName = "専用伝票№"
                                W_ItemSampleData = "999999999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 21

                            ' The four correction-source fields take positions 23 to 26 in case
                            ' order. All four are footer items with samples.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_MakerTeiseiDay
                                W_ItemName = "メーカー【仕入先】訂正元伝票日"
                                W_ItemSampleData = "9999/99/99"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 23
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_MakerTeiseiDNo
                                W_ItemName = "メーカー【仕入先】訂正元伝票№"
                                W_ItemSampleData = "999999999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 24
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_OroshiTeiseiDay
                                W_ItemName = "卸【得意先】訂正元伝票日"
                                W_ItemSampleData = "9999/99/99"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 25
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_OroshiTeiseiDNo
                                W_ItemName = "卸【得意先】訂正元伝票№"
                                W_ItemSampleData = "999999999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 26

                            ' The sample text, including its backslash token, is stored verbatim
                            ' in SampleData. Nothing in this method interprets it.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_Tekiyou1
                                W_ItemName = "摘要1"
                                W_ItemSampleData = "* --------- 摘要1(\CHK0-9) -------- *"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 27
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_Tekiyou2
                                W_ItemName = "摘要2"
                                W_ItemSampleData = "* --------- 摘要2(\CHK0-9) -------- *"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 28

                            ' Position 30 is given here and 29 to the next case, which swaps the
                            ' pair relative to the case order. The ball-count pair below is
                            ' swapped the same way, with 32 before 31.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TotalCaseSuu
                                W_ItemName = "ケース数合計"
                                W_ItemSampleData = "99999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 30
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TotalNiawaseCaseSuu
                                W_ItemName = "荷合包装合計数"
                                W_ItemSampleData = "99999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 29

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TotalBallSuu
                                W_ItemName = "ボール数合計"
                                W_ItemSampleData = "99999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 32
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TotalNiawaseBallSuu
                                W_ItemName = "荷合端数合計"
                                W_ItemSampleData = "99999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 31

                            ' This field and the amount totals that follow take positions 33 to 39
                            ' in case order, all in the Footer group.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TotalBaraSuu
                                W_ItemName = "バラ総数合計"
                                W_ItemSampleData = "9999999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 33

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TotalKin
                                W_ItemName = "税別金額合計"
                                W_ItemSampleData = "999999999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 34
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TotalTeiseiKin
                                W_ItemName = "訂正税別金額合計"
                                W_ItemSampleData = "999999999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 35

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TotalBakiaKin
                                W_ItemName = "正味金額合計"
                                W_ItemSampleData = "999999999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 36
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TotalBakiaTax
                                W_ItemName = "消費税額合計"
                                W_ItemSampleData = "999999999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 37
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TotalTeiseiBakiaKin
                                W_ItemName = "訂正正味金額合計"
                                W_ItemSampleData = "999999999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 38

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TotalTeiseiBakiaTax
                                W_ItemName = "訂正消費税額合計"
                                W_ItemSampleData = "999999999"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                W_InfoDispIndex = 39

                            ' The only footer item that is fully hidden, and the only one placed
                            ' below position 19. It fills the position 7 gap that the earlier
                            ' header cases skipped.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_SeikyuDay
                                W_ItemName = "請求日"
                                W_ItemSampleData = "9999/99/99"
                                W_HeaderItem = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 7

                            ' The three tax amounts are hidden in full and have no sample.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TaxGenkaKin1
                                ' None of these six tax cases assigns the group, so they stay in
                                ' the Header group even though they follow footer items. Their
                                ' positions, 40 to 45, continue upward after the footer positions.
                                W_ItemName = "原価又は訂正原価金額の外税額1"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 40
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TaxGenkaKin2
                                W_ItemName = "原価又は訂正原価金額の外税額2"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 41
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TaxGenkaKin3
                                W_ItemName = "原価又は訂正原価金額の外税額3"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 42

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TaxBaikaKin1
                                W_ItemName = "売価金額又は訂正売価金額の外税額1"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 43
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TaxBaikaKin2
                                W_ItemName = "売価金額又は訂正売価金額の外税額2"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 44
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TaxBaikaKin3
                                W_ItemName = "売価金額又は訂正売価金額の外税額3"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 45

                            ' The code, name and E-code fields for each party take positions 46 to
                            ' 60 in case order. They keep the Header group and the default visible
                            ' style.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TokuisakiNameECode
                                W_ItemName = "得意先Eコード"
                                W_ItemSampleData = "*TECode*"
                                W_InfoDispIndex = 46
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_1CodeNo
                                W_ItemName = "請求先コード"
                                W_ItemSampleData = "99999"
                                W_InfoDispIndex = 47
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_1CodeName
                                W_ItemName = "請求先名"
                                W_ItemSampleData = "* -------- 請求先名 -------- *"
                                W_InfoDispIndex = 48
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_1CodeECode
                                W_ItemName = "請求先Eコード"
                                W_ItemSampleData = "*SECode*"
                                W_InfoDispIndex = 49
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_3CodeNo
                                W_ItemName = "三次店コード"
                                W_ItemSampleData = "99999"
                                W_InfoDispIndex = 50
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_3CodeName
                                W_ItemName = "三次店名"
                                W_ItemSampleData = "*- 三次店名 -*"
                                W_InfoDispIndex = 51
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_3CodeECode
                                W_ItemName = "三次店Eコード"
                                W_ItemSampleData = "*3ECode*"
                                W_InfoDispIndex = 52
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_OtodokeCodeNo
                                W_ItemName = "お届先名コード"
                                W_ItemSampleData = "99999"
                                W_InfoDispIndex = 53
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_OtodokeCodeName
                                W_ItemName = "お届先名"
                                W_ItemSampleData = "* -------- お届先名 -------- *"
                                W_InfoDispIndex = 54
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_OtodokeCodeECode
                                W_ItemName = "お届先Eコード"
                                W_ItemSampleData = "*OECode*"
                                W_InfoDispIndex = 55
                            ' The address has the longest sample in this method. Any control sized
                            ' from the samples would be widest here.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_OtodokeCodeAddress
                                W_ItemName = "お届先住所"
                                W_ItemSampleData = "*---------------------- お届先住所 ----------------------*"
                                W_InfoDispIndex = 56
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_OtodokeCodeTEL
                                W_ItemName = "お届先TEL"
                                W_ItemSampleData = "000-(000)-0000"
                                W_InfoDispIndex = 57
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_ChainCodeNo
                                W_ItemName = "チェーン店コード"
                                W_ItemSampleData = "99999"
                                W_InfoDispIndex = 58
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_ChainCodeName
                                W_ItemName = "チェーン店"
                                W_ItemSampleData = "*ﾁｪｰﾝ店名"
                                W_InfoDispIndex = 59
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_ChainCodeECode
                                W_ItemName = "チェーン店Eコード"
                                W_ItemSampleData = "*CECode*"
                                W_InfoDispIndex = 60

                            ' The last four header cases, at positions 61 to 64, are fully hidden
                            ' and have no sample.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_DenpyouPrint
                                W_ItemName = "発行フラグ"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 61
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_DenpyouWriteStyle
                                W_ItemName = "伝票の書き込みスタイル"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 62
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_MeisaiID
                                W_ItemName = "明細ID"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 63
                            ' Position 64 is the highest header position. The next free header
                            ' position is 65.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_DataInputLastDay
                                W_ItemName = "更新日"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 64
                        End Select


                    ' Detail positions start again at 0. A detail item and a header item can
                    ' therefore share the same HeaderStyleCtrlIndex, and only HeaderStyle tells
                    ' them apart. No detail case reassigns the group, so every detail item is
                    ' stored as Meisai.
                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        ' As in the header branch, an index with no matching member runs no case.
                        ' The item then keeps the previous item's name and position, with no
                        ' sample.
                        Select Case CType(W_ItemIndex, CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex)
                            ' Detail position 0 is the only fully hidden field among detail
                            ' positions 0 to 19.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_DAtamagaki_LinkNo
                                W_ItemName = "伝票ID"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 0
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_GyouNo
                                W_ItemName = "行番号"
                                W_ItemSampleData = "9"
                                W_InfoDispIndex = 1
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_LinkNo
                                W_ItemName = "商品№"
                                W_ItemSampleData = "99999"
                                W_InfoDispIndex = 2
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_OrosiNewDay
                                W_ItemName = "卸最新在庫日付"
                                W_ItemSampleData = "9999/99/99"
                                W_InfoDispIndex = 3
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_HinName
                                W_ItemName = "品名"
                                W_ItemSampleData = "* -------- 品名 ------- *"
                                W_InfoDispIndex = 4
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_CommonCode
                                W_ItemName = "共通コード"
                                W_ItemSampleData = "*共通(\CHK0-9)*"
                                W_InfoDispIndex = 5

                            ' The pack-count fields take positions 8 to 12, while the two contents
                            ' fields below take 6 and 7. As in the header branch, positions do not
                            ' follow case order.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_NiawaseCaseSuu
                                W_ItemName = "荷合梱包"
                                W_ItemSampleData = "99999"
                                W_InfoDispIndex = 8
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_CaseSuu
                                W_ItemName = "ケース数"
                                W_ItemSampleData = "99999"
                                W_InfoDispIndex = 9
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_NiawaseBallSuu
                                W_ItemName = "荷合端数"
                                W_ItemSampleData = "99999"
                                W_InfoDispIndex = 10
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_BallSuu
                                W_ItemName = "ボール数"
                                W_ItemSampleData = "99999"
                                W_InfoDispIndex = 11
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_BaraSuu
                                W_ItemName = "バラ総数"
                                W_ItemSampleData = "9999999"
                                W_InfoDispIndex = 12

                            ' The two contents fields fill positions 6 and 7, left open ahead of
                            ' the count fields.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Contents1
                                W_ItemName = "荷合入数内容"
                                W_ItemSampleData = "荷合内容"
                                W_InfoDispIndex = 6
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Contents2
                                W_ItemName = "商品入数内容"
                                W_ItemSampleData = "商品内容"
                                W_InfoDispIndex = 7

                            ' The sample, including its backslash token, is stored as written and
                            ' is not interpreted here.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Hikiai
                                W_ItemName = "引合"
                                W_ItemSampleData = "H\CHK0-9"
                                W_InfoDispIndex = 13

                            ' Position 18, while the four price and amount fields below take 14 to
                            ' 17. Each detail position from 0 to 40 is used by exactly one case.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_SyoumiDay
                                W_ItemName = "賞味期限"
                                W_ItemSampleData = "9999/99/99"
                                W_InfoDispIndex = 18

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_NoTaxTanka
                                W_ItemName = "税別単価"
                                W_ItemSampleData = "99999999"
                                W_InfoDispIndex = 14

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_NoTaxKin
                                W_ItemName = "税別金額"
                                W_ItemSampleData = "999999999"
                                W_InfoDispIndex = 15

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_BaikaTanka
                                W_ItemName = "売価単価"
                                W_ItemSampleData = "99999999"
                                W_InfoDispIndex = 16

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_BaikaKin
                                W_ItemName = "正味金額"
                                W_ItemSampleData = "999999999"
                                W_InfoDispIndex = 17

                            ' The line remark has no sample.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Bikou
                                W_ItemName = "明細備考"
                                W_InfoDispIndex = 19
                            ' The six tax fields at detail positions 20 to 25 are fully hidden
                            ' with no sample. Every case from here to the end of the detail branch
                            ' is stored as Style_NotDispPerfect.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxGenkaKin1
                                W_ItemName = "原価又は訂正原価金額の外税額1"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 20
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxGenkaKin2
                                W_ItemName = "原価又は訂正原価金額の外税額2"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 21
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxGenkaKin3
                                W_ItemName = "原価又は訂正原価金額の外税額3"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 22

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxBaikaKin1
                                W_ItemName = "売価金額又は訂正売価金額の外税額1"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 23
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxBaikaKin2
                                W_ItemName = "売価金額又は訂正売価金額の外税額2"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 24
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxBaikaKin3
                                W_ItemName = "売価金額又は訂正売価金額の外税額3"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 25
                            ' The memo and update-date fields take positions 26 and 27. Both are
                            ' fully hidden.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Memo
                                W_ItemName = "メモ"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 26
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_DataInputLastDay
                                W_ItemName = "更新日"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 27
                            ' The product-master fields from here on take positions 28 to 40. All
                            ' are fully hidden with no sample.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Case_Tanka
                                W_ItemName = "商品のケース単価"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 28
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Case_Irisuu1
                                W_ItemName = "商品のケース入数"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 29
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Case_Irisuu2
                                W_ItemName = "商品の1ケースに対するボール入数"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 30
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bool_Tanka
                                W_ItemName = "商品のボール単価"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 31
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bool_Irisuu1
                                W_ItemName = "商品のボール入数"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 32
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bool_Irisuu2
                                W_ItemName = "商品の1ボールに対するバラ入数"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 33
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bara_Tanka
                                W_ItemName = "商品のバラ単価"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 34
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bara_Irisuu
                                W_ItemName = "商品のバラ入数"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 35
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Case_GenkaTanka
                                W_ItemName = "商品のケース原単価"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 36
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bool_GenkaTanka
                                W_ItemName = "商品のボール原単価"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 37
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bara_GenkaTanka
                                W_ItemName = "商品のバラ原単価"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 38
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_BoolContents
                                W_ItemName = "商品のボール内容"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 39
                            ' Position 40 is the highest detail position. The next free detail
                            ' position is 41.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_CaseContents
                                W_ItemName = "商品のケース内容"
                                w_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                W_InfoDispIndex = 40
                        End Select
                End Select

                'Indexを前に進める
                W_GroupIndex += 1

                '新しいインスタンスをセット
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(W_GroupIndex) Is Nothing Then
                    ' W_GroupIndex was incremented just above, so this slot is the one for the
                    ' current item. A new object is created only when the slot is empty. An
                    ' existing object is reused and all of its fields are overwritten below.
                    ' Nothing here resizes Cls_ItemList, so it must already hold at least
                    ' W_DataChageInfoItemMaxCount slots; otherwise the indexer throws and the
                    ' Catch ends the method.
                    ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(W_GroupIndex) = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item()
                End If

                ' Writes the nine values chosen for this pass. ID is the running index, which at
                ' this point equals the slot number.
                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(W_GroupIndex)
                    .Name = W_ItemName
                    .SampleData = W_ItemSampleData
                    .ID = W_TotalIndex
                    .CtrlStyle = W_CtrlStyle
                    ' The counter is read before the increment after this block, so each item gets
                    ' the count of earlier items of the same style. The first TextBox item gets
                    ' the element's initial Nothing.
                    .CtrlIndex = W_CtrlStyleIndex(W_CtrlStyle)
                    .HeaderStyle = W_HeaderItem
                    ' Stores the hand-assigned display position from the case tables. Detail
                    ' positions restart at 0, so this value identifies an item only together with
                    ' HeaderStyle.
                    .HeaderStyleCtrlIndex = W_InfoDispIndex
                    .DispStyle = w_DispStyle
                    .DataCheck = W_DataCheck
                End With

                '使用済にする
                W_CtrlStyleIndex(W_CtrlStyle) += 1
                ' Advancing the running index last keeps the ID, the slot and the control counter
                ' moving in step, one per pass. Reaching the computed count ends the loop.
                W_TotalIndex += 1
            Loop
        Catch ex As Exception

        End Try
    End Sub

End Module
