Option Explicit On

Imports SyneLin

Partial Module Mdl_SystemMain

    ''' <summary>
    ''' ｽﾎﾟ納品伝票ﾃﾞｰﾀ読込ﾃﾞｰﾀ情報を設定する処理
    ''' </summary>
    Public Sub Init_ReadDataInfo_Sports(ByRef ClsRef_ReadFileInfo As NSD_Denpyo_ReadData_Info)
        ' Fills Cls_ItemList of the passed object in place: one item for each header and footer
        ' field, then one for each line-item field. An exception ends the loop and is discarded,
        ' so the list keeps whatever items were written before it.
        Try
            ' D_Sports selects the sports layout for both field counts. The Case lists below must
            ' cover that layout's header and line-item field index enums.
            Dim InKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
            Dim InTableNo_Uriage_Denpyou As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim InTableNo_Uriage_Meisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' The loop below treats the returned value as the highest field index of the table.
            Dim Int_Uriage_Denpyou_ColCount As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(InTableNo_Uriage_Denpyou, InKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Queried with the same layout kind and the same two style options as the header
            ' table, so both counts describe the sports layout. If both calls returned -1,
            ' Int_ItemCount would be 0, the loop would not run, and
            ' Int_DataChangeInfoItem_SetDispCount would be set to -1 with no items written.
            Dim Int_Uriage_Meisai_ColCount As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(InTableNo_Uriage_Meisai, InKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Each count is used as the highest field index, not a size, so each table contributes
            ' count + 1 items, hence the + 2. For example, counts of 31 and 27 give 60 items:
            ' positions 0 to 31 are header fields and positions 32 to 59 are line-item fields 0 to
            ' 27.
            Dim Int_ItemCount As Integer = Int_Uriage_Denpyou_ColCount + Int_Uriage_Meisai_ColCount + 2
            ' The highest valid item index, one less than the number of items written.
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = Int_ItemCount - 1
            ' Position across both tables, running from 0 to Int_ItemCount - 1. It decides which
            ' table a pass belongs to and is also stored as each item's ID.
            Dim Int_LoopCnt As Integer = 0
            ' Field index within the current table. This is the value compared with the Case
            ' values, so for line items it has to be rebased and not taken straight from the
            ' position.
            Dim Int_FieldIndex As Integer = 0
            ' Starts at -1 because it is incremented before each use. The first item is stored at
            ' index 0, so Int_Index always equals Int_LoopCnt.
            Dim Int_Index As Integer = -1
            ' Layout slot within the current section. It is not reset between passes, so every
            ' Case branch must keep assigning it, or a field would inherit the slot of the item
            ' written before it.
            Dim Int_HeaderIndex As Integer = -1
            Dim Str_SampleStr As String = Nothing
            ' Unlike Str_SampleStr, this is not reset inside the loop. It is stored as written, so
            ' every Case branch must assign it before the item is written.
            Dim Str_Name As String = Nothing
            Dim IsDataCheck As Boolean = False
            ' Only assigned here, so every item gets Style_TextBox and only the Style_TextBox
            ' counter in CtrlStyle ever advances. The other four counters stay Nothing.
            Dim Enum_CtrlStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' Five slots hold one running counter per control style, indexed by the enum value.
            ' Control style values must therefore stay within 0 to 4.
            Dim CtrlStyle As Object() = New Object(4) {}
            ' The initial Style_Nothing is never stored. Each pass sets Style_Header or
            ' Style_Meisai before the Select Case runs and before the item is written.
            Dim Enum_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            Dim DispStyle As NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
            ' One pass per item. Each pass chooses the table and field index, looks up the name,
            ' sample, display style and slot for that field, and then writes them to the list
            ' entry at the same position.
            While Int_LoopCnt < Int_ItemCount
                ' DispStyle is reset on every pass, so only the fields that set
                ' Style_NotDispPerfect themselves are marked that way. IsDataCheck is reset to
                ' False and nothing in this method sets it, so every item is stored with DataCheck
                ' False.
                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
                IsDataCheck = False
                ' Reset on every pass, so a field whose Case sets no sample string, such as 伝票種類,
                ' is stored with SampleData Nothing. It never inherits the previous field's
                ' sample.
                Str_SampleStr = Nothing
                ' Header positions run from 0 up to and including Int_Uriage_Denpyou_ColCount.
                ' Every later position belongs to the line-item table.
                If (0 <= Int_LoopCnt) AndAlso (Int_LoopCnt <= Int_Uriage_Denpyou_ColCount) Then
                    ' For header positions the field index is the position itself, because the
                    ' header block starts at position 0.
                    Int_FieldIndex = Int_LoopCnt
                    ' Set on every header pass, so a Style_Footer chosen by a footer field on the
                    ' previous pass never carries into the next field.
                    Enum_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                Else
                    ' Rebases the position so the first line-item item gets field index 0. With a
                    ' header count of 31, position 32 becomes field 0 and position 59 becomes
                    ' field 27.
                    Int_FieldIndex = Int_LoopCnt - (Int_Uriage_Denpyou_ColCount + 1)
                    ' Every position past the header block is a line-item field. With counts of 31
                    ' and 27, that is positions 32 to 59.
                    Enum_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End If
                ' Only Style_Header or Style_Meisai can reach this point, because Style_Footer is
                ' assigned later, inside the header branch.
                Select Case Enum_HeaderStyle

                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        ' Int_FieldIndex is compared with the header table's field index enum, so
                        ' each Case value must equal the field's index in that table, not its
                        ' layout slot. An item's list position comes from its enum value, not from
                        ' the order of the Case lines.
                        Select Case Int_FieldIndex
                            ' 自社伝票№ sets no sample string, so it is stored with SampleData
                            ' Nothing. It takes header slot 0.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_JisyaDenpyouNo
                                Str_Name = "自社伝票№"
                                ' Fields marked Style_NotDispPerfect are still written to the list
                                ' with a name and a slot, the same as displayed fields.
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 0
                            ' 得意先№ is the first displayed header field. It takes slot 1, right
                            ' after the hidden 自社伝票№ in slot 0.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_CustomerLinkNo
                                Str_Name = "得意先№"
                                Str_SampleStr = "99999"
                                Int_HeaderIndex = 1
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_CustomerName
                                Str_Name = "得意先名"
                                Str_SampleStr = "* -------- 得意先 -------- *"
                                Int_HeaderIndex = 2
                            ' 伝票種類 is the only displayed header or footer field that sets no
                            ' sample string, so its SampleData is Nothing even though it is shown.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_DenpyouSubKind
                                Str_Name = "伝票種類"
                                Int_HeaderIndex = 3
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_AitesakiDenpyouNo
                                Str_Name = "伝票番号"
                                Str_SampleStr = "9999999999"
                                Int_HeaderIndex = 4
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Day01
                                Str_Name = "年月日"
                                Str_SampleStr = "9999/99/99"
                                Int_HeaderIndex = 5
                            ' Slot 7 rather than 6, because slot 6 is given to 請求日 further down.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TokuisakiName
                                Str_Name = "お得意先"
                                Str_SampleStr = "* -------- お得意先 -------- *"
                                Int_HeaderIndex = 7
                            ' a欄のタイトル and a欄の内容 take adjacent slots 8 and 9 and are both stored
                            ' with Style_Header.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Title_Field_A
                                Str_Name = "a欄のタイトル"
                                Str_SampleStr = "a-Title"
                                Int_HeaderIndex = 8
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Contens_Field_A
                                Str_Name = "a欄の内容"
                                Str_SampleStr = "* a欄内容 *"
                                Int_HeaderIndex = 9
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TorihikisakiCode
                                Str_Name = "取引先コード"
                                Str_SampleStr = "9999999999"
                                Int_HeaderIndex = 10
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TorihikisakiName
                                Str_Name = "取引先"
                                Str_SampleStr = "* ------ 取引先 ----- *"
                                Int_HeaderIndex = 11
                            ' First of the footer fields. 送り先・備考 through 総合計 take slots 12 to 21
                            ' with HeaderStyle Style_Footer, while the fields before them keep
                            ' Style_Header. The override lasts only for this pass.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_OkuriBikou
                                Str_Name = "送り先・備考"
                                Str_SampleStr = "* --- 送り先・備考 --- *"
                                ' Changing Enum_HeaderStyle here affects only the stored
                                ' HeaderStyle. The outer Select Case has already chosen this
                                ' branch, so footer fields are still matched against the header
                                ' table's field index enum.
                                Enum_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_HeaderIndex = 12
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_UnsouHouhou
                                Str_Name = "運送方法"
                                Str_SampleStr = "*-運送方法-*"
                                Enum_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_HeaderIndex = 13
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Field_d
                                Str_Name = "d欄"
                                Str_SampleStr = "* --d欄-- *"
                                Enum_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_HeaderIndex = 14
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Syogakari
                                Str_Name = "諸掛"
                                Str_SampleStr = "999999"
                                Enum_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_HeaderIndex = 15
                            ' This 個数 is matched against the header table's Txt_TotalSuu value.
                            ' The line-item table has its own Txt_TotalSuu, matched only in the
                            ' Style_Meisai branch, so the two never collide.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TotalSuu
                                Str_Name = "個数"
                                Str_SampleStr = "999999"
                                Enum_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_HeaderIndex = 16
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Untin
                                Str_Name = "運賃"
                                Str_SampleStr = "9999999"
                                Enum_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_HeaderIndex = 17
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_UntinKbn
                                Str_Name = "運賃区分"
                                Str_SampleStr = "*-----*"
                                Enum_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_HeaderIndex = 18
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TotalKin
                                Str_Name = "品代合計"
                                Str_SampleStr = "999999999"
                                Enum_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_HeaderIndex = 19
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TotalTax
                                Str_Name = "消費税等"
                                Str_SampleStr = "99999999"
                                Enum_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_HeaderIndex = 20
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Total
                                Str_Name = "総合計"
                                Str_SampleStr = "9999999999"
                                Enum_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                Int_HeaderIndex = 21
                            ' 請求日 is the only footer field marked Style_NotDispPerfect. Every
                            ' other footer field keeps the Style_Disp set at the start of the
                            ' pass.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_SeikyuDay
                                Str_Name = "請求日"
                                Str_SampleStr = "9999/99/99"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Enum_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                ' HeaderStyleCtrlIndex is the position in the layout, not the
                                ' field index. 請求日 takes slot 6, between 年月日 (5) and お得意先 (7),
                                ' although it is matched after 総合計. Header and footer slots 0 to
                                ' 31 must stay unique.
                                Int_HeaderIndex = 6
                            ' From here to the end of the header branch, the fields set neither a
                            ' sample string nor Style_Footer. Slots 22 to 31 are therefore hidden
                            ' Style_Header items with SampleData Nothing.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TaxGenkaKin1
                                Str_Name = "原価又は訂正原価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 22
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TaxGenkaKin2
                                Str_Name = "原価又は訂正原価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 23
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TaxGenkaKin3
                                Str_Name = "原価又は訂正原価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 24
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TaxBaikaKin1
                                Str_Name = "売価金額又は訂正売価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 25
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TaxBaikaKin2
                                Str_Name = "売価金額又は訂正売価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 26
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TaxBaikaKin3
                                Str_Name = "売価金額又は訂正売価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 27
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_DenpyouPrint
                                Str_Name = "発行フラグ"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 28
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_DenpyouWriteStyle
                                Str_Name = "伝票の書き込みスタイル"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 29
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_MeisaiID
                                Str_Name = "明細ID"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 30
                            ' 更新日 takes slot 31, the last header slot. With a highest header index
                            ' of 31, slots 0 to 31 each belong to exactly one header or footer
                            ' field.
                            Case NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex.Txt_DataInputLastDay
                                Str_Name = "更新日"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 31
                        End Select

                    ' Field indexes are already rebased to start at 0 here, so they compare
                    ' directly with the line-item table's enum values.
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Select Case Int_FieldIndex
                            ' 伝票ID takes line-item slot 0 and is hidden. ID is the combined
                            ' position, so with a header count of 31 the line-item field with
                            ' index 0 gets ID 32, while its HeaderStyleCtrlIndex is 0.
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_DAtamagaki_LinkNo
                                Str_Name = "伝票ID"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 0
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_GyouNo
                                Str_Name = "行番号"
                                Str_SampleStr = "9"
                                Int_HeaderIndex = 1
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Goods_LinkNo
                                Str_Name = "商品№"
                                Str_SampleStr = "99999"
                                Int_HeaderIndex = 2
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_HinName
                                Str_Name = "品名"
                                Str_SampleStr = "* ----- 品名 ----- *"
                                Int_HeaderIndex = 3
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_HinBan
                                Str_Name = "品番"
                                Str_SampleStr = "* ---------- 品番 ---------- *"
                                Int_HeaderIndex = 4
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size1
                                Str_Name = "サイズ①"
                                Str_SampleStr = "*SIZE1*"
                                Int_HeaderIndex = 5
                            ' Slot 7 rather than 6, because 規格 takes slot 6 further down. Sizes
                            ' and quantities then alternate from slot 8 to slot 13.
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu1
                                Str_Name = "数量①"
                                Str_SampleStr = "999999"
                                Int_HeaderIndex = 7
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size2
                                Str_Name = "サイズ②"
                                Str_SampleStr = "*SIZE2*"
                                Int_HeaderIndex = 8
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu2
                                Str_Name = "数量②"
                                Str_SampleStr = "999999"
                                Int_HeaderIndex = 9
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size3
                                Str_Name = "サイズ③"
                                Str_SampleStr = "*SIZE3*"
                                Int_HeaderIndex = 10
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu3
                                Str_Name = "数量③"
                                Str_SampleStr = "999999"
                                Int_HeaderIndex = 11
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size4
                                Str_Name = "サイズ④"
                                Str_SampleStr = "*SIZE4*"
                                Int_HeaderIndex = 12
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu4
                                Str_Name = "数量④"
                                Str_SampleStr = "999999"
                                Int_HeaderIndex = 13
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TotalSuu
                                Str_Name = "数量計"
                                Str_SampleStr = "999999"
                                Int_HeaderIndex = 14
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Kikaku
                                Str_Name = "規格"
                                Str_SampleStr = "*規格*"
                                ' 規格 takes slot 6, between サイズ① (5) and 数量① (7), although it is
                                ' matched after 数量計. Line-item slots 0 to 27 must stay unique.
                                Int_HeaderIndex = 6
                            ' From 単位 on, line-item slots follow the Case order again, 15 to 27.
                            ' Slot 6 is the only one placed out of order in this branch.
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Unit
                                Str_Name = "単位"
                                Str_SampleStr = "個"
                                Int_HeaderIndex = 15
                            ' The sample is stored exactly as written. Visual Basic string
                            ' literals have no escape sequences, so the backslash is an ordinary
                            ' character of the text.
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Space
                                Str_Name = "空欄"
                                Str_SampleStr = "*\CHK0-9*"
                                Int_HeaderIndex = 16
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Tanka
                                Str_Name = "納入単価"
                                Str_SampleStr = "9999999"
                                Int_HeaderIndex = 17
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Kin
                                Str_Name = "金額"
                                Str_SampleStr = "999999999"
                                Int_HeaderIndex = 18
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Bikou
                                Str_Name = "明細備考"
                                Str_SampleStr = "* - 明細備考 - *"
                                Int_HeaderIndex = 19
                            ' Slots 20 to 27 are hidden line-item fields. The six tax fields, メモ
                            ' and 更新日 set no sample string, so they are stored with SampleData
                            ' Nothing.
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxGenkaKin1
                                Str_Name = "原価又は訂正原価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 20
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxGenkaKin2
                                Str_Name = "原価又は訂正原価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 21
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxGenkaKin3
                                Str_Name = "原価又は訂正原価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 22
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxBaikaKin1
                                Str_Name = "売価金額又は訂正売価金額の外税額1"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 23
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxBaikaKin2
                                Str_Name = "売価金額又は訂正売価金額の外税額2"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 24
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxBaikaKin3
                                Str_Name = "売価金額又は訂正売価金額の外税額3"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 25
                            ' メモ exists only in this branch. The header branch has no メモ case, and
                            ' its hidden slots end with 更新日 instead.
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Memo
                                Str_Name = "メモ"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 26
                            Case NSDSystemTableWrite.NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_DataInputLastDay
                                Str_Name = "更新日"
                                DispStyle = NSD_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Int_HeaderIndex = 27
                        End Select

                End Select
                ' Kept in step with Int_LoopCnt, reaching the same value on each pass. The item
                ' for position n is therefore always Cls_ItemList(n).
                Int_Index += 1
                ' Existing item objects are reused and overwritten, and only empty slots get a new
                ' item. Cls_ItemList must have at least Int_ItemCount slots.
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(Int_Index) Is Nothing Then
                    ' A new item is created only for an empty slot. A slot that is already filled
                    ' keeps its object, and the properties below overwrite it.
                    ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(Int_Index) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If
                ' Each property below is written on every pass, so values left by an earlier call
                ' are replaced for positions 0 to Int_ItemCount - 1. List slots past that range
                ' are not touched.
                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(Int_Index)
                    ' Str_Name comes from the Case branch matched on this pass.
                    .Name = Str_Name
                    .SampleData = Str_SampleStr
                    ' ID is the combined position across both tables and is unique for every item.
                    ' HeaderStyleCtrlIndex restarts from 0 in each section.
                    .ID = Int_LoopCnt
                    ' Enum_CtrlStyle both sets the stored control style and selects which counter
                    ' in CtrlStyle supplies CtrlIndex, so the two always stay paired.
                    .CtrlStyle = Enum_CtrlStyle
                    ' CtrlStyle starts as five Nothing entries, and CInt(Nothing) gives 0, so each
                    ' control style numbers its items from 0. Every item here uses Style_TextBox,
                    ' so CtrlIndex runs 0, 1, 2 and so on, and equals the item's position.
                    .CtrlIndex = CInt(CtrlStyle(Enum_CtrlStyle))
                    ' One of Style_Header, Style_Footer or Style_Meisai. The footer value can only
                    ' come from a Case inside the header branch.
                    .HeaderStyle = Enum_HeaderStyle
                    ' Slot within the section: 0 to 31 across header and footer items together,
                    ' and 0 to 27 for line items, as assigned by the Case branches.
                    .HeaderStyleCtrlIndex = Int_HeaderIndex
                    ' Style_NotDispPerfect only where this pass's Case set it. Otherwise it is the
                    ' Style_Disp set at the start of the pass.
                    .DispStyle = DispStyle
                    .DataCheck = IsDataCheck
                    ' Incremented after it is read, so each item gets the count of earlier items
                    ' with the same control style. Nothing + 1 gives 1 through late binding on the
                    ' Object element, which needs Option Strict to be off.
                    CtrlStyle(Enum_CtrlStyle) += 1
                End With
                ' Advances the position. When it reaches Int_ItemCount, the loop ends with
                ' positions 0 to Int_ItemCount - 1 written, which matches the
                ' Int_DataChangeInfoItem_SetDispCount set before the loop.
                Int_LoopCnt += 1
            End While
        Catch ex As Exception

        End Try
    End Sub


End Module
