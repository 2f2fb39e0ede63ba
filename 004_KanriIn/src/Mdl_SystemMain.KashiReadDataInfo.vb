Option Strict Off
Option Explicit On

Partial Module Mdl_SystemMain

    ''' <summary>
    ''' Fills Cls_DataChangeInfo.Cls_ItemList of the passed slip info with one entry per rental-slip
    ''' field. The header and footer fields of Tbl_UriageDenpyou come first, then the line-item
    ''' fields of Tbl_UriageMeisai. Each entry gets a name, sample data, a running ID, a control
    ''' style and counter, a header/footer/line-item style, a layout position and a display style.
    ''' </summary>
    Public Sub Init_ReadDataInfo_Kashi(ByRef ClsRef_ReadFileInfo As NSD_Denpyo_ReadData_Info)
        ' Any exception ends the method without being reported. Items already written stay in the
        ' list, later slots keep whatever they held before, and the display count assigned before
        ' the loop stays set.
        Try
            ' F is only the starting value of mblnDataCheck. The loop resets that flag with the
            ' literal False on every pass, not with F, so changing F alone would change nothing
            ' that is stored.
            Const F As Boolean = False

            ' D_Kashi selects the rental slip variant when asking for the field counts of both
            ' tables.
            Dim objTableKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
            ' Tbl_UriageDenpyou gives the first block of items, intIndex 0 up to its highest
            ' index. That bound also sets where the line items begin, so the header cases below
            ' must match what GetTableFieldMaxCount returns for this table.
            Dim objTable1 As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            ' Tbl_UriageMeisai gives every item after the header block. The second inner Select
            ' Case numbers these items again from intCnt 0.
            Dim objTable2 As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' Both calls pass the same Style_All and Style_Normal arguments, so the two bounds
            ' differ only by table. If this bound is above 64, the extra header passes match no
            ' case. If it is below 64, the higher header cases are never reached, and the line
            ' items start at a lower intIndex.
            Dim intTable1Max As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(objTable1, objTableKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' If this bound were 41 instead of 40, the extra line item would match no case. It
            ' would then store the name and position of line case 40 again, but with Style_Disp
            ' and no sample, because those two are reset on each pass.
            Dim intTable2Max As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(objTable2, objTableKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Both GetTableFieldMaxCount results are used as highest indexes, not counts, because
            ' the header range below is 0 To intTable1Max inclusive. Each table therefore gives
            ' max + 1 items, hence the + 2. With 64 and 40, which the cases below cover exactly,
            ' the loop writes 65 header/footer items and 41 line items, 106 in all. The display
            ' count set below then becomes 105, the last item index.
            Dim intMaxItemCount As Integer = intTable1Max + intTable2Max + 2
            '*********************************************************
            '* 伝票に必要な変数を内部に作成
            '* →Countはデータチェンジ・バックアップ情報にもつ。
            '*   そこで何項目あるかを知る。
            '*********************************************************
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = intMaxItemCount - 1
            ' intIndex does three jobs: it bounds the loop, it decides whether a pass is a header
            ' or a line item, and it is stored as ID.
            Dim intIndex As Integer = 0
            ' intCnt is the field number inside the current table. It is recomputed from intIndex
            ' at the top of each pass, so no value carries over from the previous item.
            Dim intCnt As Integer = 0
            ' This starts at -1 because it is incremented before use. It advances once per pass,
            ' like intIndex, so slot numbers equal intIndex and run from 0 to intMaxItemCount - 1.
            Dim intItemIndex As Integer = -1
            ' Every case assigns a position. The -1 is stored only if the first item's intCnt
            ' matches no case.
            Dim intHeaderStyleCtrlIndex As Integer = -1
            ' This starts as Nothing, so the first header item, which assigns no sample, stores
            ' Nothing.
            Dim strSampleData As String = Nothing
            ' Every case assigns a name. Nothing is stored as Name only when the first item's
            ' intCnt matches no case.
            Dim mcharName As String = Nothing
            ' F is False, and mblnDataCheck is only ever set to False here, so no item is stored
            ' with DataCheck on.
            Dim mblnDataCheck As Boolean = F
            ' Only Style_TextBox is ever used, and the counter slot it selects is never reset
            ' between the two tables. With bounds 64 and 40, header item 0 gets Nothing, header
            ' item 64 gets 64, and the line items continue from 65 to 105.
            Dim objCtrlStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' This array is indexed by the numeric value of objCtrlStyle, so that enum's values
            ' must stay within 0 to 4. Slots start as Nothing. With Option Strict Off, the += at
            ' the end of the loop treats Nothing as 0. So the first item of a style receives
            ' Nothing, and later items get 1, 2, 3 and so on.
            Dim aintCtrlIndex(4) As Object '0:Textbox, 1:ComboBox, 2:CheckBox, 3:ImageButton, 4:Date
            ' Style_Nothing is only a starting value. The first Select Case overwrites
            ' mobjHeaderStyle on every pass, so no item is stored with it.
            Dim mobjHeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            ' Style_Disp is the visible default. Only fields whose case sets Style_NotDisp or
            ' Style_NotDispPerfect are hidden.
            Dim mobjDispStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp
            '***********************************************************************************
            '* アイテムID、アイテム名、サンプルデータ、書式、書式の位置（添え字）更新機能付き
            '***********************************************************************************
            While intIndex < intMaxItemCount
                ' The display style, the data check flag and strSampleData are reset for each
                ' item. mcharName and intHeaderStyleCtrlIndex keep the previous item's value
                ' whenever a case does not assign them. An item with no sample data line stores
                ' none. An intCnt that matches no case stores both unchanged, with no sample.
                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp
                ' Because the display style is reset just above, header case 2 stays visible
                ' instead of inheriting Style_NotDisp from case 1. Likewise header case 4 does not
                ' inherit Style_NotDispPerfect from case 3.
                mblnDataCheck = False
                ' Clearing the sample here stops fields such as header case 3 or line case 0,
                ' which set no sample, from repeating the previous field's sample text.
                strSampleData = Nothing

                ' Header items cover intIndex 0 through intTable1Max inclusive, and everything
                ' after them is a line item.
                Select Case intIndex
                    ' intIndex starts at 0 and only grows, so the lower bound 0 never excludes an
                    ' item. Only the upper bound, intTable1Max, decides the split between the two
                    ' tables.
                    Case 0 To intTable1Max
                        ' In the header block intCnt equals intIndex, so a header field's case
                        ' number and its stored ID match. For example, footer case 18 is stored
                        ' with ID 18.
                        intCnt = intIndex
                        ' Header is the starting style for every header-block pass. Only the
                        ' footer cases in the inner Select Case replace it, and only for their own
                        ' item.
                        mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                    ' The loop condition keeps intIndex below intMaxItemCount. So in this branch
                    ' intCnt runs from 0 up to intTable2Max and never beyond it.
                    Case Else
                        ' This rebases the counter so the first line item gets intCnt 0. With
                        ' intTable1Max at 64, intIndex 65 gives 0 and intIndex 105 gives 40.
                        intCnt = intIndex - (intTable1Max + 1)
                        ' Style_Meisai sends the pass to the line-item cases. No line case changes
                        ' it, so every line item is stored as Meisai.
                        mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End Select

                ' On entry the style is only ever Header or Meisai, set just above on each pass.
                ' Footer is assigned inside cases 18 to 39 and only changes what is stored for
                ' that item. The next pass starts again from Header, so cases 40 onward are stored
                ' as Header.
                Select Case mobjHeaderStyle
                    ' Header and footer fields share this branch because both come from
                    ' Tbl_UriageDenpyou. They also share one position numbering, 0 to 64.
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        ' intHeaderStyleCtrlIndex is a position in the header/footer layout and
                        ' does not follow intCnt: case 6 goes to 17, case 7 to 6, and case 39 to
                        ' 7. Across cases 0 to 64, each position from 0 to 64 is used exactly
                        ' once. Keep that rule when adding or moving a field.
                        Select Case intCnt
                            ' Cases 0 and 3 are the only fields among cases 0 to 17 that are fully
                            ' hidden. Neither sets a sample, so both store Nothing as SampleData.
                            Case 0
                                mcharName = "自社伝票№"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 0
                            ' Case 1 is the only field in this method stored with Style_NotDisp.
                            ' Every other hidden field, header or line, uses Style_NotDispPerfect.
                            Case 1
                                mcharName = "得意先№"
                                strSampleData = "99999"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDisp
                                intHeaderStyleCtrlIndex = 1
                            Case 2
                                mcharName = "得意先名"
                                strSampleData = "* -------- 得意先名 -------- *"
                                intHeaderStyleCtrlIndex = 2
                            Case 3
                                mcharName = "伝票種類"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 3
                            ' Cases 0 to 5 keep positions equal to intCnt. The reordering of
                            ' positions begins at case 6.
                            Case 4
                                mcharName = "伝票番号"
                                strSampleData = "9999999999"
                                intHeaderStyleCtrlIndex = 4
                            Case 5
                                mcharName = "仕入年月日"
                                strSampleData = "9999/99/99"
                                intHeaderStyleCtrlIndex = 5
                            ' Cases 6 to 9 take positions 17, 6, 18 and 15. Cases 10 to 16 take 8
                            ' to 14, and case 17 takes 16. Together with case 39 at 7, positions 6
                            ' to 18 are each filled once.
                            Case 6
                                mcharName = "仕入先伝票№"
                                strSampleData = "9999999999"
                                intHeaderStyleCtrlIndex = 17
                            Case 7
                                mcharName = "卸年月日"
                                strSampleData = "9999/99/99"
                                intHeaderStyleCtrlIndex = 6
                            Case 8
                                mcharName = "卸伝票№"
                                strSampleData = "9999999999"
                                intHeaderStyleCtrlIndex = 18
                            Case 9
                                mcharName = "メーカーコード"
                                strSampleData = "9999999999"
                                intHeaderStyleCtrlIndex = 15
                            Case 10
                                mcharName = "得意先名2"
                                strSampleData = "* -------- 得意先名2 ------- *"
                                intHeaderStyleCtrlIndex = 8
                            ' Cases 10 to 16 sit two below their intCnt, for example case 10 at 8
                            ' and case 16 at 14. They fill the positions that cases 6, 8 and 9
                            ' left behind.
                            Case 11
                                mcharName = "請求先"
                                strSampleData = "* -------- 請求先名 -------- *"
                                intHeaderStyleCtrlIndex = 9
                            Case 12
                                mcharName = "三次店"
                                strSampleData = "*- 三次店名 -*"
                                intHeaderStyleCtrlIndex = 10
                            Case 13
                                mcharName = "お届先"
                                strSampleData = "お届先コード"
                                intHeaderStyleCtrlIndex = 11
                            Case 14
                                mcharName = "チェーン店"
                                strSampleData = "*ﾁｪｰﾝ店名"
                                intHeaderStyleCtrlIndex = 12
                            Case 15
                                mcharName = "取引先コード"
                                strSampleData = "99999"
                                intHeaderStyleCtrlIndex = 13
                            Case 16
                                mcharName = "取引先名"
                                strSampleData = "* ---------- 取引先名 ----------- *"
                                intHeaderStyleCtrlIndex = 14
                            Case 17
                                mcharName = "計算スタイル"
                                strSampleData = "0"
                                intHeaderStyleCtrlIndex = 16
                            ' Case 18 takes position 19, case 19 takes 22, and cases 20 and 21
                            ' keep 20 and 21. So the first four footer fields fill positions 19 to
                            ' 22 in a different order.
                            Case 18
                                mcharName = "取引区分"
                                strSampleData = "* --取引区分-- *"
                                ' Cases 18 to 39 are the footer fields. They are chosen by intCnt
                                ' just like the header fields and differ only in the style that is
                                ' stored.
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 19
                            Case 19
                                mcharName = "定番・特売区分"
                                strSampleData = "*定番・特売区分"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 22
                            Case 20
                                mcharName = "専用伝票日付"
                                strSampleData = "9999/99/99"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 20
                            Case 21
                                mcharName = "専用伝票№"
                                strSampleData = "999999999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 21
                            Case 22
                                mcharName = "メーカー【仕入先】訂正元伝票日"
                                strSampleData = "9999/99/99"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 23
                            ' Cases 22 to 27 store intCnt + 1 as their position, so case 23 here
                            ' gives 24. This continues the offset that begins with case 18 at 19.
                            Case 23
                                mcharName = "メーカー【仕入先】訂正元伝票№"
                                strSampleData = "999999999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 24
                            Case 24
                                mcharName = "卸【得意先】訂正元伝票日"
                                strSampleData = "9999/99/99"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 25
                            Case 25
                                mcharName = "卸【得意先】訂正元伝票№"
                                strSampleData = "999999999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 26
                            Case 26
                                mcharName = "摘要1"
                                strSampleData = "* --------- 摘要1(\CHK0-9) -------- *"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 27
                            Case 27
                                mcharName = "摘要2"
                                strSampleData = "* --------- 摘要2(\CHK0-9) -------- *"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 28
                            ' Cases 28 to 31 swap in pairs. Positions 29, 30, 31 and 32 hold cases
                            ' 29, 28, 31 and 30, in that order.
                            Case 28
                                mcharName = "ケース数合計"
                                strSampleData = "99999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 30
                            Case 29
                                mcharName = "荷合包装合計数"
                                strSampleData = "99999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 29
                            Case 30
                                mcharName = "ボール数合計"
                                strSampleData = "99999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 32
                            Case 31
                                mcharName = "荷合端数合計"
                                strSampleData = "99999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 31
                            ' Cases 32 to 38 again store intCnt + 1, so case 32 gives 33 and case
                            ' 38 gives 39. Position 7 is left to case 39.
                            Case 32
                                mcharName = "バラ総数合計"
                                strSampleData = "9999999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 33
                            Case 33
                                mcharName = "税別金額合計"
                                strSampleData = "999999999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 34
                            Case 34
                                mcharName = "訂正税別金額合計"
                                strSampleData = "999999999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 35
                            Case 35
                                mcharName = "正味金額合計"
                                strSampleData = "999999999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 36
                            Case 36
                                mcharName = "消費税額合計"
                                strSampleData = "999999999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 37
                            Case 37
                                mcharName = "訂正正味金額合計"
                                strSampleData = "999999999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 38
                            Case 38
                                mcharName = "訂正消費税額合計"
                                strSampleData = "999999999"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                intHeaderStyleCtrlIndex = 39
                            ' Case 39 is the only footer field hidden with Style_NotDispPerfect.
                            ' It is also the only footer field whose position lies outside 19 to
                            ' 39.
                            Case 39
                                mcharName = "請求日"
                                strSampleData = "9999/99/99"
                                mobjHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ' Position 7 is the gap left by cases 7 and 10, which take 6 and
                                ' 8. This field is stored as Footer like its neighbours.
                                intHeaderStyleCtrlIndex = 7
                            ' Cases 40 to 45 have the same six names as line cases 20 to 25. They
                            ' are still separate items, with different IDs and a different
                            ' HeaderStyle.
                            Case 40
                                mcharName = "原価又は訂正原価金額の外税額1"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ' 41 - 1 evaluates to 40, so cases 40 to 45 store positions 40 to
                                ' 45, the same as intCnt.
                                intHeaderStyleCtrlIndex = 41 - 1
                            Case 41
                                mcharName = "原価又は訂正原価金額の外税額2"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 42 - 1
                            Case 42
                                mcharName = "原価又は訂正原価金額の外税額3"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 43 - 1
                            Case 43
                                mcharName = "売価金額又は訂正売価金額の外税額1"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 44 - 1
                            Case 44
                                mcharName = "売価金額又は訂正売価金額の外税額2"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 45 - 1
                            Case 45
                                mcharName = "売価金額又は訂正売価金額の外税額3"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 46 - 1
                            ' From case 46 onward, each position equals intCnt. Cases 46 to 60 all
                            ' set a sample, and cases 61 to 64 are fully hidden without one.
                            Case 46 '*追加
                                mcharName = "得意先Eコード"
                                strSampleData = "*TECode*"
                                intHeaderStyleCtrlIndex = 46
                            Case 47 '*追加
                                mcharName = "請求先コード"
                                strSampleData = "99999"
                                intHeaderStyleCtrlIndex = 47
                            Case 48 '*追加
                                mcharName = "請求先名"
                                strSampleData = "* -------- 請求先名 -------- *"
                                intHeaderStyleCtrlIndex = 48
                            Case 49 '*追加
                                mcharName = "請求先Eコード"
                                strSampleData = "*SECode*"
                                intHeaderStyleCtrlIndex = 49
                            Case 50 '*追加
                                mcharName = "三次店コード"
                                strSampleData = "99999"
                                intHeaderStyleCtrlIndex = 50
                            Case 51 '*追加
                                mcharName = "三次店名"
                                strSampleData = "*- 三次店名 -*"
                                intHeaderStyleCtrlIndex = 51
                            Case 52 '*追加
                                mcharName = "三次店Eコード"
                                strSampleData = "*3ECode*"
                                intHeaderStyleCtrlIndex = 52
                            Case 53 '*追加
                                mcharName = "お届先名コード"
                                strSampleData = "99999"
                                intHeaderStyleCtrlIndex = 53
                            Case 54 '*追加
                                mcharName = "お届先名"
                                strSampleData = "* -------- お届先名 -------- *"
                                intHeaderStyleCtrlIndex = 54
                            Case 55 '*追加
                                mcharName = "お届先Eコード"
                                strSampleData = "*OECode*"
                                intHeaderStyleCtrlIndex = 55
                            Case 56 '*追加
                                mcharName = "お届先住所"
                                strSampleData = "*---------------------- お届先住所 ----------------------*"
                                intHeaderStyleCtrlIndex = 56
                            Case 57 '*追加
                                mcharName = "お届先TEL"
                                strSampleData = "000-(000)-0000"
                                intHeaderStyleCtrlIndex = 57
                            Case 58 '*追加
                                mcharName = "チェーン店コード"
                                strSampleData = "99999"
                                intHeaderStyleCtrlIndex = 58
                            ' This name repeats header case 14. Items with the same name are told
                            ' apart only by ID and HeaderStyleCtrlIndex, never by Name.
                            Case 59 '*追加
                                mcharName = "チェーン店"
                                strSampleData = "*ﾁｪｰﾝ店名"
                                intHeaderStyleCtrlIndex = 59
                            Case 60 '*追加
                                mcharName = "チェーン店Eコード"
                                strSampleData = "*CECode*"
                                intHeaderStyleCtrlIndex = 60
                            Case 61 '*追加
                                mcharName = "発行フラグ"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 61
                            Case 62 '*追加
                                mcharName = "伝票の書き込みスタイル"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 62
                            Case 63 '*追加
                                mcharName = "明細ID"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 63
                            ' With intTable1Max at 64, this case runs at intIndex 64. It is stored
                            ' with ID 64, position 64 and CtrlIndex 64 from the shared counter.
                            Case 64 '*追加
                                mcharName = "更新日"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 64
                        End Select
                    ' Line items number their positions from 0 again, separately from the header.
                    ' A header item and a line item can therefore share a HeaderStyleCtrlIndex,
                    ' and HeaderStyle tells them apart.
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        ' Line items also map out of order: case 6 goes to 8, case 11 to 6, and
                        ' case 14 to 18. Cases 0 to 40 use positions 0 to 40 exactly once each.
                        Select Case intCnt
                            ' With intTable1Max at 64, line case 0 runs at intIndex 65. It is
                            ' stored with ID 65 and CtrlIndex 65, because the text-box counter
                            ' carries on from the header items.
                            Case 0
                                mcharName = "伝票ID"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 0
                            Case 1
                                mcharName = "行番号"
                                strSampleData = "9"
                                intHeaderStyleCtrlIndex = 1
                            Case 2
                                mcharName = "商品№"
                                strSampleData = "99999"
                                intHeaderStyleCtrlIndex = 2
                            Case 3
                                mcharName = "卸最新在庫日付"
                                strSampleData = "9999/99/99"
                                intHeaderStyleCtrlIndex = 3
                            Case 4
                                mcharName = "品名"
                                strSampleData = "* -------- 品名 ------- *"
                                intHeaderStyleCtrlIndex = 4
                            Case 5
                                mcharName = "共通コード"
                                strSampleData = "*共通(\CHK0-9)*"
                                intHeaderStyleCtrlIndex = 5
                            Case 6
                                mcharName = "荷合梱包"
                                strSampleData = "99999"
                                intHeaderStyleCtrlIndex = 8
                            Case 7
                                mcharName = "ケース数"
                                strSampleData = "99999"
                                intHeaderStyleCtrlIndex = 9
                            Case 8
                                mcharName = "荷合端数"
                                strSampleData = "99999"
                                intHeaderStyleCtrlIndex = 10
                            Case 9
                                mcharName = "ボール数"
                                strSampleData = "99999"
                                intHeaderStyleCtrlIndex = 11
                            Case 10
                                mcharName = "バラ総数"
                                strSampleData = "9999999"
                                intHeaderStyleCtrlIndex = 12
                            Case 11
                                mcharName = "荷合入数内容"
                                strSampleData = "荷合内容"
                                ' Cases 11 and 12 take positions 6 and 7, which cases 6 to 10 skip
                                ' by starting at 8.
                                intHeaderStyleCtrlIndex = 6
                            Case 12
                                mcharName = "商品入数内容"
                                strSampleData = "商品内容"
                                intHeaderStyleCtrlIndex = 7
                            Case 13
                                mcharName = "引合"
                                strSampleData = "H\CHK0-9"
                                intHeaderStyleCtrlIndex = 13
                            ' Cases 14 to 18 rotate. Case 14 takes position 18, and cases 15 to 18
                            ' take 14 to 17, one below their intCnt, so positions 14 to 18 are
                            ' each used once.
                            Case 14
                                mcharName = "賞味期限"
                                strSampleData = "9999/99/99"
                                intHeaderStyleCtrlIndex = 18
                            Case 15
                                mcharName = "税別単価"
                                strSampleData = "99999999"
                                intHeaderStyleCtrlIndex = 14
                            Case 16
                                mcharName = "税別金額"
                                strSampleData = "999999999"
                                intHeaderStyleCtrlIndex = 15
                            Case 17
                                mcharName = "売価単価"
                                strSampleData = "99999999"
                                intHeaderStyleCtrlIndex = 16
                            Case 18
                                mcharName = "正味金額"
                                strSampleData = "999999999"
                                intHeaderStyleCtrlIndex = 17
                            ' Case 19 is the only visible item in the whole method that has no
                            ' sample. Its SampleData is Nothing because of the reset at the top of
                            ' the pass.
                            Case 19
                                mcharName = "明細備考"
                                intHeaderStyleCtrlIndex = 19
                            ' From case 20 to the last line case, every field is hidden with
                            ' Style_NotDispPerfect and has no sample, and each position equals
                            ' intCnt.
                            Case 20
                                mcharName = "原価又は訂正原価金額の外税額1"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 20
                            Case 21
                                mcharName = "原価又は訂正原価金額の外税額2"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 21
                            Case 22
                                mcharName = "原価又は訂正原価金額の外税額3"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 22

                            Case 23
                                mcharName = "売価金額又は訂正売価金額の外税額1"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 23
                            Case 24
                                mcharName = "売価金額又は訂正売価金額の外税額2"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 24
                            Case 25
                                mcharName = "売価金額又は訂正売価金額の外税額3"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 25
                            Case 26 '*追加
                                mcharName = "メモ"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 26
                            Case 27 '*追加
                                ' The name 更新日 also appears as header case 64. As with other
                                ' repeated names, HeaderStyle and ID separate the two items.
                                mcharName = "更新日"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 27
                            Case 28 '★20061124
                                mcharName = "商品のケース単価"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 28
                            Case 29 '★20061124
                                mcharName = "商品のケース入数"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 29
                            Case 30 '★20061124
                                mcharName = "商品の1ケースに対するボール入数"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 30
                            Case 31 '★20061124
                                mcharName = "商品のボール単価"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 31
                            Case 32 '★20061124
                                mcharName = "商品のボール入数"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 32
                            Case 33 '★20061124
                                mcharName = "商品の1ボールに対するバラ入数"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 33
                            Case 34 '★20061124
                                mcharName = "商品のバラ単価"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 34
                            Case 35 '★20061124
                                mcharName = "商品のバラ入数"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 35
                            Case 36 '★20061124
                                mcharName = "商品のケース原単価"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 36
                            Case 37 '★20061124
                                mcharName = "商品のボール原単価"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 37
                            Case 38 '★20061124
                                mcharName = "商品のバラ原単価"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 38
                            Case 39 '★20061124
                                mcharName = "商品のボール内容"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 39
                            ' With bounds 64 and 40, case 40 is intIndex 105, the last slot
                            ' written. It is stored with ID 105 and CtrlIndex 105.
                            Case 40 '★20061124
                                mcharName = "商品のケース内容"
                                mobjDispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                intHeaderStyleCtrlIndex = 40
                        End Select
                End Select

                ' intIndex is advanced only at the end of the pass. A Continue While placed before
                ' that increment would skip it and repeat the same index forever.
                intItemIndex = intItemIndex + 1
                ' The item is created only when the slot is empty. An existing item is reused, and
                ' every field set below is overwritten. The list must already have a slot at each
                ' index up to intMaxItemCount - 1.
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(intItemIndex) Is Nothing Then
                    ' A new item and a reused one receive the same nine assignments below. After
                    ' this point they differ only in fields this method never sets.
                    ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(intItemIndex) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If
                ' If the list has fewer slots than intMaxItemCount, the Is Nothing test above
                ' throws first. The Catch then ends the method with the earlier items already
                ' written.
                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(intItemIndex)
                    .Name = mcharName
                    ' Fields whose case sets no sample store Nothing here. Code that reads
                    ' SampleData must handle Nothing for those items.
                    .SampleData = strSampleData
                    ' ID is the running index over both tables, so line items get IDs from
                    ' intTable1Max + 1 upward. The position within the item's own table is
                    ' HeaderStyleCtrlIndex.
                    .ID = intIndex
                    ' The style is stored on every item even though it never changes. Changing
                    ' objCtrlStyle before the loop would change every item's CtrlStyle and also
                    ' which counter slot CtrlIndex reads.
                    .CtrlStyle = objCtrlStyle
                    ' objCtrlStyle is never changed in this loop, so every item is a text box and
                    ' only the Style_TextBox slot of the counter array advances.
                    .CtrlIndex = aintCtrlIndex(objCtrlStyle)
                    .HeaderStyle = mobjHeaderStyle
                    .HeaderStyleCtrlIndex = intHeaderStyleCtrlIndex
                    ' This is the value for this pass only: Style_Disp unless the chosen case set
                    ' Style_NotDisp or Style_NotDispPerfect.
                    .DispStyle = mobjDispStyle
                    .DataCheck = mblnDataCheck
                    ' The counter is incremented after storing, so this item keeps the value from
                    ' before the increment.
                    aintCtrlIndex(objCtrlStyle) += 1
                End With
                ' intIndex is the only term in the loop condition and changes only here. So the
                ' loop makes exactly intMaxItemCount passes unless an exception ends it early.
                intIndex = intIndex + 1
            End While
        Catch ex As Exception
        Finally
        End Try
    End Sub

End Module
