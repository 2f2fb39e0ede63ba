' Builds and links the item descriptors for reading turnaround sales slips.
' Init_ReadDataInfo_Turnaround walks one flat counter over the header/footer fields of the sales
' slip table and then over the detail fields of the detail table. For each field it writes a
' label, sample text, section, display style and a per-section formula number into Cls_ItemList of
' the read info's CSV data-change info, so each list position equals the flat counter.
' CreateAutoCalcBuff sizes or clears the three parallel auto-calculation index arrays of one item.
' Init_SetAutoCalcSourceIndex then reads the index arrays across the whole list and appends each
' referencing item's position to the Int_AutoCalcSourceIndexNo list of every item it references.
' All three methods catch every exception and do nothing with it, so a failure ends the work
' silently and keeps whatever was written up to that point.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module Mdl_SystemMain

    ''' <summary>
    ''' Fills positions 0 to (header/footer count + detail count + 1) of the item list in place.
    ''' Item objects that already exist are reused, and only the fields assigned at the end of the
    ''' loop are overwritten, so other settings already on them survive, such as the
    ''' auto-calculation arrays handled further down.
    ''' </summary>
    Public Sub Init_ReadDataInfo_Turnaround(ByRef ClsRef_ReadFileInfo As CYRIBEX_Denpyo_ReadData_Info)

        Try

            '------------------------------------------------------------------------------------------------------------------------

            Dim ConstVal_HeaderType As CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
            ' Both tables are queried with the same turnaround header kind; only the table number
            ' differs between the two counts.
            Dim ConstVal_TableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            Dim ConstVal_MeisaiTableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai

            ' Each count is used below as the highest index of its section rather than as a size,
            ' because the section test is an inclusive range. This is why the item total adds 2,
            ' one for each section.
            Dim ConstVal_HeaderFooterCount As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(ConstVal_TableNo, CType(ConstVal_HeaderType, Integer), CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' This call takes the same style arguments as the header/footer count and differs only
            ' in the table number.
            Dim ConstVal_MeisaiCount As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(ConstVal_MeisaiTableNo, CType(ConstVal_HeaderType, Integer), CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '表示アイテム数
            Dim IntVal_DataItemSuu As Integer = ConstVal_HeaderFooterCount + ConstVal_MeisaiCount + 2

            ' Example: with counts of 47 and 29 the total is 78 items (48 header/footer plus 30
            ' detail), and the recorded setting count is 77, which is the last valid list
            ' position.
            With ClsRef_ReadFileInfo

                ' The recorded value is one less than the item total, so it is the highest
                ' position the loop fills, not the number of items.
                With .Cls_Csv_Info

                    '項目の設定数を記録
                    .Int_DataChangeInfoItem_SetDispCount = IntVal_DataItemSuu - 1
                End With
            End With

            Dim IntVal_Counter As Integer
            Dim IntVal_DispDirItemNo As Integer
            Dim IntVal_HeaderTextIndex As Integer
            Dim IntVal_TextIndexFormulaNo As Integer
            Dim StrVal_ItemLength As String = Nothing
            Dim StrVal_HeaderText As String = Nothing
            Dim Bln_DispDirFlag As Boolean
            Dim Cst_CtrlStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE
            ' This counter array holds one slot per control style. It is declared as Object, so
            ' each slot starts as Nothing until the first increment.
            Dim IntArray_CtrlIDNo() As Object
            Dim Cst_HeaderStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE
            Dim Cst_DispStyle As CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE

            ' The position starts at -1 because it is increased before each store, so the first
            ' item lands at 0. From then on it moves in step with IntVal_Counter and always equals
            ' it.
            IntVal_HeaderTextIndex = -1
            ' Every listed case overwrites this value, so -1 remains only if the very first field
            ' matches no case.
            IntVal_TextIndexFormulaNo = -1

            ' The control style is set once here and never changes, so every item is stored as a
            ' text box and only that slot of the counter array ever advances.
            Cst_CtrlStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' ReDim with bound 4 gives five slots, 0 to 4, all Nothing. The slots are indexed by
            ' the numeric value of the control style.
            ReDim IntArray_CtrlIDNo(4)

            ' These start values do not reach any item. The section choice sets the header style
            ' on every pass, and the display style is reset at the top of every pass.
            Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp

            ' The loop makes one pass per item. The counter is the flat position across both
            ' sections and is stored as the item's ID.
            Do While (IntVal_Counter < IntVal_DataItemSuu)

                '初期化
                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp
                ' The display style, the check flag and the sample data are reset for each field.
                ' Header text and formula number stay from the previous field unless the matching
                ' case sets them; the fields that have no sample width are stored with none.
                Bln_DispDirFlag = False
                StrVal_ItemLength = Nothing

                ' This step splits the flat counter into a section and a number local to that
                ' section.
                Select Case IntVal_Counter

                    ' The range is inclusive, so the header/footer section holds count + 1 fields,
                    ' 0 to ConstVal_HeaderFooterCount, and its local number equals the flat
                    ' counter.
                    Case 0 To ConstVal_HeaderFooterCount '----- ヘッダー、フッター項目
                        IntVal_DispDirItemNo = IntVal_Counter
                        ' Every header/footer field starts as Header. Some cases below switch it
                        ' to Footer, and because this line runs again on the next pass, Footer
                        ' never carries over to the following field.
                        Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                    Case Else '----- 明細項目

                        '差数し引き
                        '(for文のために0始まり設計であるという事で、1つ後に処理する)
                        IntVal_DispDirItemNo = IntVal_Counter - (ConstVal_HeaderFooterCount + 1)
                        Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                End Select

                '--------------------------------------------------------------------------------------------------------------------

                Select Case Cst_HeaderStyle


                    ' At this point only Header or Meisai can arrive, because of the section
                    ' choice above. Footer is listed here, but it is assigned only inside the
                    ' cases below.
                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer  'ヘッダー、フッター項目

                        ' The local number is compared with the header text-index enum values,
                        ' which works because Option Strict is Off. Each case sets a label and a
                        ' formula number, and optionally sample text, the Footer section or
                        ' Style_NotDispPerfect.
                        Select Case IntVal_DispDirItemNo

                            ' Formula numbers in this section run from 0 to 47, and each number is
                            ' used by exactly one case. They do not follow the case order: for
                            ' example, this case takes 0, Txt_DenpyoKbn takes 12, and the next
                            ' case after it takes 5.
                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_JisyaDenpyouNo
                                StrVal_HeaderText = "自社伝票№"
                                ' This field has no sample text, so its SampleData stays Nothing,
                                ' and it is stored as Style_NotDispPerfect instead of Style_Disp.
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 0

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_CustomerLinkNo
                                StrVal_HeaderText = "得意先№"
                                ' The sample strings are fixed text whose length differs per
                                ' field. For example, the date fields below all use the
                                ' 10-character pattern 9999/99/99.
                                StrVal_ItemLength = "99999"
                                IntVal_TextIndexFormulaNo = 1

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_CustomerName
                                StrVal_HeaderText = "得意先名"
                                StrVal_ItemLength = "* - 得意先名 - *"
                                IntVal_TextIndexFormulaNo = 2

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_DenpyouSubKind
                                StrVal_HeaderText = "伝票種類"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 3

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_AitesakiDenpyouNo
                                StrVal_HeaderText = "伝票番号"
                                StrVal_ItemLength = "9999999"
                                IntVal_TextIndexFormulaNo = 4

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_DenpyoKbn
                                StrVal_HeaderText = "伝票区分"
                                StrVal_ItemLength = "99"
                                IntVal_TextIndexFormulaNo = 12

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Day01
                                StrVal_HeaderText = "発注日"
                                StrVal_ItemLength = "9999/99/99"
                                IntVal_TextIndexFormulaNo = 5

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Day02
                                StrVal_HeaderText = "納品日"
                                StrVal_ItemLength = "9999/99/99"
                                IntVal_TextIndexFormulaNo = 6

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Bin
                                StrVal_HeaderText = "便"
                                StrVal_ItemLength = "001"
                                IntVal_TextIndexFormulaNo = 18

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_SyaName
                                StrVal_HeaderText = "社名"
                                StrVal_ItemLength = "*--社名欄--*"
                                IntVal_TextIndexFormulaNo = 8

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_ShopName
                                StrVal_HeaderText = "店名"
                                StrVal_ItemLength = "*--店名欄--*"
                                IntVal_TextIndexFormulaNo = 10

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_ShopCode
                                StrVal_HeaderText = "店コード"
                                StrVal_ItemLength = "999999"
                                IntVal_TextIndexFormulaNo = 9

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_BunruiCode
                                StrVal_HeaderText = "分類コード"
                                StrVal_ItemLength = "1234"
                                IntVal_TextIndexFormulaNo = 11

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TorihikisakiCode
                                StrVal_HeaderText = "取引先コード"
                                StrVal_ItemLength = "012345"
                                IntVal_TextIndexFormulaNo = 13

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_A
                                StrVal_HeaderText = "A欄"
                                StrVal_ItemLength = "*A*"
                                IntVal_TextIndexFormulaNo = 26

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_B
                                StrVal_HeaderText = "B欄"
                                StrVal_ItemLength = "*B*"
                                IntVal_TextIndexFormulaNo = 27

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_C
                                StrVal_HeaderText = "C欄"
                                StrVal_ItemLength = "*C*"
                                IntVal_TextIndexFormulaNo = 28

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_D
                                StrVal_HeaderText = "D欄"
                                StrVal_ItemLength = "*---------- D ------------*"
                                IntVal_TextIndexFormulaNo = 29

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TeiseiAri
                                StrVal_HeaderText = "訂正区分(有)"
                                StrVal_ItemLength = "0"
                                IntVal_TextIndexFormulaNo = 16

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TeiseiNothing
                                StrVal_HeaderText = "訂正区分(無)"
                                StrVal_ItemLength = "0"
                                IntVal_TextIndexFormulaNo = 17

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_JituNouhinDay
                                StrVal_HeaderText = "実納品日"
                                StrVal_ItemLength = "9999/99/99"
                                IntVal_TextIndexFormulaNo = 15

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TorihikisakiName
                                StrVal_HeaderText = "取引先名"
                                StrVal_ItemLength = "*取引先名*"
                                IntVal_TextIndexFormulaNo = 14

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_E
                                StrVal_HeaderText = "E欄"
                                StrVal_ItemLength = "*---- E ----*"
                                IntVal_TextIndexFormulaNo = 30

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_F
                                StrVal_HeaderText = "F欄"
                                StrVal_ItemLength = "*---F---*"
                                ' Txt_Field_F through Txt_TotalTeiseiSellPrice, plus
                                ' Txt_SeikyuDay, move their field into the Footer section. The
                                ' header style stored with the item is the one assigned in these
                                ' cases.
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 31

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_G
                                StrVal_HeaderText = "G欄"
                                StrVal_ItemLength = "*-----G-----*"
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 32

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_H
                                StrVal_HeaderText = "H欄"
                                StrVal_ItemLength = "*---H---*"
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 34

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_I
                                StrVal_HeaderText = "I欄"
                                StrVal_ItemLength = "*I*"
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 35

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_J
                                StrVal_HeaderText = "J欄"
                                StrVal_ItemLength = "*J*"
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 36

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_K
                                StrVal_HeaderText = "K欄"
                                StrVal_ItemLength = "*K*"
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 33

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_Field_L
                                StrVal_HeaderText = "L欄"
                                StrVal_ItemLength = "*--------L--------*"
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 37

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TotalCaseSuu
                                StrVal_HeaderText = "ケース数量合計"
                                StrVal_ItemLength = "999"
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 20

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TotalSuu
                                StrVal_HeaderText = "数量合計"
                                StrVal_ItemLength = "999999"
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 19

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TotalTeiseiSuu
                                StrVal_HeaderText = "訂正後数量合計欄"
                                StrVal_ItemLength = "999999"
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 23

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TotalGenka
                                StrVal_HeaderText = "原価金額合計"
                                StrVal_ItemLength = "999999999"
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 21

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TotalTeiseiGenka
                                StrVal_HeaderText = "訂正後原価金額合計"
                                StrVal_ItemLength = "999999999"
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 24

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TotalSellPrice
                                StrVal_HeaderText = "売価金額合計"
                                StrVal_ItemLength = "999999999"
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 22

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TotalTeiseiSellPrice
                                StrVal_HeaderText = "訂正後売価金額合計"
                                StrVal_ItemLength = "999999999"
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 25

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_SeikyuDay
                                StrVal_HeaderText = "請求日"
                                StrVal_ItemLength = "9999/99/99"
                                ' This is the only field marked as both Footer and
                                ' Style_NotDispPerfect, and it still carries a date sample.
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                Cst_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IntVal_TextIndexFormulaNo = 7

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TaxGenkaKin1
                                ' The tax amount fields, the print flag, the write style, the
                                ' detail ID and the update date all get a label and a formula
                                ' number from 38 to 47. They have no sample text and are stored as
                                ' Style_NotDispPerfect.
                                StrVal_HeaderText = "原価又は訂正原価金額の外税額1"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 38

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TaxGenkaKin2
                                StrVal_HeaderText = "原価又は訂正原価金額の外税額2"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 39

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TaxGenkaKin3
                                StrVal_HeaderText = "原価又は訂正原価金額の外税額3"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 40

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TaxBaikaKin1
                                StrVal_HeaderText = "売価金額又は訂正売価金額の外税額1"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 41

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TaxBaikaKin2
                                StrVal_HeaderText = "売価金額又は訂正売価金額の外税額2"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 42

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_TaxBaikaKin3
                                StrVal_HeaderText = "売価金額又は訂正売価金額の外税額3"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 43

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_DenpyouPrint
                                StrVal_HeaderText = "発行フラグ"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 44

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_DenpyouWriteStyle
                                StrVal_HeaderText = "伝票の書き込みスタイル"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 45

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_MeisaiID
                                StrVal_HeaderText = "明細ID"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 46

                            Case CYRIBEXSystemTableWrite.CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex.Txt_DataInputLastDay
                                StrVal_HeaderText = "更新日"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 47
                        End Select


                    ' Detail fields use their own formula numbers, 0 to 29, one number per case.
                    ' For example, the tax amount labels take 22 to 27 here but 38 to 43 in the
                    ' header section, so a formula number is only meaningful together with the
                    ' HeaderStyle stored beside it.
                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai '明細項目

                        ' The same local-number matching is used here, but against the detail
                        ' text-index enum. A local number with no case keeps the label and formula
                        ' number left from the previous item.
                        Select Case IntVal_DispDirItemNo


                            ' This formula number 0 is the same as the one given to
                            ' Txt_JisyaDenpyouNo in the header section; the two are told apart
                            ' only by their section.
                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_DAtamagaki_LinkNo
                                StrVal_HeaderText = "伝票ID"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 0

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GyouNo
                                StrVal_HeaderText = "行番号"
                                StrVal_ItemLength = "9"
                                IntVal_TextIndexFormulaNo = 1

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Goods_LinkNo
                                StrVal_HeaderText = "商品№"
                                StrVal_ItemLength = "99999"
                                IntVal_TextIndexFormulaNo = 2

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_HinName
                                StrVal_HeaderText = "品名"
                                StrVal_ItemLength = "*--- 品名---*"
                                IntVal_TextIndexFormulaNo = 3

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Kikaku
                                StrVal_HeaderText = "規格"
                                StrVal_ItemLength = "*--- 規格 ---*"
                                IntVal_TextIndexFormulaNo = 4

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GoodsCode
                                StrVal_HeaderText = "商品コード"
                                StrVal_ItemLength = "0123456789012"
                                IntVal_TextIndexFormulaNo = 5

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Color
                                StrVal_HeaderText = "色"
                                StrVal_ItemLength = "*Color*"
                                IntVal_TextIndexFormulaNo = 6

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_IriSuu
                                StrVal_HeaderText = "入数"
                                StrVal_ItemLength = "1234567"
                                IntVal_TextIndexFormulaNo = 7

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Size
                                StrVal_HeaderText = "サイズ"
                                StrVal_ItemLength = "SIZE"
                                IntVal_TextIndexFormulaNo = 8

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_CaseSuu
                                StrVal_HeaderText = "ケース"
                                StrVal_ItemLength = "99999"
                                IntVal_TextIndexFormulaNo = 9

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Unit
                                StrVal_HeaderText = "単位"
                                StrVal_ItemLength = "個"
                                IntVal_TextIndexFormulaNo = 10

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TeiseiSuu
                                StrVal_HeaderText = "訂正後数量"
                                StrVal_ItemLength = "999999"
                                IntVal_TextIndexFormulaNo = 11

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Suu
                                StrVal_HeaderText = "数量"
                                StrVal_ItemLength = "999999"
                                IntVal_TextIndexFormulaNo = 12

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Hikiai
                                StrVal_HeaderText = "引合"
                                StrVal_ItemLength = "01"
                                IntVal_TextIndexFormulaNo = 13

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_KBN
                                StrVal_HeaderText = "区分"
                                StrVal_ItemLength = "02"
                                IntVal_TextIndexFormulaNo = 14

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GenkaTanka
                                StrVal_HeaderText = "原単価"
                                StrVal_ItemLength = "99999901"
                                IntVal_TextIndexFormulaNo = 15

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GenkaKin
                                StrVal_HeaderText = "原価金額"
                                StrVal_ItemLength = "999999999"
                                IntVal_TextIndexFormulaNo = 16

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TeiseiGenkaKin
                                StrVal_HeaderText = "訂正原価金額"
                                StrVal_ItemLength = "123456789"
                                IntVal_TextIndexFormulaNo = 17

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_BaikaTanka
                                StrVal_HeaderText = "売単価"
                                StrVal_ItemLength = "999999"
                                IntVal_TextIndexFormulaNo = 18

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_BaikaKin
                                StrVal_HeaderText = "売価金額"
                                StrVal_ItemLength = "999999999"
                                IntVal_TextIndexFormulaNo = 19

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TeiseiBaikaKin
                                StrVal_HeaderText = "訂正売価金額"
                                StrVal_ItemLength = "123456789"
                                IntVal_TextIndexFormulaNo = 20

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Bikou
                                StrVal_HeaderText = "備考"
                                StrVal_ItemLength = "*- 備考-*"
                                IntVal_TextIndexFormulaNo = 21

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxGenkaKin1
                                StrVal_HeaderText = "原価又は訂正原価金額の外税額1"
                                ' From this case to the end, the detail fields carry no sample
                                ' text and are stored as Style_NotDispPerfect.
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 22

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxGenkaKin2
                                StrVal_HeaderText = "原価又は訂正原価金額の外税額2"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 23

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxGenkaKin3
                                StrVal_HeaderText = "原価又は訂正原価金額の外税額3"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 24

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxBaikaKin1
                                StrVal_HeaderText = "売価金額又は訂正売価金額の外税額1"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 25

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxBaikaKin2
                                StrVal_HeaderText = "売価金額又は訂正売価金額の外税額2"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 26

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxBaikaKin3
                                StrVal_HeaderText = "売価金額又は訂正売価金額の外税額3"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 27

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Memo
                                StrVal_HeaderText = "メモ"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 28

                            Case CYRIBEXSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_DataInputLastDay
                                StrVal_HeaderText = "更新日"
                                Cst_DispStyle = CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IntVal_TextIndexFormulaNo = 29
                        End Select
                End Select

                '--------------------------------------------------------------------------------------------------------------------

                '項目数リストに追加
                IntVal_HeaderTextIndex = IntVal_HeaderTextIndex + 1

                ' The list must already be sized to at least the item total, because this method
                ' only fills it. An index past its end throws, and the empty Catch then ends the
                ' fill with the earlier items already written.
                If (ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntVal_HeaderTextIndex) Is Nothing) Then
                    ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntVal_HeaderTextIndex) = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                ' The item at this position receives the values that the cases set for the current
                ' field.
                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(IntVal_HeaderTextIndex)

                    ' Name and SampleData take whatever the cases left. When the matched case set
                    ' no sample text, SampleData becomes Nothing because of the reset at the top
                    ' of the pass.
                    .Name = StrVal_HeaderText
                    .SampleData = StrVal_ItemLength
                    ' ID is the flat counter. It is the same number as the list position, and it
                    ' runs across both sections.
                    .ID = IntVal_Counter
                    .CtrlStyle = Cst_CtrlStyle
                    ' The first text-box item reads its counter slot while the slot is still
                    ' Nothing. After each item the slot is increased, and under late binding
                    ' Nothing + 1 gives 1, so later items read 1, 2, 3 and so on.
                    .CtrlIndex = IntArray_CtrlIDNo(Cst_CtrlStyle)
                    .HeaderStyle = Cst_HeaderStyle
                    ' The formula number is kept as HeaderStyleCtrlIndex. Within the header/footer
                    ' section or within the detail section it is unique for each matched case.
                    .HeaderStyleCtrlIndex = IntVal_TextIndexFormulaNo
                    .DispStyle = Cst_DispStyle
                    ' The flag is reset to False on every pass and never set anywhere else, so
                    ' DataCheck is written False for every item.
                    .DataCheck = Bln_DispDirFlag
                End With

                ' The slot is increased only after the store, so each item reads the value the
                ' slot had before it.
                IntArray_CtrlIDNo(Cst_CtrlStyle) = IntArray_CtrlIDNo(Cst_CtrlStyle) + 1
                IntVal_Counter = IntVal_Counter + 1
            Loop

        Catch ex As Exception

        End Try

    End Sub

    '----------------------------------------------------------------------------------------------------
    'ID:AutoCalc対応用Key読み込み関数群
    '----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' 読込データの管理情報内のアイテム数リスト要素に、使用される自動計算用バッファを指定する
    ''' </summary>
    ''' <param name="ClsRef_Item">当該読込データアイテム情報が格納されているクラスの参照</param>
    Private Sub CreateAutoCalcBuff(ByRef ClsRef_Item As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item, ByVal IntVal_DimSize As Integer)

        Try

            ' IntVal_DimSize is treated as an upper bound, not as a count of elements.
            With ClsRef_Item

                ' -1 is the value that releases all three arrays. An item left this way is skipped
                ' by Init_SetAutoCalcSourceIndex, because its index array is Nothing.
                If (IntVal_DimSize = -1) Then
                    .Int_AutoCalcItemIndex = Nothing
                    .Int_AutoCalcSubItemIndex = Nothing
                    .Int_AutoCalcItemFormulaNo = Nothing
                Else
                    '要素数定義
                    ReDim .Int_AutoCalcItemIndex(IntVal_DimSize)
                    ' ReDim without Preserve discards any earlier contents, so the index values
                    ' must be written after this call. Example: a size of 2 gives three slots, 0
                    ' to 2, in each array.
                    ReDim .Int_AutoCalcSubItemIndex(IntVal_DimSize)
                    ' This array is sized from the first array's length minus one, which is the
                    ' same upper bound, so all three arrays stay parallel.
                    ReDim .Int_AutoCalcItemFormulaNo(.Int_AutoCalcItemIndex.Length - 1)

                End If
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 自動計算用 定義されている自動計算キー内に含まれる計算要素内容から、ソース項目No配列の追記を行う。
    ''' </summary>
    Private Sub Init_SetAutoCalcSourceIndex(ByRef ClsRef_DataChangeInfo As CYRIBEX_DenpyoDataInfo.NSD_DDI_DataChangeInfo)

        ' Every list element must be set, and every stored index must fall inside the list.
        ' Otherwise the access throws, and the empty Catch ends the pass with only the entries
        ' appended so far.
        Try

            'まず読込データ項目数分列回し
            With ClsRef_DataChangeInfo

                '項目数分のLoop
                For IntVal_DCIIDNoCounter As Integer = 0 To .Cls_ItemList.Length - 1

                    '自動計算定義がある場合
                    With .Cls_ItemList(IntVal_DCIIDNoCounter)

                        ' An item takes part only if its auto-calculation flag is set and its
                        ' index array has been allocated.
                        If (.Bln_AutoCalc = True) Then

                            If (.Int_AutoCalcItemIndex IsNot Nothing) Then

                                '計算要素数分Loop
                                For IntVal_AutoCalcLoop As Integer = 0 To .Int_AutoCalcItemIndex.Length - 1

                                    ' The target item is looked up by the stored index before the
                                    ' inner With begins. Inside that With, the dot refers to the
                                    ' referenced item, not to the item at IntVal_DCIIDNoCounter.
                                    With ClsRef_DataChangeInfo.Cls_ItemList(.Int_AutoCalcItemIndex(IntVal_AutoCalcLoop))

                                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                        'LinkNo： IntVal_DCIIDNoCounterに近い値の配列 
                                        'IntVal_DCIIDNoCounter： 項目カウント、キーNoID変換前の本来値
                                        'を挿入する予定のNo

                                        Dim IntVal_Size As Integer = 0

                                        ' A list that is still Nothing gives size 0, so the ReDim
                                        ' below creates its first slot at position 0.
                                        If (.Int_AutoCalcSourceIndexNo IsNot Nothing) Then
                                            IntVal_Size = .Int_AutoCalcSourceIndexNo.Length
                                        End If

                                        ' Each list grows by exactly one slot per reference.
                                        ' Example: if item 70 references {55, 60}, items 55 and 60
                                        ' each get 70 appended; if item 55 already held {66}, it
                                        ' now holds {66, 70}.
                                        ReDim Preserve .Int_AutoCalcSourceIndexNo(IntVal_Size)
                                        ' Existing values are not checked, so a second call over
                                        ' the same list appends each position again, and an index
                                        ' that appears twice in one array is recorded twice.
                                        .Int_AutoCalcSourceIndexNo(IntVal_Size) = IntVal_DCIIDNoCounter

                                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                    End With
                                Next

                                ' Sub-item references are followed only when Bln_CheckTotalTeisei
                                ' is set. They are appended to the same Int_AutoCalcSourceIndexNo
                                ' lists, so a target cannot tell through which array it was
                                ' reached.
                                If (.Bln_CheckTotalTeisei) Then
                                    If (.Int_AutoCalcSubItemIndex IsNot Nothing) Then

                                        For IntVal_AutoCalcLoop As Integer = 0 To .Int_AutoCalcSubItemIndex.Length - 1

                                            ' As above, the target is found by the stored sub-item
                                            ' index, and the dot inside this With refers to that
                                            ' target item.
                                            With ClsRef_DataChangeInfo.Cls_ItemList(.Int_AutoCalcSubItemIndex(IntVal_AutoCalcLoop))

                                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                                'LinkNo： IntVal_DCIIDNoCounterに近い値の配列 
                                                'IntVal_DCIIDNoCounter： 項目カウント、キーNoID変換前の本来値
                                                'を挿入する予定のNo

                                                Dim IntVal_Size As Integer = 0

                                                If (.Int_AutoCalcSourceIndexNo IsNot Nothing) Then
                                                    IntVal_Size = .Int_AutoCalcSourceIndexNo.Length
                                                End If

                                                ' The sub-item pass grows the list in the same way
                                                ' as the main pass, one slot per reference,
                                                ' appending after any entries the main pass already
                                                ' added.
                                                ReDim Preserve .Int_AutoCalcSourceIndexNo(IntVal_Size)
                                                .Int_AutoCalcSourceIndexNo(IntVal_Size) = IntVal_DCIIDNoCounter

                                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                            End With
                                        Next
                                    End If
                                End If

                            End If
                        End If
                    End With
                Next
            End With

        Catch ex As Exception

        End Try

    End Sub


End Module
