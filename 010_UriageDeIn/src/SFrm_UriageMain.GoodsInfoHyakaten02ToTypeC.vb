' Copies product master data into the text boxes of one detail row on the sales slip form, with
' one method per product layout. Each method picks a fixed layout number and fetches the
' detail-table control map and the header and detail text-box counts for that layout. It then
' steps a counter through a Select Case that pairs a detail field slot with a source string. From
' the slot and the row number it computes the absolute text-box index, writes each non-empty
' string, and calls TextBox_LostFocus_Sub on that box. The first counter value without a case ends
' the method, and an empty Catch absorbs every exception, so a failure stops the fill part-way
' without notice.
Imports NSDSystemTable
Imports NSDSystemTableWrite
Imports NSD_DenpyoDataInfo

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "フィールド"
#End Region


#Region "プロテクト メソッド"


#Region "Private Methods"

#Region "テーブルへ書き込み"

    ''' <summary>
    ''' Fills seven detail fields of row IntVal_GyouNo, counters 0 to 6, for layout 2. Counters 0–4
    ''' come from the layout-specific goods record. Counters 5 and 6 come from the common goods
    ''' record (cost price 1 and selling price 1). Counter 7 hits Case Else and returns.
    ''' </summary>
    Private Sub SetControl_GoodsInfo_Hyakaten_02(ByRef ClsRef_DKind As NSD_DenpyouKindCtrlInfo, _
                                                 ByVal IntVal_GyouNo As Integer, _
                                                 ByVal ClsVal_GoodsInfo As NSDTbl_GoodsHyakaten02Info, _
                                                 ByVal ClsVal_GoodsCommonInfo As NSDTbl_GoodsCommonInfo)
        ' Any exception thrown below, such as an index outside Cls_TextBox or a Nothing common
        ' record, lands in the empty Catch. Boxes already written stay filled, the remaining ones
        ' are left as they were, and the caller is not told.
        Try

            Dim GoodsInfo As NSDTbl_GoodsHyakaten02Info

            Dim Meisai_ctrl_index As NSDTableItemIndexInfo
            Dim TblNo As TableNo
            Dim Meisai_TblNo As TableNo

            Dim d_m_index As Integer
            Dim FieldMax_d As Integer
            Dim FieldMax_m As Integer
            Dim Disp_index As Integer

            Dim Disp_Status As NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex

            Dim wk_Tbl_No As Integer
            Dim Disp_str As String

            ' The same layout number is passed to the control-map lookup and to both count
            ' lookups, so the slot index and the two offsets below all describe one layout.
            ' Changing one of them alone would place text in another layout's boxes.
            wk_Tbl_No = 2

            TblNo = TableNo.Tbl_UriageDenpyou
            Meisai_TblNo = TableNo.Tbl_UriageMeisai
            ' Maps each detail field enum value to that field's position within a single detail
            ' row of this layout.
            Meisai_ctrl_index = ClsPub_SystemTableWrite.TableCtrlIndex(Meisai_TblNo, wk_Tbl_No)
            ' Number of header text boxes in this layout. The detail boxes start after them in
            ' Cls_TextBox, so this is added to every detail index.
            FieldMax_d = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo, wk_Tbl_No, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Number of text boxes in one detail row. Multiplied by the row number, it skips over
            ' the earlier rows.
            FieldMax_m = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Meisai_TblNo, wk_Tbl_No, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            d_m_index = 0
            Disp_index = 0

            Disp_Status = NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_DAtamagaki_LinkNo

            ' A Nothing goods record is replaced by a new empty instance so the GoodsInfo reads
            ' below do not throw. The common record gets no such substitution.
            If ClsVal_GoodsInfo Is Nothing Then
                GoodsInfo = New NSDSystemTable.NSDTbl_GoodsHyakaten02Info
            Else
                GoodsInfo = ClsVal_GoodsInfo
            End If

            ' The loop has no exit condition of its own; it ends only through Exit Sub in Case
            ' Else or through an exception.
            While True

                Disp_str = Nothing
                Select Case d_m_index
                    Case 0
                        Disp_Status = NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GoodsCode
                        Disp_str = GoodsInfo.Str_SCode
                    Case 1
                        Disp_Status = NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_HinName
                        Disp_str = GoodsInfo.Str_HinName
                    Case 2
                        Disp_Status = NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Unit
                        Disp_str = GoodsInfo.Str_Unit
                    Case 3
                        Disp_Status = NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Syougou
                        Disp_str = GoodsInfo.Str_Check
                    Case 4
                        Disp_Status = NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_Bikou
                        Disp_str = GoodsInfo.Str_MeisaiBikou

                    ' Counters 5 and 6 read ClsVal_GoodsCommonInfo directly. If it is Nothing, the
                    ' first read throws, the Catch ends the method, and only counters 0–4 have
                    ' been applied.
                    Case 5
                        Disp_Status = NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_GenkaTanka
                        Disp_str = ClsVal_GoodsCommonInfo.Str_GenkaTanka1

                    Case 6
                        Disp_Status = NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex.Txt_BaikaTanka
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Tanka1


                    Case Else
                        Exit Sub
                End Select

                ' Position of the chosen field within one detail row, taken from the layout's
                ' control map.
                Disp_index = Meisai_ctrl_index.Items(Disp_Status)

                ' Absolute index = slot + header count + row size × row. For example, slot 3,
                ' FieldMax_d 10, FieldMax_m 20 and IntVal_GyouNo 2 give 3 + (10 + 20 × 2) = 53.
                ' Row 0 therefore starts right after the header boxes, so IntVal_GyouNo is counted
                ' from zero.
                Disp_index = Disp_index + (FieldMax_d + (FieldMax_m * IntVal_GyouNo))

                ' A Nothing or empty source string writes nothing, so the box keeps its current
                ' text. A blank master field never clears a box that was filled before.
                If String.IsNullOrEmpty(Disp_str) = True Then
                Else
                    With ClsRef_DKind.Cls_TextBox(Disp_index)
                        .SetTextBox.Text = Disp_str
                    End With
                    ' Called only after Text has been assigned, so it works on the new value.
                    ' Skipped fields never trigger it.
                    TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(Disp_index))
                    '前回値は変更しない
                End If

                ' Moves to the next Select Case entry. The case numbers must stay consecutive from
                ' 0, because any gap reaches Case Else and ends the fill early.
                d_m_index = d_m_index + 1
            End While

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 家具情報の表示
    ''' </summary>
    ''' <param name="ClsRef_DKind"></param>
    ''' <param name="IntVal_GyouNo"></param>
    ''' <param name="ClsVal_GoodsInfo"></param>
    ''' <remarks></remarks>
    Private Sub SetControl_GoodsInfo_Kagu(ByRef ClsRef_DKind As NSD_DenpyouKindCtrlInfo, _
                                          ByVal IntVal_GyouNo As Integer, _
                                          ByVal ClsVal_GoodsInfo As NSDTbl_GoodsKaguInfo, _
                                          ByVal ClsVal_GoodsCommonInfo As NSDTbl_GoodsCommonInfo)
        ' Same steps as the layout 2 fill, but with six fields, counters 0 to 5. Counters 4 and 5
        ' read cost price 1 and selling price 1 from the common record, so a Nothing common record
        ' stops the fill after counter 3.
        Try

            Dim GoodsInfo As NSDTbl_GoodsKaguInfo

            Dim Meisai_ctrl_index As NSDTableItemIndexInfo
            Dim TblNo As TableNo
            Dim Meisai_TblNo As TableNo

            Dim d_m_index As Integer
            Dim FieldMax_d As Integer
            Dim FieldMax_m As Integer
            Dim Disp_index As Integer

            Dim Disp_Status As CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex

            Dim wk_Tbl_No As Integer
            Dim Disp_str As String

            ' Layout number for this product type, used for the control map and both text-box
            ' counts.
            wk_Tbl_No = 3

            TblNo = TableNo.Tbl_UriageDenpyou
            Meisai_TblNo = TableNo.Tbl_UriageMeisai
            Meisai_ctrl_index = ClsPub_SystemTableWrite.TableCtrlIndex(Meisai_TblNo, wk_Tbl_No)
            FieldMax_d = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo, wk_Tbl_No, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            FieldMax_m = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Meisai_TblNo, wk_Tbl_No, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            d_m_index = 0
            Disp_index = 0

            Disp_Status = CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_DAtamagaki_LinkNo

            ' A Nothing goods record becomes a new instance so the reads below do not throw.
            ' ClsVal_GoodsCommonInfo is used as given.
            If ClsVal_GoodsInfo Is Nothing Then
                GoodsInfo = New NSDSystemTable.NSDTbl_GoodsKaguInfo
            Else
                GoodsInfo = ClsVal_GoodsInfo
            End If

            While True

                Disp_str = Nothing
                Select Case d_m_index


                    Case 0
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_HinName
                        Disp_str = GoodsInfo.Str_HinName
                    Case 1
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Kikaku
                        Disp_str = GoodsInfo.Str_Kikaku
                    Case 2
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Hikiai
                        Disp_str = GoodsInfo.Str_Reference
                    Case 3
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_Bikou
                        Disp_str = GoodsInfo.Str_MeisaiBikou

                    Case 4
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_GenkaTanka
                        Disp_str = ClsVal_GoodsCommonInfo.Str_GenkaTanka1

                    Case 5
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex.Txt_BaikaTanka
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Tanka1

                    Case Else
                        ' Counter 6 has no case, so the method returns here after the six fields.
                        Exit Sub
                End Select

                Disp_index = Meisai_ctrl_index.Items(Disp_Status)

                ' Same index arithmetic as the other fills, using layout 3's header count and row
                ' size.
                Disp_index = Disp_index + (FieldMax_d + (FieldMax_m * IntVal_GyouNo))

                If String.IsNullOrEmpty(Disp_str) = True Then
                Else
                    With ClsRef_DKind.Cls_TextBox(Disp_index)
                        .SetTextBox.Text = Disp_str
                    End With
                    TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(Disp_index))
                    '前回値は変更しない
                End If

                d_m_index = d_m_index + 1

            End While

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 貸出情報の表示（新規用）
    ''' </summary>
    ''' <param name="ClsRef_DKind"></param>
    ''' <param name="IntVal_GyouNo"></param>
    ''' <param name="ClsVal_GoodsInfo"></param>
    ''' <param name="IntVal_Denpyou_Kind_Info"></param>
    ''' <remarks></remarks>
    Private Sub SetControl_GoodsInfo_Kashi(ByRef ClsRef_DKind As NSD_DenpyouKindCtrlInfo, _
                                           ByVal IntVal_GyouNo As Integer, _
                                           ByVal ClsVal_GoodsInfo As NSDTbl_GoodsKashiInfo, _
                                           ByVal ClsVal_GoodsCommonInfo As NSDTbl_GoodsCommonInfo, _
                                           ByVal IntVal_Denpyou_Kind_Info As Integer)
        ' Fills nineteen detail fields, counters 0 to 18, for layout 4. Names and contents come
        ' from the goods record. Prices and pack quantities come from the common record at three
        ' levels, numbered 1 to 3. IntVal_Denpyou_Kind_Info decides whether the two general price
        ' fields are filled.
        Try

            Dim GoodsInfo As NSDTbl_GoodsKashiInfo

            Dim Meisai_ctrl_index As NSDTableItemIndexInfo
            Dim TblNo As TableNo
            Dim Meisai_TblNo As TableNo

            Dim d_m_index As Integer
            Dim FieldMax_d As Integer
            Dim FieldMax_m As Integer
            Dim Disp_index As Integer

            Dim Disp_Status As CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex

            Dim wk_Tbl_No As Integer
            Dim Disp_str As String

            ' Layout 4 is also used by SetControl_ReadGoodsInfo_Kashi, so both methods resolve the
            ' same slot enum to the same text boxes.
            wk_Tbl_No = 4
            TblNo = TableNo.Tbl_UriageDenpyou
            Meisai_TblNo = TableNo.Tbl_UriageMeisai
            Meisai_ctrl_index = ClsPub_SystemTableWrite.TableCtrlIndex(Meisai_TblNo, wk_Tbl_No)
            FieldMax_d = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo, wk_Tbl_No, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            FieldMax_m = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Meisai_TblNo, wk_Tbl_No, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            d_m_index = 0
            Disp_index = 0

            Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_DAtamagaki_LinkNo

            If ClsVal_GoodsInfo Is Nothing Then
                GoodsInfo = New NSDSystemTable.NSDTbl_GoodsKashiInfo
            Else
                GoodsInfo = ClsVal_GoodsInfo
            End If

            While True

                Disp_str = Nothing
                Select Case d_m_index
                    Case 0
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_HinName
                        Disp_str = GoodsInfo.Str_HinName
                    Case 1
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_CommonCode
                        Disp_str = GoodsInfo.Str_CommonCode
                    Case 2
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Hikiai
                        Disp_str = GoodsInfo.Str_Reference
                    Case 3
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Bikou
                        Disp_str = GoodsInfo.Str_MeisaiBikou

                    Case 4
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_NoTaxTanka
                        ' When the kind value is 0 the string is set to "", and the empty check
                        ' below then skips the box, leaving it unchanged rather than cleared. Any
                        ' other value writes cost price 1.
                        If IntVal_Denpyou_Kind_Info = 0 Then
                            Disp_str = ""
                        Else
                            Disp_str = ClsVal_GoodsCommonInfo.Str_GenkaTanka1
                        End If

                    Case 5
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Case_GenkaTanka
                        Disp_str = ClsVal_GoodsCommonInfo.Str_GenkaTanka3

                    Case 6
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bool_GenkaTanka
                        Disp_str = ClsVal_GoodsCommonInfo.Str_GenkaTanka2

                    ' Cost price 1 is also written at counter 4 when the kind value is not 0. This
                    ' slot receives it regardless of the kind value.
                    Case 7
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bara_GenkaTanka
                        Disp_str = ClsVal_GoodsCommonInfo.Str_GenkaTanka1

                    Case 8
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_BaikaTanka
                        ' Same rule as counter 4: kind 0 leaves the box untouched, and any other
                        ' value writes selling price 1.
                        If IntVal_Denpyou_Kind_Info = 0 Then
                            Disp_str = ""
                        Else
                            Disp_str = ClsVal_GoodsCommonInfo.Str_Tanka1
                        End If

                    Case 9
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Case_Tanka
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Tanka3

                    Case 10
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bool_Tanka
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Tanka2

                    ' Selling price 1 feeds this slot for every kind value, while counter 8
                    ' receives it only when the kind value is not 0.
                    Case 11
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bara_Tanka
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Tanka1

                    ' Counters 12–16 hold the pack quantities. They are the only fields that
                    ' SetControl_ReadGoodsInfo_Kashi also writes, with the same slot and source
                    ' pairs.
                    Case 12
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Case_Irisuu1
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Irisuu3
                    Case 13
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Case_Irisuu2
                        Disp_str = ClsVal_GoodsCommonInfo.Str_TankaIrisuu3
                    Case 14
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bool_Irisuu1
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Irisuu2
                    Case 15
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bool_Irisuu2
                        Disp_str = ClsVal_GoodsCommonInfo.Str_TankaIrisuu2
                    Case 16
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bara_Irisuu
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Irisuu1
                    ' The two content fields come from the goods record, not the common record, so
                    ' they are still reached even when the common record is Nothing only if no
                    ' earlier common read has thrown. In practice, a Nothing common record ends
                    ' the fill at counter 4.
                    Case 17
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_BoolContents
                        Disp_str = GoodsInfo.Str_Content1
                    Case 18
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_CaseContents
                        Disp_str = GoodsInfo.Str_Content2

                    Case Else
                        ' Counter 19 ends the fill after all nineteen fields.
                        Exit Sub
                End Select

                Disp_index = Meisai_ctrl_index.Items(Disp_Status)

                Disp_index = Disp_index + (FieldMax_d + (FieldMax_m * IntVal_GyouNo))

                If String.IsNullOrEmpty(Disp_str) = True Then
                Else
                    With ClsRef_DKind.Cls_TextBox(Disp_index)
                        .SetTextBox.Text = Disp_str
                    End With
                    TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(Disp_index))
                    '前回値は変更しない
                End If

                d_m_index = d_m_index + 1

            End While

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 貸出のテーブルからの情報表示（ボタン用）
    ''' </summary>
    ''' <param name="ClsRef_DKind"></param>
    ''' <param name="IntVal_GyouNo"></param>
    ''' <param name="ClsVal_GoodsInfo"></param>
    ''' <param name="ClsVal_GoodsCommonInfo"></param>
    ''' <param name="IntVal_Denpyou_Kind_Info"></param>
    ''' <remarks></remarks>
    Private Sub SetControl_ReadGoodsInfo_Kashi(ByRef ClsRef_DKind As NSD_DenpyouKindCtrlInfo, _
                                               ByVal IntVal_GyouNo As Integer, _
                                               ByVal ClsVal_GoodsInfo As NSDTbl_GoodsKashiInfo, _
                                               ByVal ClsVal_GoodsCommonInfo As NSDTbl_GoodsCommonInfo, _
                                               ByVal IntVal_Denpyou_Kind_Info As Integer)
        ' Rewrites only the five pack-quantity fields, counters 12–16, of a layout 4 row from the
        ' common record. Every other counter sets no_write_Flg and leaves its box as it is. The
        ' loop still walks all nineteen counters, so its numbering matches
        ' SetControl_GoodsInfo_Kashi.
        Try

            Dim GoodsInfo As NSDTbl_GoodsKashiInfo

            Dim Meisai_ctrl_index As NSDTableItemIndexInfo
            Dim TblNo As TableNo
            Dim Meisai_TblNo As TableNo

            Dim d_m_index As Integer
            Dim FieldMax_d As Integer
            Dim FieldMax_m As Integer
            Dim Disp_index As Integer

            Dim Disp_Status As CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex

            Dim Disp_str As String
            Dim no_write_Flg As Boolean

            Dim wk_Tbl_No As Integer

            ' Must match the layout number in SetControl_GoodsInfo_Kashi for the quantity slots to
            ' land in the same boxes.
            wk_Tbl_No = 4
            TblNo = TableNo.Tbl_UriageDenpyou
            Meisai_TblNo = TableNo.Tbl_UriageMeisai
            Meisai_ctrl_index = ClsPub_SystemTableWrite.TableCtrlIndex(Meisai_TblNo, wk_Tbl_No)
            FieldMax_d = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo, wk_Tbl_No, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            FieldMax_m = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Meisai_TblNo, wk_Tbl_No, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            d_m_index = 0
            Disp_index = 0

            Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_DAtamagaki_LinkNo

            If ClsVal_GoodsInfo Is Nothing Then
                GoodsInfo = New NSDSystemTable.NSDTbl_GoodsKashiInfo
            Else
                GoodsInfo = ClsVal_GoodsInfo
            End If

            While True

                Disp_str = Nothing
                ' Reset on every pass so that a skip set for one counter does not carry over to
                ' the next.
                no_write_Flg = False
                Select Case d_m_index
                    Case 0
                        ' Counters 0–11 and 17–18 are skipped. No slot is looked up and no text
                        ' box is touched for them.
                        no_write_Flg = True
                    Case 1
                        no_write_Flg = True
                    Case 2
                        no_write_Flg = True
                    Case 3
                        no_write_Flg = True
                    Case 4
                        no_write_Flg = True
                    Case 5
                        no_write_Flg = True
                    Case 6
                        no_write_Flg = True
                    Case 7
                        no_write_Flg = True
                    Case 8
                        no_write_Flg = True
                    Case 9
                        no_write_Flg = True
                    Case 10
                        no_write_Flg = True
                    Case 11
                        no_write_Flg = True
                    Case 12
                        ' Pack quantity fields, with the same slot and source pairs as counters
                        ' 12–16 of the layout 4 fill.
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Case_Irisuu1
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Irisuu3
                    Case 13
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Case_Irisuu2
                        Disp_str = ClsVal_GoodsCommonInfo.Str_TankaIrisuu3
                    Case 14
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bool_Irisuu1
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Irisuu2
                    Case 15
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bool_Irisuu2
                        Disp_str = ClsVal_GoodsCommonInfo.Str_TankaIrisuu2
                    Case 16
                        Disp_Status = CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_Bara_Irisuu
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Irisuu1
                    Case 17
                        no_write_Flg = True
                    Case 18
                        no_write_Flg = True

                    Case Else
                        ' Reached at counter 19 after the last skipped content field, so the
                        ' method ends here.
                        Exit Sub
                End Select
                ' Only counters 12–16 get past this check. For those, the index, the empty-string
                ' skip and the TextBox_LostFocus_Sub call work the same way as in the other fills.
                If no_write_Flg = False Then
                    Disp_index = Meisai_ctrl_index.Items(Disp_Status)

                    Disp_index = Disp_index + (FieldMax_d + (FieldMax_m * IntVal_GyouNo))

                    If String.IsNullOrEmpty(Disp_str) = True Then
                    Else
                        With ClsRef_DKind.Cls_TextBox(Disp_index)
                            .SetTextBox.Text = Disp_str
                        End With
                        TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(Disp_index))
                        '前回値は変更しない
                    End If

                End If

                d_m_index = d_m_index + 1

            End While

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 行彩情報の表示
    ''' </summary>
    ''' <param name="ClsRef_DKind"></param>
    ''' <param name="IntVal_GyouNo"></param>
    ''' <param name="ClsVal_GoodsInfo"></param>
    ''' <remarks></remarks>
    Private Sub SetControl_GoodsInfo_Gyousai(ByRef ClsRef_DKind As NSD_DenpyouKindCtrlInfo, _
                                             ByVal IntVal_GyouNo As Integer, _
                                             ByVal ClsVal_GoodsInfo As NSDTbl_GoodsGyousaiInfo, _
                                             ByVal ClsVal_GoodsCommonInfo As NSDTbl_GoodsCommonInfo)
        ' Fills five detail fields, counters 0 to 4, for layout 5. Name, reference and remark come
        ' from the goods record, and pack quantity 1 and price 1 come from the common record.
        Try

            Dim GoodsInfo As NSDTbl_GoodsGyousaiInfo

            Dim Meisai_ctrl_index As NSDTableItemIndexInfo
            Dim TblNo As TableNo
            Dim Meisai_TblNo As TableNo

            Dim d_m_index As Integer
            Dim FieldMax_d As Integer
            Dim FieldMax_m As Integer
            Dim Disp_index As Integer

            Dim Disp_Status As NSD_Uriage_Meisai_Gyousai_Info_TextIndex

            Dim wk_Tbl_No As Integer
            Dim Disp_str As String

            ' Layout number for this product type, shared by the control map and both count
            ' lookups.
            wk_Tbl_No = 5
            TblNo = TableNo.Tbl_UriageDenpyou
            Meisai_TblNo = TableNo.Tbl_UriageMeisai
            Meisai_ctrl_index = ClsPub_SystemTableWrite.TableCtrlIndex(Meisai_TblNo, wk_Tbl_No)
            FieldMax_d = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo, wk_Tbl_No, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            FieldMax_m = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Meisai_TblNo, wk_Tbl_No, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            d_m_index = 0
            Disp_index = 0

            Disp_Status = NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_DAtamagaki_LinkNo

            If ClsVal_GoodsInfo Is Nothing Then
                GoodsInfo = New NSDSystemTable.NSDTbl_GoodsGyousaiInfo
            Else
                GoodsInfo = ClsVal_GoodsInfo
            End If

            While True

                Disp_str = Nothing
                Select Case d_m_index
                    Case 0
                        Disp_Status = NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_HinName
                        Disp_str = GoodsInfo.Str_HinName
                    Case 1
                        Disp_Status = NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Hikiai
                        Disp_str = GoodsInfo.Str_Reference
                    Case 2
                        Disp_Status = NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Bikou
                        ' The remark is read from Str_MisaiBikou on this record type, where the
                        ' other goods records use Str_MeisaiBikou.
                        Disp_str = GoodsInfo.Str_MisaiBikou

                    ' The first read from the common record. If it is Nothing, the fill stops here
                    ' with only the three goods-record fields applied.
                    Case 3
                        Disp_Status = NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_IriSuu
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Irisuu1


                    Case 4
                        Disp_Status = NSD_Uriage_Meisai_Gyousai_Info_TextIndex.Txt_Tanka
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Tanka1

                    Case Else
                        Exit Sub
                End Select

                Disp_index = Meisai_ctrl_index.Items(Disp_Status)

                ' Absolute text-box index for this row, computed from layout 5's header count and
                ' row size.
                Disp_index = Disp_index + (FieldMax_d + (FieldMax_m * IntVal_GyouNo))

                If String.IsNullOrEmpty(Disp_str) = True Then
                Else
                    With ClsRef_DKind.Cls_TextBox(Disp_index)
                        .SetTextBox.Text = Disp_str
                    End With
                    TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(Disp_index))
                    '前回値は変更しない
                End If

                d_m_index = d_m_index + 1

            End While

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' C型情報の表示
    ''' </summary>
    ''' <param name="ClsRef_DKind"></param>
    ''' <param name="IntVal_GyouNo"></param>
    ''' <param name="ClsVal_GoodsInfo"></param>
    ''' <remarks></remarks>
    Private Sub SetControl_GoodsInfo_Type_C(ByRef ClsRef_DKind As NSD_DenpyouKindCtrlInfo, _
                                            ByVal IntVal_GyouNo As Integer, _
                                            ByVal ClsVal_GoodsInfo As NSDTbl_GoodsTypeCInfo, _
                                            ByVal ClsVal_GoodsCommonInfo As NSDTbl_GoodsCommonInfo)
        ' Fills five detail fields, counters 0 to 4, for layout 6. Counters 0–2 come from the
        ' goods record, and cost price 1 and selling price 1 come from the common record, as in
        ' the layout 3 fill but without the specification field.
        Try

            Dim GoodsInfo As NSDTbl_GoodsTypeCInfo

            Dim Meisai_ctrl_index As NSDTableItemIndexInfo
            Dim TblNo As TableNo
            Dim Meisai_TblNo As TableNo

            Dim d_m_index As Integer
            Dim FieldMax_d As Integer
            Dim FieldMax_m As Integer
            Dim Disp_index As Integer

            Dim Disp_Status As NSD_Uriage_Meisai_TypeC_Info_TextIndex

            Dim wk_Tbl_No As Integer
            Dim Disp_str As String

            ' Layout number for this product type, shared by the control map and both count
            ' lookups.
            wk_Tbl_No = 6
            TblNo = TableNo.Tbl_UriageDenpyou
            Meisai_TblNo = TableNo.Tbl_UriageMeisai
            Meisai_ctrl_index = ClsPub_SystemTableWrite.TableCtrlIndex(Meisai_TblNo, wk_Tbl_No)
            FieldMax_d = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo, wk_Tbl_No, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            FieldMax_m = ClsPub_SystemTableWrite.GetTableFieldMaxCount(Meisai_TblNo, wk_Tbl_No, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            d_m_index = 0
            Disp_index = 0

            Disp_Status = NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_DAtamagaki_LinkNo

            ' A Nothing goods record becomes a new instance so counters 0–2 can still be read. The
            ' common record is used as passed.
            If ClsVal_GoodsInfo Is Nothing Then
                GoodsInfo = New NSDSystemTable.NSDTbl_GoodsTypeCInfo
            Else
                GoodsInfo = ClsVal_GoodsInfo
            End If

            While True

                Disp_str = Nothing
                Select Case d_m_index
                    Case 0
                        Disp_Status = NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_HinName
                        Disp_str = GoodsInfo.Str_HinName
                    Case 1
                        Disp_Status = NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Hikiai
                        Disp_str = GoodsInfo.Str_Reference
                    Case 2
                        Disp_Status = NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_Bikou
                        Disp_str = GoodsInfo.Str_MeisaiBikou

                    Case 3
                        Disp_Status = NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_GenkaTanka
                        Disp_str = ClsVal_GoodsCommonInfo.Str_GenkaTanka1

                    Case 4
                        Disp_Status = NSD_Uriage_Meisai_TypeC_Info_TextIndex.Txt_BaikaTanka
                        Disp_str = ClsVal_GoodsCommonInfo.Str_Tanka1

                    Case Else
                        ' Counter 5 has no case, so the method returns after the five fields.
                        Exit Sub
                End Select

                Disp_index = Meisai_ctrl_index.Items(Disp_Status)

                ' For example, slot 1, FieldMax_d 8, FieldMax_m 12 and IntVal_GyouNo 0 give 1 + (8
                ' + 12 × 0) = 9, the second box of the first detail row.
                Disp_index = Disp_index + (FieldMax_d + (FieldMax_m * IntVal_GyouNo))

                If String.IsNullOrEmpty(Disp_str) = True Then
                Else
                    With ClsRef_DKind.Cls_TextBox(Disp_index)
                        .SetTextBox.Text = Disp_str
                    End With
                    ' Runs only for boxes that were just written, after their Text has been set.
                    TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(Disp_index))
                    '前回値は変更しない
                End If

                d_m_index = d_m_index + 1

            End While

        Catch ex As Exception

        End Try

    End Sub

#End Region

#End Region

#End Region

End Class
