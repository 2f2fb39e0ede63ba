' Sets up the customer form's per-table control bookkeeping and chains its input sections into one
' keyboard navigation path. First it makes sure the shared Cls_MainCtrlInfo arrays exist. For each
' table slot it records the table number and a used flag taken from the company settings, and
' every slot except the common one gets the first item of its table as its first linked textbox.
' Next it initialises the common section and walks the company's LargeDenpyouUsed flags in index
' order. Each enabled section's first used textbox is linked forward from the previous section's
' last one, and back the other way, with their tab pages. Init_StdControl runs first and
' Init_End_StdControl last, after the last-input textbox has been chosen.
Option Strict On
Option Explicit On

Imports Nyukin_DeIn.NSDSystemTable
Imports Nyukin_DeIn.NSD_DenpyoDataInfo
Imports GalvoDex
Imports GalvoDex.NsdCommon_v1

'-------------------[Private 変数]----------------------

Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The whole setup sits in one Try whose Catch is empty, so an exception at any step ends the
    ''' method quietly. Sections after the failing step are then neither initialised nor linked, and
    ''' Init_End_StdControl is not called.
    ''' </summary>
    Private Sub Init_Control()
        Try
            ' Ctrl and Tabp carry the last used textbox, and its tab page, of the section linked
            ' most recently. The next enabled section takes them as its backward ("first before")
            ' target.
            Dim Ctrl As Control = Nothing
            Dim Tabp As TabPage = Nothing
            ' Ctrl_Table_old names the section just initialised. After each link step its value is
            ' copied into Ctrl_Table so that the following enabled section fills in its forward
            ' target.
            Dim Ctrl_Table_old As NSD_PG_CtrlTableInfo

            ' Ctrl_Table first serves as the loop variable over table slots. Later it names the
            ' previous section in the chain, the one whose Cls_LastNextCtrl and
            ' Cls_LastNextTabPage are set.
            Dim Ctrl_Table As NSD_PG_CtrlTableInfo
            Dim i As Integer, j As Integer
            ' Int_BodyNo stays 0 throughout, so TableCtrlIndex is always asked for body number 0
            ' of each table.
            Dim Int_BodyNo As Integer
            Dim ClsLpIt As NSDSystemTableWrite.NSDTableItemIndexInfo
            ' Reset to D_Unknown for each slot. Only slots matched in the first Select get a real
            ' kind, and only those have Bln_Used read from the company settings.
            Dim Enum_BodyLargeKindNo As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO

            ' Ctrl_Table_Tmp holds the section about to be initialised. It is passed to that
            ' section's Init_*Control routine and then marked used.
            Dim Ctrl_Table_Tmp As NSD_PG_CtrlTableInfo

            '---------------------------------
            Init_StdControl()

            '---初回MainTable管理情報保存先作成
            If (Cls_MainCtrlInfo Is Nothing) Then
                ' The holder and its arrays are built only when Cls_MainCtrlInfo is Nothing, so on
                ' later calls the per-slot objects created below are kept and reused.
                Cls_MainCtrlInfo = New NSD_AnyTableOneCtrlInfo
                With Cls_MainCtrlInfo
                    ' ReDim (MaxIndex, 10) gives 11 slots, 0 to 10, one for each table value 0 to
                    ' 10 in the Select below.
                    ReDim .Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.MaxIndex))
                    ' All five arrays get the same upper bound, so one slot index addresses the
                    ' same table in each of them.
                    ReDim .Int_TableNo(CInt(NSD_PG_CtrlTableInfo.MaxIndex))
                    ReDim .Bln_Used(CInt(NSD_PG_CtrlTableInfo.MaxIndex))
                    ReDim .Int64_DataRecodeNo(CInt(NSD_PG_CtrlTableInfo.MaxIndex))
                    ReDim .Cls_LinkItemTextIndexNo(CInt(NSD_PG_CtrlTableInfo.MaxIndex))
                End With

            End If

            ' ReDim without Preserve drops the old contents and leaves eleven Nothing slots,
            ' indices 0 to 10. The reverse scan at the end of the method reads them.
            ReDim Cls_LastInputTextBoxCheck(10)
            Int_BodyNo = 0

            ' The enum steps through every index from 0 to Cls_OneTableInfo.Length - 1, so it
            ' covers exactly the slots allocated above.
            For Ctrl_Table = CType(0, NSD_PG_CtrlTableInfo) To CType(Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1, NSD_PG_CtrlTableInfo)
                ' A new slot object starts with Bln_Used False. A slot that already exists keeps
                ' its object and its earlier Bln_Used unless the kind check below overwrites the
                ' flag.
                If (Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)) Is Nothing) Then
                    'インスタンス取得してない時にインスタンス化
                    Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)) = New NSD_OneTableCtrlInfo
                    Cls_MainCtrlInfo.Bln_Used(CInt(Ctrl_Table)) = False
                End If
                ' Each slot's link list is created once and kept from then on.
                If (Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Ctrl_Table)) Is Nothing) Then
                    Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Ctrl_Table)) = New ArrayList
                End If

                Enum_BodyLargeKindNo = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown
                ' Maps each slot to its table number and, for every slot except the common info
                ' slot 0, to the large voucher kind whose company flag decides whether the slot is
                ' used. A slot that matches no case keeps its previous Int_TableNo and stays
                ' D_Unknown.
                Select Case Ctrl_Table
                    Case NSD_PG_CtrlTableInfo.Table_CustomerCommonInfo '0
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Ctrl_Table)) = TableNo.Tbl_CustomerCommonInfo

                    Case NSD_PG_CtrlTableInfo.Table_CustomerHyakaten1Info '1
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Ctrl_Table)) = TableNo.Tbl_CustomerHyakaten1Info
                        Enum_BodyLargeKindNo = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                    Case NSD_PG_CtrlTableInfo.Table_CustomerHyakaten02Info '2
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Ctrl_Table)) = TableNo.Tbl_CustomerHyakaten02Info
                        Enum_BodyLargeKindNo = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                    Case NSD_PG_CtrlTableInfo.Table_CustomerKaguInfo '3
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Ctrl_Table)) = TableNo.Tbl_CustomerKaguInfo
                        Enum_BodyLargeKindNo = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                    Case NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo '4
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Ctrl_Table)) = TableNo.Tbl_CustomerKashiInfo
                        Enum_BodyLargeKindNo = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                    Case NSD_PG_CtrlTableInfo.Table_CustomerGyousaiInfo '5
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Ctrl_Table)) = TableNo.Tbl_CustomerGyousaiInfo
                        Enum_BodyLargeKindNo = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                    Case NSD_PG_CtrlTableInfo.Table_CustomerTypeCInfo '6
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Ctrl_Table)) = TableNo.Tbl_CustomerTypeCInfo
                        Enum_BodyLargeKindNo = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                    Case NSD_PG_CtrlTableInfo.Table_CustomerTypeEInfo '7
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Ctrl_Table)) = TableNo.Tbl_CustomerTypeEInfo
                        Enum_BodyLargeKindNo = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                    Case NSD_PG_CtrlTableInfo.Table_CustomerSportInfo '8
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Ctrl_Table)) = TableNo.Tbl_CustomerSportsInfo
                        Enum_BodyLargeKindNo = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                    Case NSD_PG_CtrlTableInfo.Table_CustomerTurnaroundInfo '9
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Ctrl_Table)) = TableNo.Tbl_CustomerTurnaroundInfo
                        Enum_BodyLargeKindNo = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                    Case NSD_PG_CtrlTableInfo.Table_CustomerOtodokeListInfo '10
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Ctrl_Table)) = TableNo.Tbl_CustomerOtodokeListInfo
                        Enum_BodyLargeKindNo = NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_OtodokeList

                End Select
                ' Slot 0 never reaches this line, so its Bln_Used is not touched here and is set
                ' True later when the common section is initialised. Example: slot 3 gets kind
                ' D_Kagu, and its flag is copied from BlnCls_LargeDenpyouUsed at that kind's
                ' index.
                If (Enum_BodyLargeKindNo <> NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown) Then
                    '使用している伝票かの設定
                    Cls_MainCtrlInfo.Bln_Used(CInt(Ctrl_Table)) = ClsPub_Table.MyCompanyInfo.BlnCls_LargeDenpyouUsed(CInt(Enum_BodyLargeKindNo))
                End If

                ' Fetches the item index info for the slot's table at body 0. ClsLpIt is read only
                ' by the Select that follows.
                ClsLpIt = ClsPub_SystemTableWrite.TableCtrlIndex(CInt(Cls_MainCtrlInfo.Int_TableNo(CInt(Ctrl_Table))), Int_BodyNo)

                '-----連動する項目（テキストボックス）で一番初めの項目の登録
                Select Case Ctrl_Table
                    ' The common info slot registers no linked item.
                    Case NSD_PG_CtrlTableInfo.Table_CustomerCommonInfo ' 0


                    Case NSD_PG_CtrlTableInfo.Table_CustomerHyakaten1Info '1
                        ' For slots 1 to 10, Items(0) of the table's index info is appended as the
                        ' first linked textbox item, so each of these tables needs at least one
                        ' item entry.
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Ctrl_Table)).Add(ClsLpIt.Items(0))
                    Case NSD_PG_CtrlTableInfo.Table_CustomerHyakaten02Info '2
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Ctrl_Table)).Add(ClsLpIt.Items(0))
                    Case NSD_PG_CtrlTableInfo.Table_CustomerKaguInfo  '3
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Ctrl_Table)).Add(ClsLpIt.Items(0))
                    Case NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo '4
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Ctrl_Table)).Add(ClsLpIt.Items(0))
                    Case NSD_PG_CtrlTableInfo.Table_CustomerGyousaiInfo '5
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Ctrl_Table)).Add(ClsLpIt.Items(0))
                    Case NSD_PG_CtrlTableInfo.Table_CustomerTypeCInfo '6
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Ctrl_Table)).Add(ClsLpIt.Items(0))
                    Case NSD_PG_CtrlTableInfo.Table_CustomerTypeEInfo  '7
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Ctrl_Table)).Add(ClsLpIt.Items(0))
                    Case NSD_PG_CtrlTableInfo.Table_CustomerSportInfo '8
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Ctrl_Table)).Add(ClsLpIt.Items(0))
                    Case NSD_PG_CtrlTableInfo.Table_CustomerTurnaroundInfo '9
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Ctrl_Table)).Add(ClsLpIt.Items(0))
                    Case NSD_PG_CtrlTableInfo.Table_CustomerOtodokeListInfo '10
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Ctrl_Table)).Add(ClsLpIt.Items(0))

                End Select

            Next Ctrl_Table

            ' The writer is created and reset with Init_InputInfo(Nothing, -1, -1) only when it is
            ' absent. An existing writer is kept as it is.
            If (Cls_SystemTableWrite Is Nothing) Then
                Cls_SystemTableWrite = New NSDSystemTableWrite
                Cls_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If

            Ctrl = Nothing : Tabp = Nothing


            '----- Control割り当て！！！

            Ctrl_Table = NSD_PG_CtrlTableInfo.Table_CustomerCommonInfo
            ' Both names start at the common section, which is the head of the navigation chain
            ' built below.
            Ctrl_Table_old = NSD_PG_CtrlTableInfo.Table_CustomerCommonInfo


            Ctrl_Table_Tmp = NSD_PG_CtrlTableInfo.Table_Unknown
            Ctrl_Table_Tmp = NSD_PG_CtrlTableInfo.Table_CustomerCommonInfo
            ' The common section is always initialised and marked used, whatever the company flags
            ' say, and it is the first link in the chain.
            Init_CustomerCommonInfoControl(Ctrl_Table_Tmp)
            Cls_MainCtrlInfo.Bln_Used(CInt(Ctrl_Table_Tmp)) = True

            '---------- 先にInit_CtrlAllDefineを行わない移動先コントロールの設定

            Ctrl_Table = Ctrl_Table_Tmp
            ' Txt_UseKind on TabOther seeds the carried "previous last control". The first enabled
            ' section after the common one gets it as its Cls_FirstBeforeCtrl.
            Ctrl = Txt_UseKind
            Tabp = TabOther


            ' Three slots, 0 to 2, are cleared before the sections are initialised.
            ReDim BlnCls_CtrlSetEventInfo(2)
            With ClsPub_Table.MyCompanyInfo


                ' Walks the company flags in index order, and that order, not the slot numbers,
                ' decides the chain order. Index 1 gives Hyakaten1 followed by Hyakaten02, 2 Kagu,
                ' 3 Kashi, 4 Gyousai, 5 TypeC, 6 TypeE, 7 Sport, 8 Turnaround and 14 OtodokeList.
                For i = 0 To .LargeDenpyouUsed.Length - 1

                    ' A section whose flag is False is skipped entirely, so the chain joins the
                    ' enabled sections on either side of it directly.
                    If (.LargeDenpyouUsed(i) = True) Then
                        ' Each case follows one pattern. It initialises the section and marks it
                        ' used, then points the previous section's forward target at this
                        ' section's first used textbox and tab. This section's backward target
                        ' becomes the carried Ctrl and Tabp, and its own last textbox and tab are
                        ' then carried forward. Example: with only flags 2 and 4 set, the chain
                        ' runs Common, then Kagu, then Gyousai, and Kagu's backward target is
                        ' Txt_UseKind.
                        Select Case i
                            Case 1
                                '-------------------- Table_CustomerHyakaten1Info
                                Ctrl_Table_Tmp = NSD_PG_CtrlTableInfo.Table_CustomerHyakaten1Info

                                ' Index 0 adds nothing, so when flag 1 is handled Ctrl_Table still
                                ' names the common section, and Hyakaten1 is linked straight after
                                ' it.
                                Init_CustomerHyakaten1InfoControl(Ctrl_Table_Tmp)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Ctrl_Table_Tmp)) = True

                                '--------- 先にInit_CtrlAllDefineを行わない移動先コントロールの設定

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdC_Hyakaten_01.Ctrl_Txt(NsdC_Hyakaten_01.GetUsedTextIndex(VelveNex.NSDC_Hyakaten01.NSDDirectionIndex.First))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabHyakkaten01

                                ' Hyakaten1 becomes the new previous section and takes the carried
                                ' Ctrl and Tabp as its backward target, before those two are
                                ' replaced.
                                Ctrl_Table_old = Ctrl_Table_Tmp
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Tabp
                                Ctrl = Nothing
                                Tabp = Nothing

                                ' Hyakaten1's last used textbox and its tab are carried forward as
                                ' the backward target for the next enabled section.
                                Ctrl = NsdC_Hyakaten_01.Ctrl_Txt(NsdC_Hyakaten_01.GetUsedTextIndex(VelveNex.NSDC_Hyakaten01.NSDDirectionIndex.Last))
                                Tabp = TabHyakkaten01
                                '-------------------- Table_CustomerHyakaten02Info

                                Ctrl_Table_Tmp = NSD_PG_CtrlTableInfo.Table_CustomerHyakaten02Info

                                ' Hyakaten02 is initialised only together with Hyakaten1 under
                                ' flag 1. No separate flag index selects it here.
                                Init_CustomerHyakaten02InfoControl(Ctrl_Table_Tmp)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Ctrl_Table_Tmp)) = True

                                '--------- 先にInit_CtrlAllDefineを行わない移動先コントロールの設定
                                Ctrl_Table = NSD_PG_CtrlTableInfo.Table_CustomerHyakaten1Info

                                ' Ctrl_Table was set to Hyakaten1 just before this line, so
                                ' Hyakaten1's forward target is Hyakaten02's first used textbox,
                                ' and Hyakaten02 directly follows it.
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdC_Hyakaten_Type2.Ctrl_Txt(NsdC_Hyakaten_Type2.GetUsedTextIndex(VelveNex.NSDC_Hyakaten02.NSDDirectionIndex.First))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabHyakkatenType2


                                '先の項目の初めのコントロール情報を取得
                                '現在の項目の最後のコントロール情報とコントロールのタブページ情報を設定
                                Ctrl_Table_old = Ctrl_Table_Tmp
                                ' Hyakaten02's backward target is Hyakaten1's last used textbox on
                                ' TabHyakkaten01, carried over from the step above.
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Tabp
                                Ctrl = Nothing
                                Tabp = Nothing

                                ' Hyakaten02's last used textbox and TabHyakkatenType2 are carried
                                ' forward for the next enabled section.
                                Ctrl = NsdC_Hyakaten_Type2.Ctrl_Txt(NsdC_Hyakaten_Type2.GetUsedTextIndex(VelveNex.NSDC_Hyakaten02.NSDDirectionIndex.Last))
                                Tabp = TabHyakkatenType2

                                ' From here Ctrl_Table names Hyakaten02, so the next enabled
                                ' section links after it.
                                Ctrl_Table = Ctrl_Table_old

                            Case 2
                                '-------------------- Table_CustomerKaguInfo
                                Ctrl_Table_Tmp = NSD_PG_CtrlTableInfo.Table_CustomerKaguInfo

                                ' Kagu links after whichever section Ctrl_Table names, which is
                                ' Common, or Hyakaten02 when flag 1 was set.
                                Init_CustomerKaguInfoControl(Ctrl_Table_Tmp)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Ctrl_Table_Tmp)) = True

                                '--------- 先にInit_CtrlAllDefineを行わない移動先コントロールの設定

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdC_Kagu1.Ctrl_Txt(NsdC_Kagu1.GetUsedTextIndex(VelveNex.NSDC_Kagu.NSDDirectionIndex.First))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabKagu


                                '先の項目の初めのコントロール情報を取得
                                '現在の項目の最後のコントロール情報とコントロールのタブページ情報を設定
                                Ctrl_Table_old = Ctrl_Table_Tmp
                                ' Kagu's backward target is the last textbox carried over from the
                                ' previous enabled section.
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Tabp
                                Ctrl = Nothing
                                Tabp = Nothing

                                Ctrl = NsdC_Kagu1.Ctrl_Txt(NsdC_Kagu1.GetUsedTextIndex(VelveNex.NSDC_Kagu.NSDDirectionIndex.Last))
                                Tabp = TabKagu

                                ' This assignment must happen before the next case runs. Without
                                ' it, the following section would overwrite an earlier section's
                                ' forward target instead of Kagu's.
                                Ctrl_Table = Ctrl_Table_old

                            Case 3
                                '-------------------- Table_CustomerKashiInfo

                                Ctrl_Table_Tmp = NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo

                                ' Kashi follows the same pattern, linking after the most recent
                                ' enabled section and ending with Ctrl_Table naming Kashi.
                                Init_CustomerKashiInfoControl(Ctrl_Table_Tmp)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Ctrl_Table_Tmp)) = True

                                '--------- 先にInit_CtrlAllDefineを行わない移動先コントロールの設定

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdC_Kashi1.Ctrl_Txt(NsdC_Kashi1.GetUsedTextIndex(VelveNex.NSDC_Kashi.NSDDirectionIndex.First))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabKashi

                                '先の項目の初めのコントロール情報を取得
                                '現在の項目の最後のコントロール情報とコントロールのタブページ情報を設定
                                Ctrl_Table_old = Ctrl_Table_Tmp
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Tabp
                                Ctrl = Nothing
                                Tabp = Nothing

                                Ctrl = NsdC_Kashi1.Ctrl_Txt(NsdC_Kashi1.GetUsedTextIndex(VelveNex.NSDC_Kashi.NSDDirectionIndex.Last))
                                Tabp = TabKashi

                                Ctrl_Table = Ctrl_Table_old

                            Case 4
                                '-------------------- Table_CustomerGyousaiInfo
                                Ctrl_Table_Tmp = NSD_PG_CtrlTableInfo.Table_CustomerGyousaiInfo

                                ' Gyousai follows the same pattern on TabGyousai.
                                Init_CustomerGyousaiInfoControl(Ctrl_Table_Tmp)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Ctrl_Table_Tmp)) = True

                                '--------- 先にInit_CtrlAllDefineを行わない移動先コントロールの設定

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdC_Gyousai1.Ctrl_Txt(NsdC_Gyousai1.GetUsedTextIndex(VelveNex.NSDC_Gyousai.NSDDirectionIndex.First))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabGyousai

                                '先の項目の初めのコントロール情報を取得
                                '現在の項目の最後のコントロール情報とコントロールのタブページ情報を設定
                                Ctrl_Table_old = Ctrl_Table_Tmp
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Tabp
                                Ctrl = Nothing
                                Tabp = Nothing

                                Ctrl = NsdC_Gyousai1.Ctrl_Txt(NsdC_Gyousai1.GetUsedTextIndex(VelveNex.NSDC_Gyousai.NSDDirectionIndex.Last))
                                Tabp = TabGyousai

                                Ctrl_Table = Ctrl_Table_old

                            Case 5
                                '-------------------- Table_CustomerTypeCInfo
                                Ctrl_Table_Tmp = NSD_PG_CtrlTableInfo.Table_CustomerTypeCInfo

                                ' TypeC follows the same pattern on TabCType.
                                Init_CustomerTypeCInfoControl(Ctrl_Table_Tmp)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Ctrl_Table_Tmp)) = True

                                '--------- 先にInit_CtrlAllDefineを行わない移動先コントロールの設定

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdC_TypeC1.Ctrl_Txt(NsdC_TypeC1.GetUsedTextIndex(VelveNex.NSDC_TypeC.NSDDirectionIndex.First))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabCType


                                '先の項目の初めのコントロール情報を取得
                                '現在の項目の最後のコントロール情報とコントロールのタブページ情報を設定
                                Ctrl_Table_old = Ctrl_Table_Tmp
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Tabp
                                Ctrl = Nothing
                                Tabp = Nothing

                                Ctrl = NsdC_TypeC1.Ctrl_Txt(NsdC_TypeC1.GetUsedTextIndex(VelveNex.NSDC_TypeC.NSDDirectionIndex.Last))
                                Tabp = TabCType

                                Ctrl_Table = Ctrl_Table_old

                            Case 6
                                '-------------------- Table_CustomerTypeEInfo
                                Ctrl_Table_Tmp = NSD_PG_CtrlTableInfo.Table_CustomerTypeEInfo

                                ' TypeE follows the same pattern on TabEType.
                                Init_CustomerTypeEInfoControl(Ctrl_Table_Tmp)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Ctrl_Table_Tmp)) = True

                                '--------- 先にInit_CtrlAllDefineを行わない移動先コントロールの設定

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdC_TypeE1.Ctrl_Txt(NsdC_TypeE1.GetUsedTextIndex(VelveNex.NSDC_TypeE.NSDDirectionIndex.First))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabEType


                                '先の項目の初めのコントロール情報を取得
                                '現在の項目の最後のコントロール情報とコントロールのタブページ情報を設定
                                Ctrl_Table_old = Ctrl_Table_Tmp
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Tabp
                                Ctrl = Nothing
                                Tabp = Nothing

                                Ctrl = NsdC_TypeE1.Ctrl_Txt(NsdC_TypeE1.GetUsedTextIndex(VelveNex.NSDC_TypeE.NSDDirectionIndex.Last))
                                Tabp = TabEType

                                Ctrl_Table = Ctrl_Table_old

                            Case 7
                                '-------------------- Table_CustomerSportInfo
                                Ctrl_Table_Tmp = NSD_PG_CtrlTableInfo.Table_CustomerSportInfo

                                ' Sport follows the same pattern on TabSport.
                                Init_CustomerSportInfoControl(Ctrl_Table_Tmp)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Ctrl_Table_Tmp)) = True

                                '--------- 先にInit_CtrlAllDefineを行わない移動先コントロールの設定

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdC_Sport1.Ctrl_Txt(NsdC_Sport1.GetUsedTextIndex(VelveNex.NSDC_Sport.NSDDirectionIndex.First))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabSport


                                '先の項目の初めのコントロール情報を取得
                                '現在の項目の最後のコントロール情報とコントロールのタブページ情報を設定
                                Ctrl_Table_old = Ctrl_Table_Tmp
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Tabp
                                Ctrl = Nothing
                                Tabp = Nothing

                                Ctrl = NsdC_Sport1.Ctrl_Txt(NsdC_Sport1.GetUsedTextIndex(VelveNex.NSDC_Sport.NSDDirectionIndex.Last))
                                Tabp = TabSport

                                Ctrl_Table = Ctrl_Table_old

                            Case 8
                                '-------------------- Table_CustomerTurnaroundInfo
                                Ctrl_Table_Tmp = NSD_PG_CtrlTableInfo.Table_CustomerTurnaroundInfo

                                ' Turnaround follows the same pattern on TabTurnaround.
                                Init_CustomerTurnaroundInfoControl(Ctrl_Table_Tmp)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Ctrl_Table_Tmp)) = True

                                '--------- 先にInit_CtrlAllDefineを行わない移動先コントロールの設定

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdC_Turnaround1.Ctrl_Txt(NsdC_Turnaround1.GetUsedTextIndex(VelveNex.NSDC_Turnaround.NSDDirectionIndex.First))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabTurnaround

                                '先の項目の初めのコントロール情報を取得
                                '現在の項目の最後のコントロール情報とコントロールのタブページ情報を設定
                                Ctrl_Table_old = Ctrl_Table_Tmp
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Tabp
                                Ctrl = Nothing
                                Tabp = Nothing

                                Ctrl = NsdC_Turnaround1.Ctrl_Txt(NsdC_Turnaround1.GetUsedTextIndex(VelveNex.NSDC_Turnaround.NSDDirectionIndex.Last))
                                Tabp = TabTurnaround

                                Ctrl_Table = Ctrl_Table_old

                            ' Flag index 14, not 9, selects the OtodokeList section. Indices 9 to
                            ' 13 have no section in this Select.
                            Case 14
                                '-------------------- Table_CustomerOtodokeListInfo
                                Ctrl_Table_Tmp = NSD_PG_CtrlTableInfo.Table_CustomerOtodokeListInfo

                                ' OtodokeList comes last whenever it is enabled, because its flag
                                ' index is the highest one handled.
                                Init_CustomerOtodokeListControl(Ctrl_Table_Tmp)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Ctrl_Table_Tmp)) = True

                                '--------- 先にInit_CtrlAllDefineを行わない移動先コントロールの設定

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdC_Otodoke1.Ctrl_Txt(NsdC_Otodoke1.GetUsedTextIndex(VelveNex.NSDC_Otodoke.NSDDirectionIndex.First))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabOtodoke


                                '先の項目の初めのコントロール情報を取得
                                '現在の項目の最後のコントロール情報とコントロールのタブページ情報を設定
                                Ctrl_Table_old = Ctrl_Table_Tmp
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Ctrl_Table_old)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Tabp
                                Ctrl = Nothing
                                Tabp = Nothing

                                Ctrl = NsdC_Otodoke1.Ctrl_Txt(NsdC_Otodoke1.GetUsedTextIndex(VelveNex.NSDC_Otodoke.NSDDirectionIndex.Last))
                                Tabp = TabOtodoke

                                Ctrl_Table = Ctrl_Table_old

                            ' Unlisted indices, including 0, are ignored even when their flag is
                            ' True.
                            Case Else


                        End Select

                    End If

                Next i

            End With

            '最後のイベントハンドラーを解除するテキストボックスを探す
            For j = Cls_LastInputTextBoxCheck.Length - 1 To 0 Step -1
                ' Scans from index 10 down to 0 and keeps the highest-indexed entry that is not
                ' Nothing. If every entry is Nothing, Cls_LastInputTextBox keeps its previous
                ' value.
                If (Cls_LastInputTextBoxCheck(j) IsNot Nothing) Then
                    Cls_LastInputTextBox = Cls_LastInputTextBoxCheck(j)
                    Exit For
                End If
            Next


            ' Runs only after the chain is complete. This method sets neither the last linked
            ' section's forward target nor the common section's backward target.
            Init_End_StdControl()


        Catch ex As Exception

        End Try
    End Sub

End Class
