Partial Module Mdl_SystemMain
    ''' <summary>
    ''' 売上伝票行 読み込みデータ定義関数
    ''' </summary>
    ''' <param name="ClsRef_ReadFileInfo">出力先クラス</param>
    Public Sub Init_ReadDataInfo_Gyousai(ByRef ClsRef_ReadFileInfo As CYRIBEX_Denpyo_ReadData_Info)
        ' Fills Cls_ItemList with every header and footer field first, then every line-item field,
        ' one entry per position. Existing entries are reused, so a second call overwrites the
        ' same slots instead of adding more.
        Try
            ' D_Gyousai picks this slip kind for the field counts below. The Gyousai TextIndex
            ' enums in the loop must describe the same layout, or positions will not match their
            ' cases.
            Dim DenpyoHeaderKind As CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
            ' The header and footer count is read from the slip table and the line count from the
            ' line table, both for the same slip kind and with the same two style flags. Together
            ' they decide where the header section ends and the line section begins, so changing
            ' either table or either flag moves that boundary for every later position.
            Dim UriageDenpyoTable_No As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            ' Used only for the line-field count below. The header and footer count uses the slip
            ' table above instead.
            Dim UriageMeisaiTable_No As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai

            '伝票ヘッダのレコード数を取得
            Dim HeaderFooterSetMaxCnt As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(UriageDenpyoTable_No, DenpyoHeaderKind, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '伝票明細のレコード数を取得
            Dim MeisaiSetMaxCnt As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(UriageMeisaiTable_No, DenpyoHeaderKind, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Both counts act as highest indexes, not item counts. Header and footer fields take
            ' positions 0 to HeaderFooterSetMaxCnt, and line fields take 0 to MeisaiSetMaxCnt, so
            ' each section adds one. For example, 38 and 19 give 39 + 20 = 59 entries.
            Dim SetMaxCnt As Integer = HeaderFooterSetMaxCnt + MeisaiSetMaxCnt + 2

            ' This is the last valid list position, 58 in the example above, not the number of
            ' entries.
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = SetMaxCnt - 1

            ' Overall position across both sections, running from 0 to SetMaxCnt - 1. It is
            ' written to each item as ID. In the header branch it is also the value compared with
            ' the header enum.
            Dim setCnt As Integer = 0
            ' Position inside the current section, which is the value each Select Case compares
            ' with the TextIndex enum values. It equals setCnt for header fields and is rebased
            ' for line fields.
            Dim IDcnt As Integer = 0
            ' Starts at -1 because it is raised before each use. Inside the loop it always equals
            ' setCnt.
            Dim ListCnt As Integer = -1
            ' Carries the section index from the matching case to HeaderStyleCtrlIndex. It is not
            ' reset at the top of each iteration, so a position that matches no case is written
            ' with the previous item's index.
            Dim NameCntWk As Integer = -1
            ' Holds the sample text of the matching case. Because it is cleared per item, cases
            ' without sample text leave it as Nothing.
            Dim SamleDataWk As String = Nothing
            ' Like NameCntWk, this is not cleared per item, so a position that matches no case
            ' repeats the previous item's name. Every case shown assigns it.
            Dim NameWk As String = Nothing
            ' Copied to DataCheck on every item.
            Dim DataCheckStyle As Boolean = False
            ' Fixed at Style_TextBox for the whole method, so only the element of CtrlIndexCnt
            ' selected by that enum value is ever read and advanced. That element starts as
            ' Nothing and rises by one per item. Item 0 therefore gets Nothing, and each later
            ' item gets a value equal to its own setCnt.
            Dim CtrlStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' One running counter per control style, indexed by the CtrlStyle enum value. The enum
            ' must therefore stay within 0 to 4. The elements start as Nothing.
            Dim CtrlIndexCnt(4) As Object
            ' Each branch assigns this before its Select Case, so this initial Style_Nothing is
            ' never written to an item.
            Dim HeaderStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            ' This initial value is overwritten at the top of every iteration. That reset, not
            ' this line, gives each field Style_Disp unless its case chooses otherwise.
            Dim DispStyle As CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp

            ' Visits each list position once, with header and footer positions first and line
            ' positions after them, so the list holds the two sections back to back. With the
            ' example counts, positions 0 to 38 take the header branch and positions 39 to 58 take
            ' the line branch.
            For setCnt = 0 To SetMaxCnt - 1

                ' Reset for every item so that a hidden style chosen by one case does not carry
                ' over to the next field.
                DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
                ' Nothing in this method sets it to True, so DataCheck is False for every item.
                DataCheckStyle = False
                ' Cleared per item so that a field without sample text does not keep the previous one.
                SamleDataWk = Nothing

#Region "ヘッダーのアイテムを読み込む"
                ' The upper bound is inclusive, so position HeaderFooterSetMaxCnt is still a
                ' header or footer field.
                If setCnt >= 0 AndAlso
                  setCnt <= HeaderFooterSetMaxCnt Then

                    ' Header positions map straight onto the header TextIndex enum values with no
                    ' offset.
                    IDcnt = setCnt

                    ' Default section for this branch. Only the footer cases below change it to
                    ' Style_Footer.
                    HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                    ' Matches the integer position against the header enum values, so only each
                    ' member's value matters, not the order of the cases. Each case sets the name
                    ' and section index. Some cases also set sample text, a hidden style or the
                    ' footer section.
                    Select Case IDcnt
                        ' Hidden with Style_NotDispPerfect and given no sample text, like the
                        ' later cases in this branch that also set no sample.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_JisyaDenpyouNo
                            NameWk = "自社伝票№"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            ' NameCntWk becomes HeaderStyleCtrlIndex, the field's index within its
                            ' section. It is set per case and does not follow the case order (22
                            ' for 実納品日, 7 for 請求日), so moving a case must not renumber it.
                            NameCntWk = 0

                        ' The only field in either branch hidden with Style_NotDisp instead of
                        ' Style_NotDispPerfect. It is one of only two hidden header fields that
                        ' still carry sample text, the other being 請求日.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_CustomerLinkNo
                            NameWk = "得意先№"
                            SamleDataWk = "99999"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDisp
                            NameCntWk = 1

                        ' Sets no DispStyle, so it keeps the Style_Disp set at the start of the
                        ' iteration. The same holds for every later case that does not assign one.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_CustomerName
                            NameWk = "得意先名"
                            SamleDataWk = "* ------ 得意先 -------- *"
                            NameCntWk = 2

                        ' Has no sample text, so SampleData stays Nothing for this field.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_DenpyouSubKind
                            NameWk = "伝票種類"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 3

                        ' Indexes 0 to 6 follow case order from the first case up to 年月日.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_AitesakiDenpyouNo
                            NameWk = "伝票番号"
                            SamleDataWk = "9999999999"
                            NameCntWk = 4

                        ' Date fields use the sample "9999/99/99", which 年月日, 実納品日 and 請求日 share.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_Day01
                            NameWk = "発注日"
                            SamleDataWk = "9999/99/99"
                            NameCntWk = 5

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_Day02
                            NameWk = "年月日"
                            SamleDataWk = "9999/99/99"
                            NameCntWk = 6

                        ' Takes section index 22 rather than the next number, because 7 is held by
                        ' 請求日 among the footer cases.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_JitunouhinDay
                            NameWk = "実納品日"
                            SamleDataWk = "9999/99/99"
                            NameCntWk = 22

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TCode1
                            NameWk = "得意先コード1"
                            SamleDataWk = "99999"
                            NameCntWk = 8

                        ' Each customer code is followed by its name, and together they take
                        ' indexes 8 to 11 in case order.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TokuisakiName
                            NameWk = "得意先名1"
                            SamleDataWk = "* ------ 得意先1 -------- *"
                            NameCntWk = 9

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TCode2
                            NameWk = "得意先コード2"
                            SamleDataWk = "99999"
                            NameCntWk = 10

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TokuisakiName2
                            NameWk = "得意先名2"
                            SamleDataWk = "* ------ 得意先2 -------- *"
                            NameCntWk = 11

                        ' The delivery code, name and address take indexes 12 to 14 in case order.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_OtodokesakiCode
                            NameWk = "お届先コード"
                            SamleDataWk = "999999999"
                            NameCntWk = 12

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_OtodokesakiName
                            NameWk = "お届先名"
                            SamleDataWk = "* ------- お届け先名 ------ *"
                            NameCntWk = 13

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_OtodokesakiAddress
                            NameWk = "お届先住所"
                            SamleDataWk = "* ----- お届先住所 ----- *"
                            NameCntWk = 14

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TorihikisakiName
                            NameWk = "取引先"
                            SamleDataWk = "* ----- 取引先 ------ *"
                            NameCntWk = 15

                        ' Index 21 here, 19 and 20 in the next two cases, and 16, 17 and 18
                        ' further down are out of case order. Together they fill 16 to 21 without
                        ' gaps.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TorihikisakiCode
                            NameWk = "取引先コード"
                            SamleDataWk = "999999"
                            NameCntWk = 21

                        ' The sample text is a short placeholder word rather than digits.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_BunruiCode
                            NameWk = "分類コード"
                            SamleDataWk = "*Bun*"
                            NameCntWk = 19

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_DenpyouKbn
                            NameWk = "伝票区分"
                            SamleDataWk = "99"
                            NameCntWk = 20

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TorihikisakiKbun
                            NameWk = "取引区分"
                            SamleDataWk = "99"
                            NameCntWk = 17

                        ' Index 18 here comes right after 17 in the previous case.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_OderNo
                            NameWk = "発注番号"
                            SamleDataWk = "99999999"
                            NameCntWk = 18

                        ' Index 23 is the last one used before the footer cases, which begin at
                        ' 24.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_MeisaiBikou
                            NameWk = "明細備考名"
                            SamleDataWk = "*---明細備考名---*"
                            NameCntWk = 23

                        ' Index 16 comes after 23 in case order. It fills the gap left after 取引先
                        ' at 15.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_DenpyouKindName
                            NameWk = "伝票種類名"
                            SamleDataWk = "*---伝票種類名---*"
                            NameCntWk = 16

                        ' First case to switch HeaderStyle to Style_Footer. The switch lasts only
                        ' for this item, because the branch sets Style_Header again at the start
                        ' of each header position.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_Tekiyo
                            NameWk = "摘要"
                            SamleDataWk = "* ------------- 摘要 -------------- *"
                            ' Footer fields share one numbering with the header fields. 摘要
                            ' continues at 24, and 請求日 takes 7.
                            HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                            NameCntWk = 24

                        ' The footer totals take indexes 25 to 28, following 摘要 in case order.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TotalCaseSuu
                            NameWk = "合計ケース数"
                            SamleDataWk = "99999"
                            HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                            NameCntWk = 25

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TotalSuu
                            NameWk = "合計数量"
                            SamleDataWk = "9999999"
                            HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                            NameCntWk = 26

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TotalNouhinSuu
                            NameWk = "合計納品数量"
                            SamleDataWk = "9999999"
                            HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                            NameCntWk = 27

                        ' Its twelve-digit sample is the longest numeric sample in the header
                        ' branch.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TotalKin
                            NameWk = "合計金額"
                            SamleDataWk = "999999999999"
                            HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                            NameCntWk = 28

                        ' The only footer field that is also hidden. It takes index 7, the number
                        ' left unused in the header numbering.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_SeikyuDay
                            NameWk = "請求日"
                            SamleDataWk = "9999/99/99"
                            HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 7

                        ' This case and every later case in this branch set no HeaderStyle, so
                        ' they stay Style_Header even though they follow the footer cases. Their
                        ' section indexes continue from 29 to 38.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TaxGenkaKin1
                            NameWk = "原価又は訂正原価金額の外税額1"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 29

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TaxGenkaKin2
                            NameWk = "原価又は訂正原価金額の外税額2"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 30

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TaxGenkaKin3
                            NameWk = "原価又は訂正原価金額の外税額3"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 31

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TaxBaikaKin1
                            NameWk = "売価金額又は訂正売価金額の外税額1"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 32

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TaxBaikaKin2
                            NameWk = "売価金額又は訂正売価金額の外税額2"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 33

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_TaxBaikaKin3
                            NameWk = "売価金額又は訂正売価金額の外税額3"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 34

                        ' Hidden and without sample text. The remaining header cases share this
                        ' form and differ only in name and index.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_DenpyouPrint
                            NameWk = "発行フラグ"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 35

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_DenpyouWriteStyle
                            NameWk = "伝票の書き込みスタイル"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 36

                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_MeisaiID
                            NameWk = "明細ID"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 37

                        ' Highest header index. Across 39 cases, the header and footer cases use
                        ' every section index from 0 to 38 exactly once, so no two header or
                        ' footer items share an index.
                        Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex.Txt_DataInputLastDay
                            NameWk = "更新日"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 38

                    End Select
#End Region

#Region "明細のアイテムを読み込む"
                Else

                    ' No line case changes this, so every line item is written with Style_Meisai.
                    HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                    ' Rebases the position so that the first line field is 0. In the example,
                    ' setCnt 39 gives IDcnt 0 and setCnt 58 gives 19.
                    IDcnt = setCnt - (HeaderFooterSetMaxCnt + 1)

                    ' Compares the rebased position with the line enum values. Unlike the header
                    ' cases, these cases give section indexes that simply run from 0 to 19 in case
                    ' order.
                    Select Case IDcnt
                        ' Hidden and without sample text, like the tax, memo and date fields at
                        ' the end of this branch.
                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_DAtamagaki_LinkNo
                            NameWk = "伝票ID"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            ' Line fields restart their section index at 0, independent of the
                            ' header and footer numbering.
                            NameCntWk = 0

                        ' Its one-digit sample is the shortest in this branch.
                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_GyouNo
                            NameWk = "行番号"
                            SamleDataWk = "9"
                            NameCntWk = 1

                        ' From here to 明細備考 the line fields are shown and carry samples, with
                        ' indexes 2 to 11 in case order.
                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Goods_LinkNo
                            NameWk = "商品№"
                            SamleDataWk = "99999999"
                            NameCntWk = 2

                        ' The longest sample in the line branch.
                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_HinName
                            NameWk = "品名"
                            SamleDataWk = "* -------------- 品名 ------------- *"
                            NameCntWk = 3

                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_IriSuu
                            NameWk = "入数"
                            SamleDataWk = "99999"
                            NameCntWk = 4

                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_CaseSuu
                            NameWk = "ケース数"
                            SamleDataWk = "99999"
                            NameCntWk = 5

                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Suu
                            NameWk = "数量"
                            SamleDataWk = "9999999"
                            NameCntWk = 6

                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_NouhinSuu
                            NameWk = "納品数量"
                            SamleDataWk = "9999999"
                            NameCntWk = 7

                        ' The sample is two asterisks, not digits.
                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Hikiai
                            NameWk = "引合"
                            SamleDataWk = "**"
                            NameCntWk = 8

                        ' 単価 and 金額 share the same ten-digit sample.
                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Tanka
                            NameWk = "単価"
                            SamleDataWk = "9999999999"
                            NameCntWk = 9

                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Kin
                            NameWk = "金額"
                            SamleDataWk = "9999999999"
                            NameCntWk = 10

                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Bikou
                            NameWk = "明細備考"
                            SamleDataWk = "* --- 備考 -- *"
                            NameCntWk = 11

                        ' These tax fields have the same names as the header tax fields. Their
                        ' Style_Meisai section and their line indexes 12 to 17 keep the two sets
                        ' apart.
                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxGenkaKin1
                            NameWk = "原価又は訂正原価金額の外税額1"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 12

                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxGenkaKin2
                            NameWk = "原価又は訂正原価金額の外税額2"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 13

                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxGenkaKin3
                            NameWk = "原価又は訂正原価金額の外税額3"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 14

                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxBaikaKin1
                            NameWk = "売価金額又は訂正売価金額の外税額1"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 15

                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxBaikaKin2
                            NameWk = "売価金額又は訂正売価金額の外税額2"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 16

                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_TaxBaikaKin3
                            NameWk = "売価金額又は訂正売価金額の外税額3"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 17

                        ' Hidden and without sample text, like the tax fields above it.
                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Memo
                            NameWk = "メモ"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 18

                        ' The last line case, with the highest line index, 19.
                        Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_DataInputLastDay
                            NameWk = "更新日"
                            DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                            NameCntWk = 19

                    End Select
#End Region
                End If

                ' If this slot lies beyond the end of the list, the lookup below throws. The empty
                ' Catch then ends the method with only the earlier slots written.
                ListCnt = ListCnt + 1

                ' The list must already have at least SetMaxCnt slots. Only empty slots get a new
                ' item; existing objects are kept and overwritten below.
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ListCnt) Is Nothing Then
                    ' A new item starts from its own defaults. A reused item keeps any property
                    ' that the With block below does not assign.
                    ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ListCnt) = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                ' The slot is looked up once for the whole block, so every assignment below goes
                ' to the same item.
                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ListCnt)
                    ' The label comes from the matching case, or from the previous item when no
                    ' case matched.
                    .Name = NameWk
                    ' Nothing for fields whose case gives no sample text, which includes most
                    ' hidden fields in both branches.
                    .SampleData = SamleDataWk
                    ' ID is the overall list position. HeaderStyleCtrlIndex below is the index
                    ' inside the section.
                    .ID = setCnt
                    ' Always Style_TextBox, since CtrlStyle never changes in this method.
                    .CtrlStyle = CtrlStyle
                    ' CtrlStyle is never changed in this method, so every item reads and advances
                    ' the text-box counter.
                    .CtrlIndex = CtrlIndexCnt(CtrlStyle)
                    ' Style_Header, Style_Footer or Style_Meisai, depending on the branch and the
                    ' case that set it.
                    .HeaderStyle = HeaderStyle
                    ' Section index from the case. For example, 請求日 gets 7 although it sits among
                    ' the footer cases, and 自社伝票№ and 伝票ID both get 0 because each section counts
                    ' from 0.
                    .HeaderStyleCtrlIndex = NameCntWk
                    ' Style_Disp unless the case chose Style_NotDisp or Style_NotDispPerfect.
                    .DispStyle = DispStyle
                    ' Always False, because DataCheckStyle is only ever cleared.
                    .DataCheck = DataCheckStyle
                End With

                ' Advanced after the item is written, so each item gets the counter value from
                ' before its own increment.
                CtrlIndexCnt(CtrlStyle) += 1

            Next

        Catch ex As Exception

        End Try

    End Sub

End Module
