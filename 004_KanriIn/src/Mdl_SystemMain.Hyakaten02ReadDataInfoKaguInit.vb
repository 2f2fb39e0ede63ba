Option Strict Off
Option Explicit On

Imports NSD.DataStructure
Imports NSD.Log
Imports NSD.GlobalDef
Imports NSD.TO
Imports NSD.CheckFig

Partial Module Mdl_SystemMain


#Region "[ヘッダー情報 初期化]"

    ''' <summary>
    ''' [100貨店02]初期化処理
    ''' </summary>
    ''' <param name="ClsRef_ReadFileInfo"></param>
    ''' <remarks></remarks>
    Friend Sub Init_ReadDataInfo_Hyakaten02(ByRef ClsRef_ReadFileInfo As NSD_Denpyo_ReadData_Info)
        ' An exception anywhere in this Try reaches an empty Catch. The sub then returns normally.
        ' Items already written to Cls_ItemList keep their new values, and items the loop had not
        ' reached stay as they were.
        Try
            Dim BlnLoc_MstDisp As Boolean
            Dim IntLoc_DispArea As Integer
            Dim IntLoc_ItemList As Integer
            Dim IntLoc_ItemStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE
            ' Declared As Object, so each of the five slots starts as Nothing and is added to
            ' late-bound under Option Strict Off. The slot for a control style holds the number of
            ' items of that style written so far.
            Dim IntLoc_BunruiCount() As Object
            Dim IntLoc_TextBoxCount As Integer
            Dim IntLoc_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
            Dim IntLoc_TableNo As NSDSystemTable.TableNo
            Dim IntLoc_CtrlCount As Integer
            Dim IntLoc_MeisaiCtrlCount As Integer
            Dim IntLoc_MeisaiTableNo As NSDSystemTable.TableNo
            Dim IntLoc_LoopCount As Integer
            Dim IntLoc_LoopMax As Integer
            Dim StrLoc_DataName As String
            Dim StrLoc_SampleData As String

            ' The same header kind is passed for both the header table and the detail table, so
            ' both counts below describe this one slip format.
            IntLoc_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
            IntLoc_TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            IntLoc_MeisaiTableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' Style_All asks for the full field range rather than the text box count that
            ' Init_Kagu asks for. The header case list below names areas 0–46 and the detail list
            ' names positions 0–23. The lists line up exactly with these results only when the
            ' header result is 46 and the detail result is 23.
            IntLoc_CtrlCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLoc_TableNo, IntLoc_DenpyouKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_MeisaiCtrlCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLoc_MeisaiTableNo, IntLoc_DenpyouKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Both counts are used as last indexes, not as counts, so each part gets one more item
            ' than its count and the two parts together add 2. For example, with header 46 and
            ' detail 23 the loop runs 71 times: IDs 0–46 are header and IDs 47–70 are detail.
            IntLoc_LoopMax = IntLoc_CtrlCount + IntLoc_MeisaiCtrlCount + 2
            ' This is the last item ID. With LoopMax 71 it is 70.
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = IntLoc_LoopMax - 1

            '最初期化
            IntLoc_LoopCount = 0
            ' This starting value is never read, because both branches of the first Select set
            ' DispArea from the loop count before it is used.
            IntLoc_DispArea = 0
            ' Starts at -1 because it is incremented before first use, so the first item goes to
            ' index 0.
            IntLoc_ItemList = -1
            ' Every case sets this. -1 only remains if no case matches on the first pass.
            IntLoc_TextBoxCount = -1
            StrLoc_SampleData = Nothing
            StrLoc_DataName = Nothing
            BlnLoc_MstDisp = False
            IntLoc_ItemStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' Five slots, index 0–4, one per control style value.
            ReDim IntLoc_BunruiCount(4)
            ' The first Select in the loop overwrites this on every pass, setting Header or Meisai
            ' before the second Select reads it.
            Dim IntLoc_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            ' This value is also reset at the top of every pass. Only the cases that hide an item
            ' change it.
            Dim IntLoc_DispStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp

            ' The loop runs IntLoc_LoopMax passes, with loop counts 0 to LoopMax − 1. If both
            ' counts came back as -1, LoopMax would be 0, no item would be written, and
            ' SetDispCount would already have been set to -1.
            Do While IntLoc_LoopCount < IntLoc_LoopMax

                ' The display style, the master check flag and the sample data are reset for each
                ' item. Name and TextBoxCount keep the previous item's value when a case does not
                ' set them, and so does any DispArea with no case.
                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp
                BlnLoc_MstDisp = False
                StrLoc_SampleData = Nothing

                ' Splits the single running loop count into a part (header or detail) and a
                ' position within that part. The second Select then picks the field by that
                ' position.
                Select Case IntLoc_LoopCount
                    ' The range includes IntLoc_CtrlCount itself, so the header covers CtrlCount +
                    ' 1 items.
                    Case 0 To IntLoc_CtrlCount
                        ' In the header part the position is the loop count itself, so loop count
                        ' 5 selects area 5, 発注日.
                        IntLoc_DispArea = IntLoc_LoopCount
                        IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                    Case Else
                        ' Detail positions restart at 0. With CtrlCount 46, loop count 47 gives
                        ' DispArea 0 and loop count 70 gives DispArea 23.
                        IntLoc_DispArea = IntLoc_LoopCount - (IntLoc_CtrlCount + 1)
                        IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                End Select

                ' Each part has its own case list keyed by position. The header list sets a name,
                ' usually a sample, a table slot and sometimes a hidden style. The detail list
                ' does the same, with slots equal to positions.
                Select Case IntLoc_HeaderStyle
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Select Case IntLoc_DispArea
                            Case 0
                                StrLoc_DataName = "自社伝票№"
                                ' Area 0 has no sample, so SampleData stays Nothing from the reset
                                ' at the top of the pass. Areas 3 and 37–45 also end with no
                                ' sample.
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 0

                            Case 1
                                StrLoc_DataName = "得意先№"
                                StrLoc_SampleData = "99999999"
                                ' Style_NotDisp is used only here. Every other hidden item in both
                                ' lists uses Style_NotDispPerfect. The hidden header items that
                                ' still carry sample data are areas 1, 36 and 46.
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDisp
                                IntLoc_TextBoxCount = 1

                            Case 2
                                StrLoc_DataName = "得意先名"
                                StrLoc_SampleData = "* -- 得意先名 --*"
                                ' From here most header items keep Style_Disp from the reset.
                                ' Style_NotDispPerfect appears again only at areas 3, 36 and
                                ' 37–46.
                                IntLoc_TextBoxCount = 2

                            Case 3
                                StrLoc_DataName = "伝票種類"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 3

                            Case 4
                                StrLoc_DataName = "伝票番号"
                                StrLoc_SampleData = "9999999999"
                                IntLoc_TextBoxCount = 4

                            Case 5
                                StrLoc_DataName = "発注日"
                                StrLoc_SampleData = "9999/99/99"
                                IntLoc_TextBoxCount = 5

                            Case 6
                                StrLoc_DataName = "納品予定日"
                                StrLoc_SampleData = "9999/99/99"
                                IntLoc_TextBoxCount = 6

                            Case 7
                                StrLoc_DataName = "IDコード"
                                StrLoc_SampleData = "* \CHK0-9 *"
                                ' From here the table slot no longer follows display order. Slot 7
                                ' is taken by 請求日 (area 36), slot 17 by 値札方法 (area 24) and slot 36
                                ' by D欄 (area 27). Keep each TextBoxCount tied to its field, not
                                ' to its case number.
                                IntLoc_TextBoxCount = 8

                            Case 8
                                StrLoc_DataName = "百貨店コード"
                                StrLoc_SampleData = "*\CHK0-9*"
                                IntLoc_TextBoxCount = 9

                            Case 9
                                StrLoc_DataName = "店コード"
                                StrLoc_SampleData = "\CHK0-9"
                                IntLoc_TextBoxCount = 10

                            Case 10
                                StrLoc_DataName = "百貨店名"
                                StrLoc_SampleData = "*- 百貨店名  -*"
                                IntLoc_TextBoxCount = 11

                            Case 11
                                StrLoc_DataName = "仕入形態"
                                StrLoc_SampleData = "SIRE\CHK0-9"
                                IntLoc_TextBoxCount = 12

                            Case 12
                                StrLoc_DataName = "品別番号"
                                StrLoc_SampleData = "HINNO\CHK0-9"
                                IntLoc_TextBoxCount = 13

                            Case 13
                                StrLoc_DataName = "A(百貨店用)"
                                StrLoc_SampleData = "A-\CHK0-9-------\CHK0-9"
                                IntLoc_TextBoxCount = 14

                            Case 14
                                StrLoc_DataName = "値札"
                                StrLoc_SampleData = "N\CHK0-9"
                                IntLoc_TextBoxCount = 15

                            Case 15
                                StrLoc_DataName = "税種"
                                StrLoc_SampleData = "TAXKIND---\CHK0-9"
                                IntLoc_TextBoxCount = 16

                            Case 16
                                StrLoc_DataName = "取引先コード"
                                StrLoc_SampleData = "CUSTOMER-\CHK0-9"
                                ' Slot 17 is skipped here because 値札方法 at area 24 takes it. Areas
                                ' 7–15 are shifted by one (area 8 gets slot 9), and areas 16–23
                                ' are shifted by two, using slots 18–25.
                                IntLoc_TextBoxCount = 18

                            Case 17
                                StrLoc_DataName = "BR"
                                StrLoc_SampleData = "\CHK0-9"
                                IntLoc_TextBoxCount = 19

                            Case 18
                                StrLoc_DataName = "取引先名"
                                StrLoc_SampleData = "CUSTOMER-NAME---\CHK0-9"
                                IntLoc_TextBoxCount = 20

                            Case 19
                                StrLoc_DataName = "納品場所"
                                StrLoc_SampleData = "NOUHIN-------\CHK0-9"
                                IntLoc_TextBoxCount = 21

                            Case 20
                                StrLoc_DataName = "店出場所"
                                StrLoc_SampleData = "TENSYUTU-----\CHK0-9"
                                IntLoc_TextBoxCount = 22

                            Case 21
                                StrLoc_DataName = "売場名"
                                StrLoc_SampleData = "URIBA-NAME---\CHK0-9"
                                IntLoc_TextBoxCount = 23

                            Case 22
                                StrLoc_DataName = "担当者"
                                StrLoc_SampleData = "TANTOUSYA----\CHK0-9"
                                IntLoc_TextBoxCount = 24

                            Case 23
                                StrLoc_DataName = "内線電話"
                                StrLoc_SampleData = "NAISEN-------\CHK0-9"
                                IntLoc_TextBoxCount = 25

                            Case 24
                                StrLoc_DataName = "値札方法"
                                StrLoc_SampleData = "NEFUDA-----\CHK0-9"
                                ' Taking slot 17 here fills the gap between 税種 at slot 16 and
                                ' 取引先コード at slot 18.
                                IntLoc_TextBoxCount = 17

                            Case 25
                                StrLoc_DataName = "B欄"
                                StrLoc_SampleData = "*---B\CHK0-9---*"
                                ' Areas 25–36 mark themselves Footer inside the case. The first
                                ' Select sets Header again on the next pass, so the change applies
                                ' to this one item only, and areas 37–46 stay Header.
                                IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_TextBoxCount = 26

                            Case 26
                                StrLoc_DataName = "C欄"
                                StrLoc_SampleData = "*--- C\CHK0-9 ---*"
                                IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_TextBoxCount = 27

                            Case 27
                                StrLoc_DataName = "D欄"
                                StrLoc_SampleData = "*---- D\CHK0-9 ----*"
                                IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                ' Slot 36 is out of sequence, so areas 28–35 keep slots equal to
                                ' their area numbers, 28 to 35. 請求日 at area 36 then takes slot 7
                                ' instead of 36.
                                IntLoc_TextBoxCount = 36

                            Case 28
                                StrLoc_DataName = "発注合計数"
                                StrLoc_SampleData = "9999999"
                                IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_TextBoxCount = 28

                            Case 29
                                StrLoc_DataName = "訂正合計数"
                                StrLoc_SampleData = "9999999"
                                IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_TextBoxCount = 29

                            Case 30
                                StrLoc_DataName = "原価金額合計"
                                StrLoc_SampleData = "9999999999"
                                IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_TextBoxCount = 30

                            Case 31
                                StrLoc_DataName = "税額"
                                StrLoc_SampleData = "9999999999"
                                IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_TextBoxCount = 31

                            Case 32
                                StrLoc_DataName = "訂正原価合計"
                                StrLoc_SampleData = "9999999999"
                                IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_TextBoxCount = 32

                            Case 33
                                StrLoc_DataName = "売価金額合計"
                                StrLoc_SampleData = "9999999999"
                                IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_TextBoxCount = 33

                            Case 34
                                StrLoc_DataName = "税抜金額"
                                StrLoc_SampleData = "9999999999"
                                IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_TextBoxCount = 34

                            Case 35
                                StrLoc_DataName = "訂正売価合計"
                                StrLoc_SampleData = "9999999999"
                                IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntLoc_TextBoxCount = 35

                            Case 36
                                StrLoc_DataName = "請求日"                  ' ※請求情報作成処理プレフィックスリスト 取込項目と同項目
                                StrLoc_SampleData = "9999/99/99"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_HeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                ' With this assignment, each header slot from 0 to 46 is used
                                ' exactly once across the 47 header cases. No two header items
                                ' share a HeaderStyleCtrlIndex.
                                IntLoc_TextBoxCount = 7

                            Case 37
                                ' Areas 37–46 are all hidden with Style_NotDispPerfect. Apart from
                                ' 更新日 at area 46, none of them carries sample data.
                                StrLoc_DataName = "原価又は訂正原価金額の外税額1"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 37

                            Case 38
                                StrLoc_DataName = "原価又は訂正原価金額の外税額2"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 38

                            Case 39
                                StrLoc_DataName = "原価又は訂正原価金額の外税額3"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 39

                            Case 40
                                StrLoc_DataName = "売価金額又は訂正売価金額の外税額1"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 40

                            Case 41
                                StrLoc_DataName = "売価金額又は訂正売価金額の外税額2"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 41

                            Case 42
                                StrLoc_DataName = "売価金額又は訂正売価金額の外税額3"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 42

                            Case 43
                                StrLoc_DataName = "発行フラグ"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 43

                            Case 44
                                StrLoc_DataName = "伝票の書き込みスタイル"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 44

                            Case 45
                                StrLoc_DataName = "明細ID"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 45

                            Case 46
                                StrLoc_DataName = "更新日"
                                StrLoc_SampleData = "9999/99/99"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 46

                        End Select

                    ' Detail positions 0–23 use table slots equal to their position, so no
                    ' reordering applies to this list.
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Select Case IntLoc_DispArea
                            Case 0
                                StrLoc_DataName = "伝票ID"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                ' Position 0 and positions 16–23 are hidden. Positions 1–15 keep
                                ' Style_Disp, and among those only 行番号 at position 1 has no
                                ' sample.
                                IntLoc_TextBoxCount = 0

                            Case 1
                                StrLoc_DataName = "行番号"
                                IntLoc_TextBoxCount = 1

                            Case 2
                                StrLoc_DataName = "商品№"
                                StrLoc_SampleData = "99999999"
                                IntLoc_TextBoxCount = 2

                            Case 3
                                StrLoc_DataName = "商品コード"
                                StrLoc_SampleData = "* -- 商品コード(\CHK0-9) -- *"
                                IntLoc_TextBoxCount = 3

                            Case 4
                                StrLoc_DataName = "品名"
                                StrLoc_SampleData = "*--品名(\CHK0-9)--*"
                                IntLoc_TextBoxCount = 4

                            Case 5
                                StrLoc_DataName = "発注数量"
                                StrLoc_SampleData = "999999"
                                IntLoc_TextBoxCount = 5

                            Case 6
                                StrLoc_DataName = "単位"
                                StrLoc_SampleData = "個"
                                IntLoc_TextBoxCount = 6

                            Case 7
                                StrLoc_DataName = "訂正数量"
                                StrLoc_SampleData = "999999"
                                IntLoc_TextBoxCount = 7

                            Case 8
                                StrLoc_DataName = "照合"
                                StrLoc_SampleData = "*-\CHK0-9-*"
                                IntLoc_TextBoxCount = 8

                            Case 9
                                StrLoc_DataName = "原単価"
                                StrLoc_SampleData = "99999999999"
                                IntLoc_TextBoxCount = 9

                            Case 10
                                StrLoc_DataName = "訂正原価金額"
                                StrLoc_SampleData = "999999999"
                                IntLoc_TextBoxCount = 10

                            Case 11
                                StrLoc_DataName = "原価金額"
                                StrLoc_SampleData = "999999999"
                                IntLoc_TextBoxCount = 11

                            Case 12
                                StrLoc_DataName = "売単価"
                                StrLoc_SampleData = "999999999"
                                IntLoc_TextBoxCount = 12

                            Case 13
                                StrLoc_DataName = "訂正売価金額"
                                StrLoc_SampleData = "999999999"
                                IntLoc_TextBoxCount = 13

                            Case 14
                                StrLoc_DataName = "売価金額"
                                StrLoc_SampleData = "999999999"
                                IntLoc_TextBoxCount = 14

                            Case 15
                                StrLoc_DataName = "明細備考"
                                StrLoc_SampleData = "*MB\CHK0-9*"
                                IntLoc_TextBoxCount = 15

                            Case 16
                                StrLoc_DataName = "原価又は訂正原価金額の外税額1"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 16

                            Case 17
                                StrLoc_DataName = "原価又は訂正原価金額の外税額2"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 17

                            Case 18
                                StrLoc_DataName = "原価又は訂正原価金額の外税額3"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 18

                            Case 19
                                StrLoc_DataName = "売価金額又は訂正売価金額の外税額1"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 19

                            Case 20
                                StrLoc_DataName = "売価金額又は訂正売価金額の外税額2"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 20

                            Case 21
                                StrLoc_DataName = "売価金額又は訂正売価金額の外税額3"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 21

                            Case 22
                                StrLoc_DataName = "メモ"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 22

                            Case 23
                                StrLoc_DataName = "更新日"
                                IntLoc_DispStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntLoc_TextBoxCount = 23

                        End Select

                End Select

                ' ItemList starts one below LoopCount and both rise by one per pass. So on every
                ' pass ItemList equals LoopCount, and item n is stored at index n with ID n.
                IntLoc_ItemList += 1
                ' ItemList must already hold at least IntLoc_LoopMax slots. Existing entries are
                ' updated in place, so calling this again overwrites names and styles rather than
                ' adding items.
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLoc_ItemList) Is Nothing Then
                    ' A new item is created only where the slot is empty. An existing item keeps
                    ' any field this loop does not set.
                    ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLoc_ItemList) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If
                ' The With block resolves the list entry once, and all fields below are written to
                ' that same item.
                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntLoc_ItemList)
                    .Name = StrLoc_DataName
                    .SampleData = StrLoc_SampleData
                    ' ID is unique across header and detail. HeaderStyleCtrlIndex restarts within
                    ' each part, so only ID identifies an item across both.
                    .ID = IntLoc_LoopCount
                    .CtrlStyle = IntLoc_ItemStyle
                    ' Each control style keeps its own running index in IntLoc_BunruiCount, looked
                    ' up by the enum's integer value. The array has five slots, so the style value
                    ' must be 0–4. Every item here is a TextBox, so CtrlIndex counts up across
                    ' header and detail together.
                    .CtrlIndex = IntLoc_BunruiCount(CInt(IntLoc_ItemStyle))
                    ' This is Header for areas 0–24 and 37–46, Footer for areas 25–36, and Meisai
                    ' for every detail position.
                    .HeaderStyle = IntLoc_HeaderStyle
                    ' This is the slot chosen by the case, which can differ from the area number
                    ' for header areas 7–27 and 36. For example, 請求日 at area 36 gets 7.
                    .HeaderStyleCtrlIndex = IntLoc_TextBoxCount
                    ' This is either Style_Disp from the reset at the top of the pass, or the
                    ' hidden style set by the matching case.
                    .DispStyle = IntLoc_DispStyle
                    ' Always False here, because BlnLoc_MstDisp is never set inside the loop.
                    .DataCheck = BlnLoc_MstDisp
                    ' The counter is read into CtrlIndex before it is raised. The first TextBox
                    ' reads the slot's starting value, and each later TextBox reads one more than
                    ' the item before it.
                    IntLoc_BunruiCount(CInt(IntLoc_ItemStyle)) += 1
                End With

                ' Advancing only here means every pass writes exactly one item, whether or not a
                ' case matched its position.
                IntLoc_LoopCount += 1
            Loop

        Catch ex As Exception

        Finally
        End Try

    End Sub

#End Region


#Region "[納品書 初期化処理 家具]"

    ''' <summary>
    ''' [納品書 初期化処理 家具]
    ''' </summary>
    ''' <param name="ClsRef_DKind"></param>
    ''' <param name="StrVal_ImageFileName"></param>
    ''' <remarks></remarks>
    Friend Sub Init_Kagu(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal StrVal_ImageFileName() As String)

        ' Declared outside Try so that Finally can clear it even after an exception.
        Dim ClsLoc_LDenpyouData As NSD_DenpyoDataInfo = Nothing
        ' Any exception in here reaches an empty Catch, and the sub returns without rethrowing
        ' once Finally has cleared ClsLoc_LDenpyouData. Whatever was built before the failure
        ' stays in ClsRef_DKind and the module-level fields.
        Try
            Dim IntLoc_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            Dim IntLoc_DenpyouStyle As Integer
            Dim IntLoc_ReadCount As Integer
            Dim IntLoc_SaikenStyle As Integer
            Dim IntLoc_TableNo As NSDSystemTable.TableNo
            Dim IntLoc_TextBoxCount As Integer
            Dim IntLoc_MeisaiTextBoxCount As Integer
            Dim IntLoc_MeisaiEndIndex As Integer
            Dim IntLoc_UketoriTextBoxCount As Integer
            Dim IntLoc_UketoriTableNo As NSDSystemTable.TableNo
            Dim IntLoc_MeisaiTableNo As NSDSystemTable.TableNo
            Dim IntLoc_HeaderTextBoxCount As Integer
            Dim IntLoc_MaxMeisaiCount As Integer
            Dim StrLoc_PrefixFileInfo As String
            Dim ClsLoc_PrinterPrefix As ArrayList
            Dim ClsLoc_Kagu As NSDUriageDenpyou.NSDUriage_Kagu
            Dim ClsLoc_PrinterInfo As NSDPrinterInfo
            Dim IntLoc_DPrintType As Integer
            Dim IntLoc_PrintType As Integer
            Dim IntLoc_LoopCount As Integer
            Dim ClsLoc_ReadInfo As NSD_Denpyo_ReadData_Info

            ' One instance serves both the paper-name lookup and the read of saved read data in
            ' the second pass.
            ClsLoc_LDenpyouData = New NSD_DenpyoDataInfo

            ' Index into ClsPub_Denpyou_PRunInfo, and also the style passed to the table counts.
            ' Init_Kagu_ReadData_Info uses the same 3, so both size the CSV info alike.
            IntLoc_DenpyouStyle = 3

            ' This kind is used for the paper-name list and the maximum detail row count. The
            ' table counts below take style number 3 instead.
            IntLoc_DenpyouKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
            ' The shared instance is created once and kept for later calls. Only its
            ' read-structure folder is taken here.
            If ClsPub_UriageDenpyou_Kagu Is Nothing Then
                ClsPub_UriageDenpyou_Kagu = New NSDUriageDenpyou.NSDUriage_Kagu
            End If

            ' The folder is taken from the shared instance, whether it was just created or kept
            ' from an earlier call.
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = ClsPub_UriageDenpyou_Kagu.DenpyoReadStructureInformationFolder
            ClsRef_DKind.Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
            ClsRef_DKind.Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

            ' Runs after the folder, Int_Kind and Int_SaikenStyle have been set on ClsRef_DKind,
            ' so it sees these values.
            Init_DenpyouKind(ClsRef_DKind)

            ' Created only when missing, so data already held in it survives a second call.
            If ClsPub_UriageDenpyou_Header_Kagu_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_Kagu_Data = New NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info
            End If

            If ClsPub_UriageDenpyou_Meisai_Kagu_Data Is Nothing Then
                ' Six detail rows, 0–5. Each one is created so that callers can index any row
                ' without a Nothing check. An existing array keeps its size.
                ReDim ClsPub_UriageDenpyou_Meisai_Kagu_Data(5)
                ' Fills rows 0 to 5, since Length − 1 is 5 right after the ReDim.
                For IntLoc_ReadCount = 0 To ClsPub_UriageDenpyou_Meisai_Kagu_Data.Length - 1
                    ClsPub_UriageDenpyou_Meisai_Kagu_Data(IntLoc_ReadCount) = New NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info
                Next
            End If

            ' This stays Nothing in two cases: when ClsRef_DKind already has a zero-length
            ' Cls_PrintInfo, or when the paper-name list is empty. It is then passed as Nothing to
            ' the file read in the second pass.
            StrLoc_PrefixFileInfo = Nothing

            If ClsRef_DKind.Cls_PrintInfo Is Nothing = True Then
                ' Print info and run info are built only when ClsRef_DKind has none yet. A second
                ' call reuses what is there, and StrLoc_PrefixFileInfo is then taken from it.
                Init_DenpyouPRunInfo(IntLoc_DenpyouStyle)

                ' The number of paper names sets how many print types are built. With three names,
                ' PrintInfo and RunInfo get indexes 0–2. With none, both become zero-length arrays
                ' and the loop body never runs.
                ClsLoc_PrinterPrefix = ClsLoc_LDenpyouData.GetDenpyouExclusiveName(IntLoc_DenpyouKind, False)

                ' One PrintInfo and one RunInfo entry per paper name, at the same index, so entry
                ' n of both refers to paper name n.
                ReDim ClsRef_DKind.Cls_PrintInfo(ClsLoc_PrinterPrefix.Count - 1)
                ' Slot 3 of the shared run info array is the one this sub fills.
                ' ClsPub_Denpyou_PRunInfo must already have at least four elements here.
                ReDim ClsPub_Denpyou_PRunInfo(IntLoc_DenpyouStyle).Cls_RunInfo(ClsLoc_PrinterPrefix.Count - 1)
                ' For each paper name, this builds its PrintInfo with eleven layout patterns and
                ' their settings, then builds the matching RunInfo entry.
                For IntLoc_PrintType = 0 To ClsRef_DKind.Cls_PrintInfo.Length - 1
                    ClsRef_DKind.Cls_PrintInfo(IntLoc_PrintType) = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
                    With ClsRef_DKind.Cls_PrintInfo(IntLoc_PrintType)
                        ' A layout object is created only when the new PrintInfo has none, so one
                        ' already supplied by its constructor is kept.
                        If .Cls_PPI_InitData Is Nothing = True Then
                            .Cls_PPI_InitData = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                        End If
                        ' Preserve keeps any entries already present and sizes both lists to 11
                        ' slots, 0–10, which the pattern loop below then walks.
                        ReDim Preserve .Cls_PPI_List(10)
                        ReDim Preserve .Cls_Printer_SettingInfoList(10)

                        ' A fresh instance is made per print type. Its style number is set to the
                        ' print type before PrinterInformationFolder is read from it.
                        ClsLoc_Kagu = New NSDUriageDenpyou.NSDUriage_Kagu
                        ClsLoc_Kagu.Init_DenpyouStyleNo(IntLoc_PrintType)
                        .Str_PaperName = ClsLoc_PrinterPrefix(IntLoc_PrintType)
                        .Str_PrinterInformationFolder = ClsLoc_Kagu.PrinterInformationFolder

                        ' Overwritten on each pass, so after the loop this holds the folder of the
                        ' last print type. That is the same entry the reuse branch reads.
                        StrLoc_PrefixFileInfo = .Str_PrinterInformationFolder

                        ClsLoc_PrinterInfo = New NSDPrinterInfo
                        ' The standard-info object is disposed once all eleven patterns of this
                        ' print type have been named.
                        Using ClsLoc_PrinterStdInfo As New NSDClass.NSD_PrinterInfo.NSD_PrinterLayoutStdInfo
                            ' The initial layout is filled once per print type. Each pattern in
                            ' the list is then filled and read in turn, with the initial layout
                            ' passed along to the layout read.
                            ClsLoc_Kagu.Init_Item(.Cls_PPI_InitData, IntLoc_PrintType)
                            ' Walks indexes 0–10, the size set by the ReDim Preserve above.
                            For IntLoc_DPrintType = 0 To .Cls_PPI_List.Length - 1
                                ClsLoc_Kagu.Init_Item(.Cls_PPI_List(IntLoc_DPrintType), IntLoc_PrintType)
                                ' Both reads receive the whole list plus the pattern index.
                                ' BlnPub_ResetStarting is passed through unchanged.
                                ClsLoc_PrinterInfo.ReadInfo_PrinterLayOut(ClsLoc_Kagu.PrinterInformationFolder, IntLoc_DPrintType, .Cls_PPI_List, .Cls_PPI_InitData, BlnPub_ResetStarting)
                                .Cls_Printer_SettingInfoList(IntLoc_DPrintType) = New NSDPrinterInfo.SettingInfo
                                ClsLoc_PrinterInfo.ReadInfo_PrinterSetting(ClsLoc_Kagu.PrinterInformationFolder, IntLoc_DPrintType, .Cls_Printer_SettingInfoList, BlnPub_ResetStarting)

                                ' The name is set after the layout and setting reads, so the
                                ' standard pattern name replaces whatever those reads left in
                                ' Str_Name.
                                .Cls_PPI_List(IntLoc_DPrintType).Str_Name = ClsLoc_PrinterStdInfo.GetStdPattenName(IntLoc_DPrintType)
                                ' The same name is written to the settings entry, so layout
                                ' pattern n and setting n carry the same standard name.
                                .Cls_Printer_SettingInfoList(IntLoc_DPrintType).Str_Name = ClsLoc_PrinterStdInfo.GetStdPattenName(IntLoc_DPrintType)
                            Next
                        End Using
                        ' Cleared once the print type's patterns are done. The next print type
                        ' gets a new instance.
                        ClsLoc_PrinterInfo = Nothing

                    End With

                    ' Index IntLoc_PrintType matches the PrintInfo entry built just above for the
                    ' same paper name.
                    ClsPub_Denpyou_PRunInfo(IntLoc_DenpyouStyle).Cls_RunInfo(IntLoc_PrintType) = New NSDPrinterInfo.RunInfoEntry
                    With ClsPub_Denpyou_PRunInfo(IntLoc_DenpyouStyle).Cls_RunInfo(IntLoc_PrintType)
                        .Str_DenpyouPaperName = CStr(ClsLoc_PrinterPrefix(IntLoc_PrintType))
                        ' Each entry has one picture-file slot, and only print type 0 fills it.
                        ReDim .Str_DenpyouPictureFileName(0)
                        ' Only print type 0 gets a paper size, rotation, back reference and
                        ' picture. Any other type keeps the defaults of a new RunInfoEntry.
                        Select Case IntLoc_PrintType
                            Case 0
                                ' 11 × 5 inches, and the picture uses the same size, so no scaling
                                ' is applied between them.
                                .Sng_PaperSize_Inch_Width = 11
                                .Sng_PaperSize_Inch_Height = 5
                                .Sng_Picture_PaperSize_Inch_Width = 11
                                .Sng_Picture_PaperSize_Inch_Height = 5
                                .Sng_ImageRotate = 0
                                ' Points back to the kind info, so the run entry can reach the
                                ' print and read settings it belongs to.
                                .Obj_Info = ClsRef_DKind
                                ' StrVal_ImageFileName must have at least 11 entries, because
                                ' index 10 is read here.
                                .Str_DenpyouPictureFileName(0) = StrVal_ImageFileName(10)
                        End Select
                    End With
                Next
            ElseIf ClsRef_DKind.Cls_PrintInfo.Length > 0 Then
                ' Uses the last PrintInfo entry, which matches the folder the build loop leaves in
                ' StrLoc_PrefixFileInfo. A zero-length array leaves it Nothing.
                StrLoc_PrefixFileInfo = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
            End If
            ' Assigned even when print info was reused, so ClsRef_DKind always shares slot 3 of
            ' the module-level array.
            ClsRef_DKind.Cls_RunInfo = ClsPub_Denpyou_PRunInfo(IntLoc_DenpyouStyle)

            ' ｴﾃﾞｨｯﾄﾎﾞｯｸｽ数集計
            IntLoc_TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            IntLoc_MeisaiTableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            IntLoc_UketoriTableNo = NSDSystemTable.TableNo.Tbl_Unknown
            ' All three counts use style 3 and Style_TextBoxCount. The 受取 part is counted through
            ' Tbl_Unknown.
            IntLoc_HeaderTextBoxCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLoc_TableNo, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_MeisaiTextBoxCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLoc_MeisaiTableNo, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_UketoriTextBoxCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLoc_UketoriTableNo, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' 明細最大行数
            IntLoc_MaxMeisaiCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntLoc_DenpyouKind, 0)

            ' Total edit box count covers header, every detail row and the 受取 part. For example,
            ' 30 + 20 × 6 + 0 = 150.
            IntLoc_TextBoxCount = IntLoc_HeaderTextBoxCount + (IntLoc_MeisaiTextBoxCount * IntLoc_MaxMeisaiCount) + IntLoc_UketoriTextBoxCount

            ' ヘッダー部開始位置（インデックス）
            IntLoc_SaikenStyle = IntLoc_HeaderTextBoxCount + 1

            ' 明細部の終わり位置
            IntLoc_MeisaiEndIndex = IntLoc_HeaderTextBoxCount + (IntLoc_MeisaiTextBoxCount * IntLoc_MaxMeisaiCount)

            ' Pass 0 builds the default read info without reading any saved file. Pass 1 builds
            ' the working info and then fills it from the printer folder.
            For IntLoc_LoopCount = 0 To 1
                ClsLoc_ReadInfo = Nothing
                ' Each pass points ClsLoc_ReadInfo at one of the two read-info fields of
                ' ClsRef_DKind.
                Select Case IntLoc_LoopCount
                    Case 0
                        ' Created only if missing, so an init info from an earlier call is filled
                        ' again in place.
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLoc_ReadInfo = ClsRef_DKind.Cls_Read_InitFileInfo
                    Case 1
                        ' Likewise, an existing working info is reused rather than replaced before
                        ' the read.
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_FileInfo = New NSD_Denpyo_ReadData_Info
                        End If
                        ClsLoc_ReadInfo = ClsRef_DKind.Cls_Read_FileInfo
                End Select

                ' Without the system table writer the CSV info is not set up. Auto-calc settings
                ' are then applied only if Cls_Csv_Info already exists.
                If Not ClsPub_SystemTableWrite Is Nothing Then
                    ' Passes Nothing as the paper name, unlike Init_Kagu_ReadData_Info, and uses
                    ' the same total box count for both passes.
                    Init_CSVInfo(ClsLoc_ReadInfo, IntLoc_DenpyouStyle, IntLoc_TextBoxCount, Nothing)
                End If

                Select Case IntLoc_LoopCount
                    Case 0
                    Case 1
                        ' Only the second pass reads saved data, from the folder found above. The
                        ' first pass keeps just what Init_CSVInfo set.
                        ClsLoc_LDenpyouData.ReadInfo_DenpyouReadData(StrLoc_PrefixFileInfo, ClsLoc_ReadInfo, BlnPub_ResetStarting, False)
                        ' Assigned back after the read, so Cls_Read_FileInfo holds whatever object
                        ' ClsLoc_ReadInfo refers to when the read returns.
                        ClsRef_DKind.Cls_Read_FileInfo = ClsLoc_ReadInfo
                End Select

                If Not ClsLoc_ReadInfo.Cls_Csv_Info Is Nothing Then
                    ' The first pass applies the settings right after Init_CSVInfo. The second
                    ' pass applies them after the file read, so they act on the CSV info as read.
                    Init_SetAutoCalcInfo_Kagu(ClsLoc_ReadInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
                End If

                Select Case IntLoc_LoopCount
                    Case 0
                        ' Only the init info is passed to this overload. The working info from the
                        ' second pass is not.
                        Init_ReadDataInfo_Kagu(ClsRef_DKind.Cls_Read_InitFileInfo)
                    Case 1
                End Select
            Next

            ' This overload takes the whole kind info and runs after both read infos exist.
            Init_ReadDataInfo_Kagu(ClsRef_DKind)

        Catch ex As Exception

        Finally
            ' Released on every exit, including after an exception.
            ClsLoc_LDenpyouData = Nothing
        End Try
    End Sub

#End Region

#Region "[納品書 初期化処理 家具]"

    ''' <summary>
    ''' 初期化情報の設定を行う(GetCom子関数)家具
    ''' </summary>
    ''' <param name="ClsRef_Read_FileInfo">初期化情報</param>
    ''' <remarks></remarks>
    Friend Sub Init_Kagu_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info, ByVal IntVal_DenpyouStyle As Integer)

        ' Declared before Try so that Finally can release it even when an exception is rethrown.
        Dim ClsLoc_LDenpyouData As NSD_DenpyoDataInfo = Nothing

        Try
            Dim IntLoc_DenpyouStyle As Integer
            Dim ClsLoc_PrinterPrefix As ArrayList
            Dim IntLoc_DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            Dim IntLoc_HeaderTextBoxCount As Integer
            Dim IntLoc_TableNo As NSDSystemTable.TableNo
            Dim IntLoc_MeisaiTextBoxCount As Integer
            Dim IntLoc_MeisaiTableNo As NSDSystemTable.TableNo
            Dim IntLoc_UketoriTextBoxCount As Integer
            Dim IntLoc_UketoriTableNo As NSDSystemTable.TableNo
            Dim IntLoc_MaxMeisaiCount As Integer
            Dim IntLoc_TextBoxCount As Integer

            ' Used here only for the paper-name lookup.
            ClsLoc_LDenpyouData = New NSD_DenpyoDataInfo

            IntLoc_DenpyouStyle = 3

            IntLoc_DenpyouKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
            ' ｴﾃﾞｨｯﾄﾎﾞｯｸｽ数集計
            IntLoc_TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            IntLoc_MeisaiTableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            IntLoc_UketoriTableNo = NSDSystemTable.TableNo.Tbl_Unknown
            IntLoc_HeaderTextBoxCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLoc_TableNo, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_MeisaiTextBoxCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLoc_MeisaiTableNo, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLoc_UketoriTextBoxCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLoc_UketoriTableNo, IntLoc_DenpyouStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' 明細最大行数
            IntLoc_MaxMeisaiCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(IntLoc_DenpyouKind, 0)

            ' Same formula as in Init_Kagu, header + detail × rows + 受取, so both produce the same
            ' CSV size for style 3.
            IntLoc_TextBoxCount = IntLoc_HeaderTextBoxCount + (IntLoc_MeisaiTextBoxCount * IntLoc_MaxMeisaiCount) + IntLoc_UketoriTextBoxCount

            ' This is the same paper-name list Init_Kagu builds its print types from, so
            ' IntVal_DenpyouStyle indexes it like a print type: 0 picks the first paper name.
            ClsLoc_PrinterPrefix = ClsLoc_LDenpyouData.GetDenpyouExclusiveName(IntLoc_DenpyouKind, False)

            Dim StrLoc_PaperName As String = Nothing

            ' Guarded so that a style number past the list leaves the paper name as Nothing
            ' instead of failing the lookup.
            If ClsLoc_PrinterPrefix.Count > IntVal_DenpyouStyle Then
                ' Concatenating onto Nothing yields the paper name itself.
                StrLoc_PaperName &= ClsLoc_PrinterPrefix(IntVal_DenpyouStyle)
            End If

            ' Unlike Init_Kagu, a paper name is passed here. The table counts still use fixed
            ' style 3 while the paper name follows IntVal_DenpyouStyle.
            Init_CSVInfo(ClsRef_Read_FileInfo, IntLoc_DenpyouStyle, IntLoc_TextBoxCount, StrLoc_PaperName)

            ' Runs straight after Init_CSVInfo with no file read between them, unlike the second
            ' pass of Init_Kagu.
            Init_SetAutoCalcInfo_Kagu(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)


        Catch ex As Exception
            ' Unlike the other two subs, this sub rethrows, so a failure reaches the caller once
            ' Finally has run.
            Throw

        Finally
            ClsLoc_LDenpyouData = Nothing
        End Try
    End Sub

#End Region

End Module
