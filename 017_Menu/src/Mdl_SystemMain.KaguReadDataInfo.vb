' Builds the per-column item list that the CSV reader holds for the Kagu slip kind, with one item
' for each field of the sales slip header table and each field of its detail table.
' Init_ReadDataInfo_Kagu first asks the shared system table writer for the field counts of both
' tables. It then walks one combined index G: the first part is cast to the header text-index
' enum, and the rest, rebased to zero, is cast to the detail text-index enum. Each matched enum
' member picks a caption, an optional sample, a display style, a header, footer or detail style
' and a field ID. These are held in local variables that carry over between iterations unless
' reassigned. The values are then written into Cls_ItemList at position G, reusing any item
' already there, so the list must already have a slot for every index before the call.
Partial Module Mdl_SystemMain

    '------------------------------------------------------------------------------------
    '機能：什器データの項目情報をセットする
    '
    '返：なし
    '
    '引数：ByRef ClsRef_ReadFileInfo As CYRIBEX_Denpyo_ReadData_Info, CSVデータを保持するためのクラス, (INPUT)
    '
    '備考：CSVデータのヘッダーの位置にあわせたコメントと、
    '　　　比較処理を行うかの設定、比較する際のデータを保持するクラス型の枠組みを作成する
    '       要素の順番はシステム設定の　\\Tbl_Uriage_DenpyouFieldのFieldのアイテム　と同じ順番にすること
    '------------------------------------------------------------------------------------
    Public Sub Init_ReadDataInfo_Kagu(ByRef ClsRef_ReadFileInfo As CYRIBEX_Denpyo_ReadData_Info)

        ' Every step runs inside this Try, and the Catch below discards any exception without
        ' reporting it. If Cls_ItemList has fewer slots than the item count, or any reference on
        ' the path to it is Nothing, the loop stops at the failing item. Items already written
        ' keep their new values, and the caller gets no sign that the list is incomplete.
        Try
            '什器ロジスティック伝票
            Dim HeaderKind As CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
            'テーブルの番号
            Dim NowTableNo1 As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            ' Both counts are requested with the same slip kind D_Kagu and the same Style_All and
            ' Style_Normal options. Only the table number differs between the two calls.
            Dim NowTableNo2 As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
            '伝票のヘッダーの個数(ヘッダーのフィールド数＋１)
            Dim HeaderMaxCount As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(
                                                     NowTableNo1,
                                                     HeaderKind,
                                                     CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All,
                                                     CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' The item count is HeaderMaxCount + MeisaiMaxCount + 2 because the loop below gives
            ' each part one more item than its count: header indexes run 0 to HeaderMaxCount
            ' inclusive, and detail indexes run 0 to MeisaiMaxCount inclusive. With counts 35 and
            ' 20 that is 57 items, G runs 0 to 56, and the display count set below is 56, the last
            ' item index.
            Dim MeisaiMaxCount As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(
                                                     NowTableNo2,
                                                     HeaderKind,
                                                     CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All,
                                                     CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '項目の個数
            Dim MaxCount As Integer = HeaderMaxCount + MeisaiMaxCount + 2
            '最大表示数
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = MaxCount - 1
            '項目の数だけ繰り返し
            Dim ItemID, FieldID, tmpControlIndex As Integer
            ' tmpComment becomes the item's Name, the caption for the column, and tmpSampleData
            ' becomes its SampleData. An item whose case sets no sample is stored with Nothing.
            Dim tmpSampleData, tmpComment As String
            Dim tmpDataCheck As Boolean
            ' Only one control style is ever assigned, so every item gets the same CtrlStyle. This
            ' value also selects which counter slot in CtrlIndex supplies the item's control
            ' index.
            Dim tmpControlStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE
            ' Holds Header, Footer or Meisai for the current item. It is set from G at the top of
            ' each iteration, and some header cases replace it with Footer after the branch has
            ' already been chosen.
            Dim tmpHeaderStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE
            ' Each item ends with one of Style_Disp, Style_NotDisp or Style_NotDispPerfect.
            ' Style_Disp is the default, and a case changes it only by assigning one of the other
            ' two.
            Dim tmpDispStyle As CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE
            ' Starts at -1 and is set only inside a matching case, so if the very first item
            ' matched no case it would be stored with HeaderStyleCtrlIndex -1 and a Nothing
            ' caption.
            FieldID = -1
            ' ItemID is raised by one before each write, so the first item lands at index 0.
            ' Because it is raised once per pass, ItemID equals G on every iteration, and the list
            ' position matches the stored ID.
            ItemID = -1
            ' Five counter slots, indexes 0 to 4, one per control style value, all starting as
            ' Nothing. Reading a Nothing slot through CType gives 0, and the late-bound += then
            ' turns it into 1, so each style's counter yields 0, 1, 2 and so on in item order. The
            ' control style value must stay within 0 to 4, or the indexing throws and the Try ends
            ' the routine.
            Dim CtrlIndex() As Object = New Object(4) {}
            '初期化
            tmpSampleData = Nothing
            ' Caption and FieldID are set once here and are not cleared for each item. A case that
            ' leaves one of them unset carries over the previous item's value, so any new case
            ' should assign every value it needs. The sample is cleared for each item below.
            tmpComment = Nothing
            tmpDataCheck = False
            ' Set once before the loop and never reassigned. The TextBox style therefore applies
            ' to every header, footer and detail item, and only its counter slot in CtrlIndex ever
            ' advances.
            tmpControlStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            tmpControlIndex = 0
            ' Holds a field position inside the current table rather than a table number: G itself
            ' for header items and G rebased to zero for detail items. It is then cast to the
            ' matching text-index enum.
            Dim NowTableNo As Integer
            ' Initial value only. The first Select Case in the loop overwrites it on every pass,
            ' so Style_Nothing is never stored on an item.
            tmpHeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing

            ' Initial value only; it is set back to Style_Disp at the top of every pass, before
            ' any case can change it.
            tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
            ' The loop runs MaxCount times, once per item, visiting all header indexes first and
            ' the detail indexes after them. This fixes the order of items in the list.
            For G As Integer = 0 To MaxCount - 1 Step 1
                '初期化
                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
                ' The display style, the sample data and the data-check flag are reset for each
                ' item. DataCheck is never set True in this routine, so every item is stored with
                ' False.
                tmpDataCheck = False
                tmpSampleData = Nothing
                'ヘッダーごとに取得するカラムを変える
                Select Case G
                    ' The range is inclusive at both ends, so the header part has HeaderMaxCount +
                    ' 1 items. With HeaderMaxCount 35, G 0 to 35 are header items and G 36 is the
                    ' first detail item.
                    Case 0 To HeaderMaxCount
                        ' For header items the enum index equals G directly, so the item at G = N
                        ' is cast to the header enum member whose value is N.
                        NowTableNo = G
                        ' Footer items also start here as Header. Only the footer cases below
                        ' change the style, so footer fields are still taken from the header range
                        ' of G and the header enum.
                        tmpHeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                    Case Else  'HeaderMaxCount + 1 To MaxCount - 1
                        ' Subtracting HeaderMaxCount + 1 rebases detail items to start at 0. With
                        ' counts 35 and 20, G 36 gives 0 and G 56 gives 20, so detail indexes run
                        ' 0 to MeisaiMaxCount inclusive.
                        NowTableNo = G - (HeaderMaxCount + 1)
                        tmpHeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End Select

                'ヘッダースタイルごとに分ける
                Select Case tmpHeaderStyle
                'ヘッダースタイル
                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        ' Cases are matched by value, so their listed order has no effect. An
                        ' item's position comes from G alone, and the enum value that G maps to
                        ' decides which case runs. An index with no matching member converts
                        ' without error and runs no case. That item is then written with the
                        ' caption and FieldID left from the item before, and no sample.
                        Select Case CType(NowTableNo, CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex)
                            '各項目ごとのサンプル値と最大バイト数を設定
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_JisyaDenpyouNo ' 0
                                ' This item is stored with Style_NotDispPerfect and no sample. The
                                ' same pairing of fully hidden display and no sample recurs below
                                ' for the slip sub-kind, the six tax amount fields, the print
                                ' flag, the write style, the detail ID and the update date.
                                tmpComment = "自社伝票№"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_JisyaDenpyouNo
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_JisyaDenpyouNo
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_CustomerLinkNo ' 1
                                ' The customer link number is the only header item given
                                ' Style_NotDisp rather than Style_NotDispPerfect, and unlike the
                                ' fully hidden items it still carries a sample value.
                                tmpComment = "得意先№"
                                tmpSampleData = "99999"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDisp
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_CustomerLinkNo
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_CustomerLinkNo
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_CustomerName ' 2
                                ' Display style stays at the Style_Disp default here, as it does
                                ' for every case that does not assign one.
                                tmpComment = "得意先名"
                                tmpSampleData = "* ----- 得意先名 ----- *"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_CustomerName
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_CustomerName
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_DenpyouSubKind
                                tmpComment = "伝票種類"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_DenpyouSubKind
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_DenpyouSubKind
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_AitesakiDenpyouNo ' 4
                                tmpComment = "伝票番号"
                                tmpSampleData = "99999999999"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_AitesakiDenpyouNo
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_AitesakiDenpyouNo
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_Day01 ' 5
                                ' This issue date, the receipt date and the billing date further
                                ' down all use the same slash-separated sample shape.
                                tmpComment = "発行年月日"
                                tmpSampleData = "9999/99/99"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_Day01
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_Day01
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_OderNo ' 11
                                tmpComment = "注文番号"
                                tmpSampleData = "9999999"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_OderNo
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_OderNo
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_OderName ' 12
                                ' The orderer name keeps the Style_Disp default and has a sample,
                                ' as do the customer names, sales office, trading and remark
                                ' header fields.
                                tmpComment = "ご注文者"
                                tmpSampleData = "*-ご注文者-*"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_OderName
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_OderName

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_CustomerName1 ' 7
                                tmpComment = "得意先名2"
                                tmpSampleData = "* ---- 得意先名2 ---- *"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_CustomerName1
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_CustomerName1
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_EigyousyoCode ' 8
                                tmpComment = "営業所コード"
                                tmpSampleData = "99999"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_EigyousyoCode
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_EigyousyoCode
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_EigyousyoName ' 9
                                tmpComment = "営業所名"
                                tmpSampleData = "* ---- 営業所名(\CHK0-9) ---- *"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_EigyousyoName
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_EigyousyoName
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TorihikiKbun ' 10
                                tmpComment = "取引区分"
                                tmpSampleData = "99999"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TorihikiKbun
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TorihikiKbun
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TorihikisakiCode ' 13
                                tmpComment = "取引先コード"
                                ' The trading partner code uses a short text sample rather than a
                                ' run of digits like the other codes.
                                tmpSampleData = "*TCode*"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TorihikisakiCode
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TorihikisakiCode
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TorihikisakiName ' 14
                                tmpComment = "取引先名"
                                tmpSampleData = "* ------ 取引先名(\CHK0-9) ------ *"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TorihikisakiName
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TorihikisakiName
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_MeisaiBikou ' 15
                                tmpComment = "明細備考名"
                                tmpSampleData = "*-明細備考名-*"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_MeisaiBikou
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_MeisaiBikou

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_Tekiyo1 ' 16
                                tmpComment = "摘要1"
                                tmpSampleData = "* --------- 摘要1(\CHK0-9) --------- *"
                                ' From here, several header-range items are stored as
                                ' Style_Footer. The assignment happens inside the Header branch
                                ' that was already chosen, so it only changes the HeaderStyle
                                ' written to the item. The next pass sets the style from G again
                                ' before dispatching.
                                tmpHeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_Tekiyo1
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_Tekiyo1
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_Tekiyo2 ' 17
                                tmpComment = "摘要2"
                                tmpSampleData = "* --------- 摘要2(\CHK0-9) --------- *"
                                tmpHeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_Tekiyo2
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_Tekiyo2
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalSuu ' 18
                                ' The six totals, from quantity to corrected selling price, are
                                ' footer items with numeric samples. Quantities use a five-digit
                                ' sample and money totals an eight-digit one.
                                tmpComment = "数量合計"
                                tmpSampleData = "99999"
                                tmpHeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalSuu
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalSuu
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalTeiseiSuu ' 19
                                tmpComment = "訂正数量合計"
                                tmpSampleData = "99999"
                                tmpHeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalTeiseiSuu
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalTeiseiSuu
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalGenka ' 20
                                tmpComment = "金額合計"
                                tmpSampleData = "99999999"
                                tmpHeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalGenka
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalGenka
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalTeiseiGenka ' 21
                                tmpComment = "訂正金額合計"
                                tmpSampleData = "99999999"
                                tmpHeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalTeiseiGenka
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalTeiseiGenka

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalBaika ' 22
                                tmpComment = "売価金額合計"
                                tmpSampleData = "99999999"
                                tmpHeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalBaika
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalBaika
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalTeiseiBaika ' 23
                                tmpComment = "訂正売価金額合計"
                                tmpSampleData = "99999999"
                                tmpHeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalTeiseiBaika
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TotalTeiseiBaika

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_JyuryouDay ' 24
                                tmpComment = "受領年月日"
                                tmpSampleData = "9999/99/99"
                                tmpHeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_JyuryouDay
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_JyuryouDay
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_SeikyuDay ' 6
                                tmpComment = "請求日"
                                tmpSampleData = "9999/99/99"
                                ' The billing date is the one header-range item that is both fully
                                ' hidden and given a sample. It is also stored as a footer item,
                                ' like the totals and the receipt date.
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpHeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_SeikyuDay
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_SeikyuDay

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxGenkaKin1 ' 25
                                tmpComment = "原価又は訂正原価金額の外税額1"
                                ' These header tax items get the same captions as the six detail
                                ' tax items further down. The stored HeaderStyle, Header here and
                                ' Meisai there, together with the ID, is what tells each pair
                                ' apart.
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxGenkaKin1
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxGenkaKin1
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxGenkaKin2 ' 26
                                tmpComment = "原価又は訂正原価金額の外税額2"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxGenkaKin2
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxGenkaKin2
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxGenkaKin3 ' 27
                                tmpComment = "原価又は訂正原価金額の外税額3"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxGenkaKin3
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxGenkaKin3
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxBaikaKin1 ' 28
                                tmpComment = "売価金額又は訂正売価金額の外税額1"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxBaikaKin1
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxBaikaKin1
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxBaikaKin2 ' 29
                                tmpComment = "売価金額又は訂正売価金額の外税額2"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxBaikaKin2
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxBaikaKin2
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxBaikaKin3 ' 30
                                tmpComment = "売価金額又は訂正売価金額の外税額3"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxBaikaKin3
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TaxBaikaKin3

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_DenpyouPrint ' 31
                                tmpComment = "発行フラグ"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_DenpyouPrint
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_DenpyouPrint
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_DenpyouWriteStyle ' 32
                                tmpComment = "伝票の書き込みスタイル"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_DenpyouWriteStyle
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_DenpyouWriteStyle
                                ' --- データ連動(2018/02/19 ADD S)
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_MeisaiID ' 33
                                tmpComment = "明細ID"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_MeisaiID
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_MeisaiID
                                ' --- データ連動(2018/02/19 ADD E)

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_DataInputLastDay ' 34
                                ' The caption here is the same as the detail update date item's.
                                ' The two differ only by HeaderStyle, by FieldID enum and by their
                                ' ID, which is G.
                                tmpComment = "更新日"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_DataInputLastDay
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_DataInputLastDay
                        End Select
                    '明細スタイル
                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        ' Detail items are matched against their own enum, so a FieldID stored
                        ' from this branch may equal a header FieldID. Only HeaderStyle
                        ' distinguishes such values on the stored items.
                        Select Case CType(NowTableNo, CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex)
                            'CSVヘッダが存在するテキスト番号
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_DAtamagaki_LinkNo
                                ' The link to the slip header is stored fully hidden and with no
                                ' sample, like the system fields in the header part.
                                tmpComment = "伝票ID"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_DAtamagaki_LinkNo
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_DAtamagaki_LinkNo
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GyouNo
                                ' The detail row items from here through the detail remark all
                                ' take sample values and stay at the Style_Disp default, unlike
                                ' the link number above.
                                tmpComment = "行番号"
                                tmpSampleData = "9"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GyouNo
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GyouNo
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Goods_LinkNo
                                tmpComment = "商品№"
                                tmpSampleData = "99999"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Goods_LinkNo
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Goods_LinkNo
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_HinName
                                tmpComment = "品名"
                                tmpSampleData = "* -------- 品名 --------- *"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_HinName
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_HinName
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Kikaku
                                tmpComment = "規格"
                                tmpSampleData = "* ------------- 規格 ------------- *"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Kikaku
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Kikaku
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiSuu
                                ' Corrected quantity and quantity both use the five-digit sample,
                                ' the same as the header quantity totals.
                                tmpComment = "訂正数量"
                                tmpSampleData = "99999"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiSuu
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiSuu
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Suu
                                tmpComment = "数量"
                                tmpSampleData = "99999"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Suu
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Suu
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Hikiai
                                tmpComment = "引合"
                                tmpSampleData = "*\CHK0-9*"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Hikiai
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Hikiai
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GenkaTanka
                                ' The unit price sample is ten digits, longer than the eight-digit
                                ' samples of the selling unit price and the amount fields that
                                ' follow.
                                tmpComment = "単価"
                                tmpSampleData = "9999999999"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GenkaTanka
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GenkaTanka
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiGenkaKin
                                tmpComment = "訂正金額"
                                tmpSampleData = "99999999"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiGenkaKin
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiGenkaKin
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GenkaKin
                                tmpComment = "金額"
                                tmpSampleData = "99999999"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GenkaKin
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GenkaKin
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_BaikaTanka
                                tmpComment = "売単価"
                                tmpSampleData = "99999999"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_BaikaTanka
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_BaikaTanka
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiBaikaKin
                                tmpComment = "訂正売価金額"
                                tmpSampleData = "99999999"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiBaikaKin
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TeiseiBaikaKin
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_BaikaKin
                                tmpComment = "売価金額"
                                tmpSampleData = "99999999"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_BaikaKin
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_BaikaKin

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Bikou
                                ' The detail remark is the last detail item with a sample. The
                                ' tax, memo and update date cases after it leave the sample as
                                ' Nothing.
                                tmpComment = "明細備考"
                                tmpSampleData = "*明細備考(\CHK0-9)*"
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Bikou
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Bikou
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin1
                                ' The six detail tax items are all fully hidden with no sample,
                                ' and their captions repeat the header tax captions.
                                tmpComment = "原価又は訂正原価金額の外税額1"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin1
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin1
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin2
                                tmpComment = "原価又は訂正原価金額の外税額2"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin2
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin2
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin3
                                tmpComment = "原価又は訂正原価金額の外税額3"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin3
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxGenkaKin3
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin1
                                tmpComment = "売価金額又は訂正売価金額の外税額1"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin1
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin1
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin2
                                tmpComment = "売価金額又は訂正売価金額の外税額2"
                                ' Here the display style is assigned after the control index. The
                                ' order of assignments within a case has no effect, because all of
                                ' them are read only after the Select ends.
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin2
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin2
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin3
                                tmpComment = "売価金額又は訂正売価金額の外税額3"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin3
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_TaxBaikaKin3

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Memo
                                ' The memo is fully hidden like the tax fields. The update date
                                ' after it is the last detail case.
                                tmpComment = "メモ"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Memo
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Memo
                                'CSVヘッダが存在しないテキスト情報　

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_DataInputLastDay
                                tmpComment = "更新日"
                                tmpDispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                tmpControlIndex = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_DataInputLastDay
                                FieldID = CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_DataInputLastDay
                        End Select
                End Select

                '項目の情報をセットする
                ItemID = ItemID + 1
                ' A slot that already holds an item is reused, and every field below is
                ' overwritten. Calling the routine again therefore refreshes the list in place,
                ' while slots past MaxCount - 1 are not touched. The index must exist in
                ' Cls_ItemList, or the access throws and the Try ends the routine.
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ItemID) Is Nothing Then
                    ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ItemID) = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If
                ' Each stored value comes from the local variables as the dispatch above left
                ' them.
                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ItemID)
                    .Name = tmpComment
                    .SampleData = tmpSampleData
                    ' ID is the combined index G. Header items take IDs 0 to HeaderMaxCount, and
                    ' detail items follow from HeaderMaxCount + 1.
                    .ID = G
                    .CtrlStyle = tmpControlStyle
                    ' The counter is read before it is raised below, so the first item with a
                    ' given control style gets 0. Because all items share the TextBox style, the
                    ' stored CtrlIndex runs 0, 1, 2 and so on, and equals ItemID.
                    .CtrlIndex = CType(CtrlIndex(tmpControlStyle), Integer)
                    ' Footer items keep the Footer value set inside their case. Every other
                    ' header-range item is stored as Header, and every detail item as Meisai.
                    .HeaderStyle = tmpHeaderStyle
                    ' Receives the matched field's value in its own table's enum, not the combined
                    ' index G. For a detail item with G 40 and HeaderMaxCount 35, the cast index
                    ' is 4.
                    .HeaderStyleCtrlIndex = FieldID
                    ' Reset to Style_Disp at the top of the pass, so this is Style_Disp unless
                    ' this item's case assigned another style.
                    .DispStyle = tmpDispStyle
                    .DataCheck = tmpDataCheck
                    ' Raising the counter after the CtrlIndex assignment keeps the
                    ' read-then-increment order that gives zero-based indexes. Moving it above
                    ' that assignment would shift every stored control index up by one.
                    CtrlIndex(tmpControlStyle) += 1
                End With
            Next

        Catch ex As Exception

        End Try

    End Sub

End Module
