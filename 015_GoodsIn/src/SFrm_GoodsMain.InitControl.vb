' Sets up the form's per-table control info, focus chain and price panel from the large slip kinds
' that Mdl_Common.ClsPub_Table.MyCompanyInfo marks as used. Init_Control first turns those kinds
' into two five-slot flag arrays: BlnCls_Found_GenTanka for the cost price (原単価) columns and
' BlnCls_Found_Tanka for the sale price (売単価) columns. It then builds or refreshes
' Cls_MainCtrlInfo with one slot per CYRIBEX_PG_CtrlTableInfo table, holding the table number, a
' used flag and a linked item index. Next it runs the common table's setup and each used kind's
' table setup, chaining their text boxes so focus can move from tab to tab. Last it resizes the
' price group box, hides unneeded price columns, picks Cls_LastInputTextBox and calls
' Init_End_StdControl.
Option Explicit On
Imports CYRIBEX_DenpyoDataInfo
Imports CYRIBEXSystemTable
Imports CYRIBEXSystemTableWrite
Imports CYRIBEXControl
Imports NSDF_GoodsKensaku
Imports GalteDor

Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------------------------------------
    ' システム情報
    '------------------------------------------------------------------------------------------------------------------
    Private Sub Init_Control()

        ' Any exception is caught below and discarded, so setup simply stops at the failing step.
        ' Everything after that point is skipped without notice, including the price layout and
        ' Init_End_StdControl.
        Try
            'Mdl_Common.ClsPub_Table.MyCompanyInfoを読込ながら、コントロールに情報を設定します
            Dim Obj_Ctrl As Control = Nothing
            ' Paired with Obj_Ctrl, this holds the tab page of the most recently chained table's
            ' exit text box. It becomes the next table's Cls_FirstBeforeTabPage, so backward focus
            ' moves can switch tabs.
            Dim Obj_Tab As TabPage = Nothing
            ' Index into MyCompanyInfo.LargeDenpyouUsed in both kind loops, and index 0 to 4 when
            ' the flag arrays are reset.
            Dim I As Integer = 0
            ' Walks Cls_LastInputTextBoxCheck downward, from the highest table index to 0, when
            ' the last input text box is chosen.
            Dim J As Integer = 0

            ' Serves first as the loop variable over every table slot. In the chaining pass it
            ' then names the table whose Cls_FirstBeforeCtrl and Cls_FirstBeforeTabPage are being
            ' set.
            Dim Int_Pg_TableCount As CYRIBEX_PG_CtrlTableInfo
            ' The table chained just before the current one. Its Cls_LastNextCtrl and
            ' Cls_LastNextTabPage are pointed at the next used table, so it must be moved forward
            ' after each link.
            Dim Int_Pg_PreTableCount As CYRIBEX_PG_CtrlTableInfo
            ' The table whose Init_*InfoControl method is called and whose Bln_Used is forced to
            ' True during the chaining pass.
            Dim Int_Pg_Table_s As CYRIBEX_PG_CtrlTableInfo

            ' Record number passed to TableCtrlIndex. It is set to 0 below and never changed, so
            ' every table's link item is read for record 0.
            Dim Int64_NowDataRecodeNo As Integer
            ' Result of TableCtrlIndex for one table. Only Items(0) is read from it, and only for
            ' tables other than the common one.
            Dim Obj_CtrlInfo As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo


            ' Both flag arrays are cleared first, so a repeated call reflects only the kinds used
            ' now. Slots 0 to 4 match the five price columns handled in the layout code further
            ' down.
            For I = 0 To 4
                ' Cost price column flag. It becomes True only if at least one used kind below
                ' sets it.
                BlnCls_Found_GenTanka(I) = False
                ' Sale price column flag, set the same way as the cost price flag above.
                BlnCls_Found_Tanka(I) = False
            Next


            '★★★使用している大口を調べる
            With Mdl_Common.ClsPub_Table.MyCompanyInfo
                ' The flags are OR'd across all used kinds and never reset to False inside the
                ' loop. For example, if Gyousai and Kagu are both used, Gyousai sets Tanka(0) and
                ' Kagu sets GenTanka(0) and Tanka(0), giving one column of each.
                For I = 0 To .LargeDenpyouUsed.Length - 1
                    ' Kinds whose used flag is False add nothing, so a company with no used kinds
                    ' leaves all ten flags False.
                    If .LargeDenpyouUsed(I) = True Then
                        Select Case I

                            ' Seinou and Yupack match but set no flag, so on their own they need
                            ' no price columns.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack

                            ' Hyakaten needs one cost price and one sale price column.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                                BlnCls_Found_GenTanka(0) = True
                                BlnCls_Found_Tanka(0) = True

                            ' Kagu needs the same single pair of columns as Hyakaten.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                                BlnCls_Found_GenTanka(0) = True
                                BlnCls_Found_Tanka(0) = True

                            ' Kashi is the only kind that turns on slots 1 and 2. That makes it
                            ' the only way to reach the layout branch that keeps the designer
                            ' positions of the price box.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                                BlnCls_Found_GenTanka(0) = True
                                BlnCls_Found_GenTanka(1) = True
                                BlnCls_Found_GenTanka(2) = True
                                BlnCls_Found_Tanka(0) = True
                                BlnCls_Found_Tanka(1) = True
                                BlnCls_Found_Tanka(2) = True

                            ' Gyousai needs a sale price column but no cost price column. If it is
                            ' the only kind used, the first layout branch below hides the cost
                            ' price row.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                                BlnCls_Found_Tanka(0) = True

                            ' Type_C needs one cost price and one sale price column.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                                BlnCls_Found_GenTanka(0) = True
                                BlnCls_Found_Tanka(0) = True

                            ' Type_E needs only the first sale price column.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                                BlnCls_Found_Tanka(0) = True

                            ' Sports needs only the first sale price column.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                                BlnCls_Found_Tanka(0) = True

                            ' Turnaround needs one cost price and one sale price column.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                                BlnCls_Found_GenTanka(0) = True
                                BlnCls_Found_Tanka(0) = True

                            ' Manifest, Galdenex and Sagawa match with no action, so they add no
                            ' price columns.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa

                        End Select
                    End If
                Next
            End With


            ' Called after the flags are set and before any per-table control info is built or any
            ' table's Init method runs.
            Init_StdControl()

            'レコード№確定後、表示用にコントロールテーブルデータを自動設定1
            If Cls_MainCtrlInfo Is Nothing Then

                ' Created only when absent. On later calls the existing object, its arrays and its
                ' per-table entries are reused and refreshed by the loop below.
                Cls_MainCtrlInfo = New NSD_AnyTableOneCtrlInfo()

                With Cls_MainCtrlInfo

                    ' Fourteen entries, 0 to 13, one for each CYRIBEX_PG_CtrlTableInfo table,
                    ' indexed by CInt of that value. The sizes are set only when the object is
                    ' first created.
                    ReDim .Cls_OneTableInfo(CYRIBEX_PG_CtrlTableInfo.MaxIndex)
                    ReDim .Int_TableNo(CYRIBEX_PG_CtrlTableInfo.MaxIndex)
                    ReDim .Bln_Used(CYRIBEX_PG_CtrlTableInfo.MaxIndex)
                    ReDim .Int64_DataRecodeNo(CYRIBEX_PG_CtrlTableInfo.MaxIndex)
                    ReDim .Cls_LinkItemTextIndexNo(CYRIBEX_PG_CtrlTableInfo.MaxIndex)
                End With
            End If

            ' ReDim without Preserve makes a new array on every call, so each slot starts as
            ' Nothing. Only entries filled after this line can be picked by the search at the end.
            ReDim Cls_LastInputTextBoxCheck(CYRIBEX_PG_CtrlTableInfo.MaxIndex)
            ' Stays 0 for the whole method, so TableCtrlIndex is always asked about record 0.
            Int64_NowDataRecodeNo = 0
            ' The upper bound comes from the array length, so the loop follows the size set by the
            ' ReDim above. The loop variable is typed as the table enum so it can drive the Select
            ' Case below.
            For Int_Pg_TableCount = CType(0, CYRIBEX_PG_CtrlTableInfo) To CType(Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1, CYRIBEX_PG_CtrlTableInfo)
                ' A table entry is created only when missing. Bln_Used is reset to False only for
                ' a new entry; a reused entry keeps its old flag until the kind check below
                ' overwrites it.
                If Cls_MainCtrlInfo.Cls_OneTableInfo(Int_Pg_TableCount) Is Nothing Then
                    Cls_MainCtrlInfo.Cls_OneTableInfo(Int_Pg_TableCount) = New NSD_OneTableCtrlInfo()
                    Cls_MainCtrlInfo.Bln_Used(Int_Pg_TableCount) = False
                End If
                ' Clearing an existing list stops repeated calls from stacking duplicate link
                ' items. Each non-common table ends the loop with exactly one entry.
                If Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(Int_Pg_TableCount) Is Nothing Then
                    Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(Int_Pg_TableCount) = New ArrayList()
                Else
                    Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(Int_Pg_TableCount).Clear()
                End If

                ' Reset for every table, so a table with no matching kind keeps D_Unknown and
                ' skips the company used flag lookup.
                Dim Int_LargeDenpyouKind As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown
                ' The common table has no slip kind, so Int_LargeDenpyouKind stays D_Unknown and its
                ' Bln_Used is not taken from the company info; it is forced on later. Both
                ' department store tables map to D_Hyakaten.
                Select Case Int_Pg_TableCount
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsCommonInfo
                        ' The TableNo set here is the table number later passed to TableCtrlIndex.
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsCommonInfo
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsHyakaten1Info
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsHyakaten1Info
                        ' Both department store tables share the Hyakaten kind, so they get the
                        ' same used flag from the company info.
                        Int_LargeDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsHyakaten02Info
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsHyakaten02Info
                        Int_LargeDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsKaguInfo
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsKaguInfo
                        Int_LargeDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsKashiInfo
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsKashiInfo
                        Int_LargeDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsGyousaiInfo
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsGyousaiInfo
                        Int_LargeDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsTypeCInfo
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsTypeCInfo
                        Int_LargeDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsTypeEInfo
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsTypeEInfo
                        Int_LargeDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsSportsInfo
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsSportsInfo
                        Int_LargeDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsTurnaroundInfo
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsTurnaroundInfo
                        Int_LargeDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsGaldenexInfo
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsGALDENEXInfo
                        Int_LargeDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsSagawaInfo
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsSagawaInfo
                        Int_LargeDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsSeinouInfo
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsSeinouInfo
                        Int_LargeDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsYubinInfo
                        Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount)) = TableNo.Tbl_GoodsYubinInfo
                        Int_LargeDenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack
                End Select

                ' Only tables that have a slip kind copy their used flag from the company info. In
                ' this loop that excludes only the common table.
                Select Case Int_LargeDenpyouKind
                    Case Is <> CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown
                        ' The flag is read from BlnCls_LargeDenpyouUsed, indexed by the kind
                        ' number. For example, the Kashi table takes element CInt(D_Kashi).
                        Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_TableCount)) = Mdl_Common.ClsPub_Table.MyCompanyInfo.BlnCls_LargeDenpyouUsed(CInt(Int_LargeDenpyouKind))
                End Select
                ' Runs for every table, including the common one, whose result the next Select
                ' ignores. The table number is converted to Integer before the call.
                Obj_CtrlInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(CInt(Cls_MainCtrlInfo.Int_TableNo(CInt(Int_Pg_TableCount))), Int64_NowDataRecodeNo)

                ' The common table gets no link item, so its list stays empty after the clear
                ' above.
                Select Case Int_Pg_TableCount
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsCommonInfo
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsHyakaten1Info
                        ' Stores the first item index returned for this table at record 0. Each
                        ' table case below does the same with its own lookup result.
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Int_Pg_TableCount)).Add(Obj_CtrlInfo.Items(0))
                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsHyakaten02Info
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Int_Pg_TableCount)).Add(Obj_CtrlInfo.Items(0))

                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsKaguInfo
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Int_Pg_TableCount)).Add(Obj_CtrlInfo.Items(0))

                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsKashiInfo
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Int_Pg_TableCount)).Add(Obj_CtrlInfo.Items(0))

                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsGyousaiInfo
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Int_Pg_TableCount)).Add(Obj_CtrlInfo.Items(0))

                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsTypeCInfo
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Int_Pg_TableCount)).Add(Obj_CtrlInfo.Items(0))

                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsTypeEInfo
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Int_Pg_TableCount)).Add(Obj_CtrlInfo.Items(0))

                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsSportsInfo
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Int_Pg_TableCount)).Add(Obj_CtrlInfo.Items(0))

                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsTurnaroundInfo
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Int_Pg_TableCount)).Add(Obj_CtrlInfo.Items(0))

                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsGaldenexInfo
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Int_Pg_TableCount)).Add(Obj_CtrlInfo.Items(0))

                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsSagawaInfo
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Int_Pg_TableCount)).Add(Obj_CtrlInfo.Items(0))

                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsYubinInfo
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Int_Pg_TableCount)).Add(Obj_CtrlInfo.Items(0))

                    Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsSeinouInfo
                        Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(CInt(Int_Pg_TableCount)).Add(Obj_CtrlInfo.Items(0))

                End Select
            Next Int_Pg_TableCount

            ' The writer is made only once. Init_InputInfo is called with Nothing and -1, -1 only
            ' at that first creation, not on later calls.
            If Cls_SystemTableWrite Is Nothing Then
                Cls_SystemTableWrite = New CYRIBEXSystemTableWrite()
                ' Starts the writer's input info with no target and both indexes at -1.
                Cls_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If

            Obj_Ctrl = Nothing
            Obj_Tab = Nothing

            ' The chain starts at the common table, so the first used kind links back to it.
            Int_Pg_PreTableCount = CYRIBEX_PG_CtrlTableInfo.Table_GoodsCommonInfo
            ' Both chain markers start at the common table before any kind table is added.
            Int_Pg_TableCount = CYRIBEX_PG_CtrlTableInfo.Table_GoodsCommonInfo


            ' Immediately replaced by the next assignment, so only the common table value is
            ' passed to the initialiser.
            Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_Unknown


            ' The common table is always set up, whatever kinds the company uses.
            Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsCommonInfo

            'sMain共通テーブル初期化
            Init_GoodsCommonInfoControl(Int_Pg_Table_s)

            ' Forced on because the first loop gives the common table no kind. Until this line its
            ' Bln_Used holds only False or its earlier value.
            Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True
            ' The common table becomes the link source for the first used kind table.
            Int_Pg_PreTableCount = Int_Pg_Table_s

            ' Txt_UseKind on TabCommonOther is the control that the first used kind table steps
            ' back to. It becomes that table's Cls_FirstBeforeCtrl.
            Obj_Ctrl = Txt_UseKind
            Obj_Tab = TabCommonOther

            '★★★使用している大口のコントロールに移動させる
            With Mdl_Common.ClsPub_Table.MyCompanyInfo
                ' Tables are chained in ascending index order of LargeDenpyouUsed, not in enum
                ' order of the tables. For example, with only Kagu and Kashi used, the chain runs
                ' common, Kagu, Kashi if the Kagu index is lower, each table pointing forward and
                ' back.
                For I = 0 To .LargeDenpyouUsed.Length - 1
                    If .LargeDenpyouUsed(I) = True Then
                        ' Unused kinds are skipped, so an unused table is left out of the chain
                        ' and its tab is never a focus target here.
                        Select Case I

                            ' Hyakaten adds two tables in a row, Hyakaten1 then Hyakaten02, linked
                            ' to each other as well as to their neighbours.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                                Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsHyakaten1Info
                                ' The table's Init method runs before its text boxes are looked up
                                ' for linking.
                                Init_GoodsHyakaten1InfoControl(Int_Pg_Table_s)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True
                                ' The previous table's forward exit is set to this table's
                                ' Hacchuusya text box, taken from the slot that GetUsedTextIndex
                                ' returns for that direction index.
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdG_Hyakaken011.Ctrl_Txt(NsdG_Hyakaken011.GetUsedTextIndex(NSDG_Hyakaken01.CYRIBEXDirectionIndex.NSDcHacchuusya))
                                ' The tab to show when focus leaves the previous table forward.
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabHyakkaten01

                                Int_Pg_TableCount = Int_Pg_Table_s
                                ' This table's backward exit is the previous table's Hinmei text
                                ' box, or Txt_UseKind if this is the first used table.
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Obj_Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Obj_Tab

                                ' Cleared before reuse. The values were already copied into the
                                ' control move info above.
                                Obj_Ctrl = Nothing
                                Obj_Tab = Nothing

                                ' This table's Hinmei text box becomes the backward target of the
                                ' next table linked.
                                Obj_Ctrl = NsdG_Hyakaken011.Ctrl_Txt(NsdG_Hyakaken011.GetUsedTextIndex(NSDG_Hyakaken01.CYRIBEXDirectionIndex.NSDcHinmei))
                                Obj_Tab = TabHyakkaten01

                                ' The second department store table is set up and linked straight
                                ' after the first.
                                Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsHyakaten02Info

                                Init_GoodsHyakaten02InfoControl(Int_Pg_Table_s)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True

                                ' Set explicitly to Hyakaten1 so that Hyakaten1's forward exit
                                ' points at Hyakaten02's Hacchuusya text box.
                                Int_Pg_PreTableCount = CYRIBEX_PG_CtrlTableInfo.Table_GoodsHyakaten1Info
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdG_Hyakaten021.Ctrl_Txt(NsdG_Hyakaten021.GetUsedTextIndex(NSDG_Hyakaten02.CYRIBEXDirectionIndex.NSDcHacchuusya))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabHyakkatenType2

                                Int_Pg_TableCount = Int_Pg_Table_s
                                ' Hyakaten02 steps back to Hyakaten1's Hinmei text box, held in
                                ' Obj_Ctrl since the steps above.
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Obj_Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Obj_Tab

                                Obj_Ctrl = Nothing
                                Obj_Tab = Nothing

                                Obj_Ctrl = NsdG_Hyakaten021.Ctrl_Txt(NsdG_Hyakaten021.GetUsedTextIndex(NSDG_Hyakaten02.CYRIBEXDirectionIndex.NSDcHinmei))
                                Obj_Tab = TabHyakkatenType2
                                ' After both department store tables, Hyakaten02 is the link
                                ' source for the next used kind.
                                Int_Pg_PreTableCount = Int_Pg_TableCount

                            ' Kagu follows the standard pattern: initialise, mark used, link the
                            ' previous table forward, link this table back, then become the
                            ' previous table.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                                Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsKaguInfo
                                Init_GoodsKaguInfoControl(Int_Pg_Table_s)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdG_Kagu1.Ctrl_Txt(NsdG_Kagu1.GetUsedTextIndex(NSDG_Kagu.CYRIBEXDirectionIndex.NSDcHacchuusya))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabKagu

                                Int_Pg_TableCount = Int_Pg_Table_s
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Obj_Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Obj_Tab

                                Obj_Ctrl = Nothing
                                Obj_Tab = Nothing

                                Obj_Ctrl = NsdG_Kagu1.Ctrl_Txt(NsdG_Kagu1.GetUsedTextIndex(NSDG_Kagu.CYRIBEXDirectionIndex.NSDcHinmei))
                                Obj_Tab = TabKagu
                                ' Moving the marker here lets the next used kind attach after
                                ' Kagu.
                                Int_Pg_PreTableCount = Int_Pg_TableCount

                            ' Kashi uses the same linking pattern with its NsdG_Kashi1 text boxes
                            ' and TabKashi.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                                Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsKashiInfo

                                Init_GoodsKashiInfoControl(Int_Pg_Table_s)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdG_Kashi1.Ctrl_Txt(NsdG_Kashi1.GetUsedTextIndex(NSDG_Kashi.CYRIBEXDirectionIndex.NSDcHacchuusya))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabKashi

                                Int_Pg_TableCount = Int_Pg_Table_s
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Obj_Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Obj_Tab

                                Obj_Ctrl = Nothing
                                Obj_Tab = Nothing

                                Obj_Ctrl = NsdG_Kashi1.Ctrl_Txt(NsdG_Kashi1.GetUsedTextIndex(NSDG_Kashi.CYRIBEXDirectionIndex.NSDcHinmei))
                                Obj_Tab = TabKashi
                                Int_Pg_PreTableCount = Int_Pg_TableCount

                            ' Gyousai uses the same linking pattern with NsdG_Gyousai1 and
                            ' TabGyousai.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                                Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsGyousaiInfo

                                Init_GoodsGyousaiInfoControl(Int_Pg_Table_s)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdG_Gyousai1.Ctrl_Txt(NsdG_Gyousai1.GetUsedTextIndex(NSDG_Gyousai.CYRIBEXDirectionIndex.NSDcHacchuusya))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabGyousai

                                Int_Pg_TableCount = Int_Pg_Table_s
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Obj_Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Obj_Tab

                                Obj_Ctrl = Nothing
                                Obj_Tab = Nothing

                                Obj_Ctrl = NsdG_Gyousai1.Ctrl_Txt(NsdG_Gyousai1.GetUsedTextIndex(NSDG_Gyousai.CYRIBEXDirectionIndex.NSDcHinmei))
                                Obj_Tab = TabGyousai
                                Int_Pg_PreTableCount = Int_Pg_TableCount

                            ' Type_C uses the same linking pattern with NsdG_TypeC1 and TabCType.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                                Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsTypeCInfo

                                Init_GoodsTypeCInfoControl(Int_Pg_Table_s)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdG_TypeC1.Ctrl_Txt(NsdG_TypeC1.GetUsedTextIndex(NSDG_TypeC.CYRIBEXDirectionIndex.NSDcHacchuusya))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabCType

                                Int_Pg_TableCount = Int_Pg_Table_s
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Obj_Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Obj_Tab

                                Obj_Ctrl = Nothing
                                Obj_Tab = Nothing

                                Obj_Ctrl = NsdG_TypeC1.Ctrl_Txt(NsdG_TypeC1.GetUsedTextIndex(NSDG_TypeC.CYRIBEXDirectionIndex.NSDcHinmei))
                                Obj_Tab = TabCType
                                Int_Pg_PreTableCount = Int_Pg_TableCount

                            ' Type_E uses the same linking pattern with NsdG_TypeE1 and TabEType.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                                Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsTypeEInfo

                                Init_GoodsTypeEInfoControl(Int_Pg_Table_s)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdG_TypeE1.Ctrl_Txt(NsdG_TypeE1.GetUsedTextIndex(NSDG_TypeE.CYRIBEXDirectionIndex.NSDcHacchuusya))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabEType

                                Int_Pg_TableCount = Int_Pg_Table_s
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Obj_Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Obj_Tab

                                Obj_Ctrl = Nothing
                                Obj_Tab = Nothing

                                Obj_Ctrl = NsdG_TypeE1.Ctrl_Txt(NsdG_TypeE1.GetUsedTextIndex(NSDG_TypeE.CYRIBEXDirectionIndex.NSDcHinmei))
                                Obj_Tab = TabEType
                                Int_Pg_PreTableCount = Int_Pg_TableCount

                            ' Sports uses the same linking pattern with NsdG_Sports1 and
                            ' TabSports.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                                Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsSportsInfo

                                Init_GoodsSportsInfoControl(Int_Pg_Table_s)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdG_Sports1.Ctrl_Txt(NsdG_Sports1.GetUsedTextIndex(NSDG_Sports.CYRIBEXDirectionIndex.NSDcHacchuusya))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabSports

                                Int_Pg_TableCount = Int_Pg_Table_s
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Obj_Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Obj_Tab

                                Obj_Ctrl = Nothing
                                Obj_Tab = Nothing

                                Obj_Ctrl = NsdG_Sports1.Ctrl_Txt(NsdG_Sports1.GetUsedTextIndex(NSDG_Sports.CYRIBEXDirectionIndex.NSDcHinmei))
                                Obj_Tab = TabSports
                                Int_Pg_PreTableCount = Int_Pg_TableCount

                            ' Turnaround uses the same linking pattern with NsdG_Turnaround1 and
                            ' TabTurnaround.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                                Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsTurnaroundInfo

                                Init_GoodsTurnaroundInfoControl(Int_Pg_Table_s)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdG_Turnaround1.Ctrl_Txt(NsdG_Turnaround1.GetUsedTextIndex(NSDG_Turnaround.CYRIBEXDirectionIndex.NSDcHacchuusya))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabTurnaround

                                Int_Pg_TableCount = Int_Pg_Table_s
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Obj_Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Obj_Tab

                                Obj_Ctrl = Nothing
                                Obj_Tab = Nothing

                                Obj_Ctrl = NsdG_Turnaround1.Ctrl_Txt(NsdG_Turnaround1.GetUsedTextIndex(NSDG_Turnaround.CYRIBEXDirectionIndex.NSDcHinmei))
                                Obj_Tab = TabTurnaround
                                Int_Pg_PreTableCount = Int_Pg_TableCount

                            ' An index of 9 matches this empty case before any case below. Select
                            ' Case stops at the first match, so nothing is set up or linked for
                            ' it.
                            Case 9

                            ' Galdenex uses the same linking pattern with NsdG_GALDENEX1 and
                            ' TabGaldenex.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                                Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsGaldenexInfo

                                Init_GoodsGaldenexInfoControl(Int_Pg_Table_s)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdG_GALDENEX1.Ctrl_Txt(NsdG_GALDENEX1.GetUsedTextIndex(NSDG_GALDENEX.CYRIBEXDirectionIndex.NSDcHacchuusya))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabGaldenex

                                Int_Pg_TableCount = Int_Pg_Table_s
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Obj_Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Obj_Tab

                                Obj_Ctrl = Nothing
                                Obj_Tab = Nothing

                                Obj_Ctrl = NsdG_GALDENEX1.Ctrl_Txt(NsdG_GALDENEX1.GetUsedTextIndex(NSDG_GALDENEX.CYRIBEXDirectionIndex.NSDcHinmei))
                                Obj_Tab = TabGaldenex
                                Int_Pg_PreTableCount = Int_Pg_TableCount

                            ' Sagawa uses the same linking pattern with NsdG_Sagawa1 and
                            ' TabSagawa.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa
                                Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsSagawaInfo

                                Init_GoodsSagawaInfoControl(Int_Pg_Table_s)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdG_Sagawa1.Ctrl_Txt(NsdG_Sagawa1.GetUsedTextIndex(NSDG_Sagawa.CYRIBEXDirectionIndex.NSDcHacchuusya))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabSagawa

                                Int_Pg_TableCount = Int_Pg_Table_s
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Obj_Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Obj_Tab

                                Obj_Ctrl = Nothing
                                Obj_Tab = Nothing

                                Obj_Ctrl = NsdG_Sagawa1.Ctrl_Txt(NsdG_Sagawa1.GetUsedTextIndex(NSDG_Sagawa.CYRIBEXDirectionIndex.NSDcHinmei))
                                Obj_Tab = TabSagawa
                                Int_Pg_PreTableCount = Int_Pg_TableCount

                            ' Seinou uses the same linking pattern with NsdG_Seinou1 and
                            ' TabSeinou.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou
                                Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsSeinouInfo

                                Init_GoodsSeinouInfoControl(Int_Pg_Table_s)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdG_Seinou1.Ctrl_Txt(NsdG_Seinou1.GetUsedTextIndex(NSDG_Seinou.CYRIBEXDirectionIndex.NSDcHacchuusya))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabSeinou

                                Int_Pg_TableCount = Int_Pg_Table_s
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Obj_Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Obj_Tab

                                Obj_Ctrl = Nothing
                                Obj_Tab = Nothing

                                Obj_Ctrl = NsdG_Seinou1.Ctrl_Txt(NsdG_Seinou1.GetUsedTextIndex(NSDG_Seinou.CYRIBEXDirectionIndex.NSDcHinmei))
                                Obj_Tab = TabSeinou
                                Int_Pg_PreTableCount = Int_Pg_TableCount

                            ' Yupack is served by the Yubin table. It uses the same linking
                            ' pattern with NsdG_Yubin1 and TabYuBin.
                            Case CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack
                                Int_Pg_Table_s = CYRIBEX_PG_CtrlTableInfo.Table_GoodsYubinInfo

                                Init_GoodsYubinInfoControl(Int_Pg_Table_s)
                                Cls_MainCtrlInfo.Bln_Used(CInt(Int_Pg_Table_s)) = True

                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextCtrl = NsdG_Yubin1.Ctrl_Txt(NsdG_Yubin1.GetUsedTextIndex(NSDG_Yubin.CYRIBEXDirectionIndex.NSDcHacchuusya))
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_PreTableCount)).Cls_CtrlMoveInfo.Cls_LastNextTabPage = TabYuBin

                                Int_Pg_TableCount = Int_Pg_Table_s
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Obj_Ctrl
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(Int_Pg_TableCount)).Cls_CtrlMoveInfo.Cls_FirstBeforeTabPage = Obj_Tab

                                Obj_Ctrl = Nothing
                                Obj_Tab = Nothing

                                Obj_Ctrl = NsdG_Yubin1.Ctrl_Txt(NsdG_Yubin1.GetUsedTextIndex(NSDG_Yubin.CYRIBEXDirectionIndex.NSDcHinmei))
                                Obj_Tab = TabYuBin
                                ' Whichever used table is processed last keeps the final Obj_Ctrl.
                                ' Its own Cls_LastNextCtrl is not set by this loop.
                                Int_Pg_PreTableCount = Int_Pg_TableCount

                        End Select
                    End If
                Next
            End With

            ' Base height for the price group box. Each layout branch below subtracts from it.
            Dim Int_HTanka As Integer = 0

            ' Heights produced below: 146 - 100 = 46 with no cost price column, 146 - 75 = 71 with
            ' only cost price slot 0, and 146 - 50 = 96 otherwise.
            Int_HTanka = 146
            '★★★ 金額グリーンボックスの位置と高さ調整
            If BlnCls_Found_GenTanka(0) = False Then
                '原単価１なし
                Lbl_1.Visible = False
                ' With no cost price row, the sale price text box moves up into the top slot at
                ' Left 101.
                With Txt_Tanka1
                    .Top = 3
                    .Left = 101
                End With
                With Lbl_Tanka
                    ' Labels sit 3 pixels below their text box tops to line up with the text.
                    .Top = Txt_Tanka1.Top + 3
                    .Text = "売単価 　　　："
                    .Left = 8
                End With
                With Txt_Irisuu1
                    ' The quantity row is stacked 5 pixels under the sale price box. With Top 3
                    ' and a box height of h, it lands at h + 8.
                    .Top = (Txt_Tanka1.Top + Txt_Tanka1.Height) + 5
                    ' Made as wide as the sale price box so the two rows line up.
                    .Width = Txt_Tanka1.Width
                    .Left = 101
                End With
                With Lbl_Irisuu
                    .Top = Txt_Irisuu1.Top + 3
                    .Text = "入数　　　　　："
                    .Left = 8
                End With
                ' Two rows remain, so the box shrinks to 46. This branch is also taken when no
                ' kind is used at all.
                GB_Tanka.Height = Int_HTanka - 100
            ElseIf BlnCls_Found_GenTanka(1) = False Then
                '原単価１のみ
                Lbl_1.Visible = False
                ' Only cost price slot 0 is set here, for example with Hyakaten, Kagu, Type_C or
                ' Turnaround alone, so three rows are stacked from the top.
                With Txt_GenTanka1
                    .Top = 3
                    .Left = 101
                End With
                With Lbl_GenTanka1
                    .Top = Txt_GenTanka1.Top + 3
                    .Text = "原単価　　　 ："
                    .Left = 8
                End With
                With Txt_Tanka1
                    ' The sale price row goes 5 pixels under the cost price row.
                    .Top = (Txt_GenTanka1.Top + Txt_GenTanka1.Height) + 5
                    .Left = 101
                End With
                With Lbl_Tanka
                    .Top = Txt_Tanka1.Top + 3
                    .Text = "売単価　　　 ："
                    .Left = 8
                End With
                With Txt_Irisuu1
                    ' The quantity row goes 5 pixels under the sale price row, making three rows
                    ' in all.
                    .Top = (Txt_Tanka1.Top + Txt_Tanka1.Height) + 5
                    .Width = Txt_Tanka1.Width
                    .Left = 101
                End With
                With Lbl_Irisuu
                    .Top = Txt_Irisuu1.Top + 3
                    .Text = "入数 　　　　 ："
                    .Left = 8
                End With
                ' Three rows fit in 71.
                GB_Tanka.Height = Int_HTanka - 75
            Else
                ' Reached only when cost price slot 1 is set, which in this method means Kashi is
                ' used. Control positions are left as they were and the box is 96 high.
                GB_Tanka.Height = Int_HTanka - 50
            End If

            ' Shown by default. The sale price slot 1 check below hides it again when that column
            ' is absent.
            Lbl_TankaIrisuu.Visible = True
            ' NsdShape1 first copies NsdShape2's width. It is overwritten with 259 if sale price
            ' slot 1 is unused.
            NsdShape1.Width = NsdShape2.Width

            ' Must follow the height change above, because the tax panel is placed 5 pixels below
            ' the group box's new bottom edge.
            P_Tax.Top = GB_Tanka.Top + GB_Tanka.Height + 5


            '原単価1,2,3の表示非表示
            Lbl_GenTanka2.Visible = False
            ' Labels for cost price slots 2 to 5 are hidden every time. The loop below never shows
            ' labels 2 and 3 again.
            Lbl_GenTanka3.Visible = False
            Lbl_GenTanka4.Visible = False
            Lbl_GenTanka5.Visible = False

            Dim T As Integer

            '★★★ 各単価を使用可、不可に設定(※ｺﾝﾄﾛｰﾙのVisible、Enabledプロパティに注意.相反する)
            For T = 0 To 4
                ' Only columns whose flag is False are changed. Columns flagged True keep whatever
                ' visibility and enabled state they already had.
                If BlnCls_Found_GenTanka(T) = False Then
                    Select Case T
                        Case 0
                            ' Inside this branch the flag is always False, so each assignment here
                            ' hides or disables its control.
                            Lbl_GenTanka1.Visible = BlnCls_Found_GenTanka(T)
                            Txt_GenTanka1.Visible = BlnCls_Found_GenTanka(T)
                            Txt_GenTanka1.Enabled = BlnCls_Found_GenTanka(T)
                        Case 1
                            ' The label stays hidden whatever the flag, as the earlier block
                            ' already set it.
                            Lbl_GenTanka2.Visible = False '不使用なので
                            Txt_GenTanka2.Visible = BlnCls_Found_GenTanka(T)
                            Txt_GenTanka2.Enabled = BlnCls_Found_GenTanka(T)
                        Case 2
                            Lbl_GenTanka3.Visible = False '不使用なので
                            Txt_GenTanka3.Visible = BlnCls_Found_GenTanka(T)
                            Txt_GenTanka3.Enabled = BlnCls_Found_GenTanka(T)
                        Case 3
                            ' This method never sets slots 3 and 4 to True, so column 4 and 5
                            ' controls are always hidden and disabled here.
                            Lbl_GenTanka4.Visible = BlnCls_Found_GenTanka(T)
                            Txt_GenTanka4.Visible = BlnCls_Found_GenTanka(T)
                            Txt_GenTanka4.Enabled = BlnCls_Found_GenTanka(T)
                        Case 4
                            Lbl_GenTanka5.Visible = BlnCls_Found_GenTanka(T)
                            Txt_GenTanka5.Visible = BlnCls_Found_GenTanka(T)
                            Txt_GenTanka5.Enabled = BlnCls_Found_GenTanka(T)
                    End Select
                End If
                ' Sale price columns are checked separately, so a kind such as Gyousai can keep a
                ' sale price column while its cost price column is hidden.
                If BlnCls_Found_Tanka(T) = False Then
                    Select Case T
                        Case 0
                            ' Hiding slot 0 also hides its quantity, unit-per-quantity and shape
                            ' controls, removing the whole first sale price column.
                            Lbl_1.Visible = BlnCls_Found_Tanka(T)
                            Txt_Tanka1.Visible = BlnCls_Found_Tanka(T)
                            Txt_Tanka1.Enabled = BlnCls_Found_Tanka(T)
                            Txt_Irisuu1.Visible = BlnCls_Found_Tanka(T)
                            Txt_Irisuu1.Enabled = BlnCls_Found_Tanka(T)
                            Txt_TankaIrisuu1.Visible = BlnCls_Found_Tanka(T)
                            Txt_TankaIrisuu1.Enabled = BlnCls_Found_Tanka(T)
                            NsdShape1.Visible = BlnCls_Found_Tanka(T)
                        Case 1
                            Lbl_2.Visible = BlnCls_Found_Tanka(T)
                            Txt_Tanka2.Visible = BlnCls_Found_Tanka(T)
                            Txt_Tanka2.Enabled = BlnCls_Found_Tanka(T)
                            Txt_Irisuu2.Visible = BlnCls_Found_Tanka(T)
                            Txt_Irisuu2.Enabled = BlnCls_Found_Tanka(T)
                            Lbl_TankaIrisuu2.Visible = BlnCls_Found_Tanka(T)
                            Txt_TankaIrisuu2.Visible = BlnCls_Found_Tanka(T)
                            Txt_TankaIrisuu2.Enabled = BlnCls_Found_Tanka(T)
                            NsdShape2.Visible = BlnCls_Found_Tanka(T)
                            ' Always True here, because the outer check already found this flag
                            ' False.
                            If BlnCls_Found_Tanka(T) = False Then
                                Lbl_TankaIrisuu.Visible = False
                                ' Without column 2, the shared caption is hidden and
                                ' NsdShape1 takes a fixed width of 259 in place of the
                                ' NsdShape2 width copied above.
                                NsdShape1.Width = 259
                            End If
                        Case 2
                            ' Columns 3 to 5 are hidden as a whole set: label, price, quantity,
                            ' per-quantity fields and shape.
                            Lbl_3.Visible = BlnCls_Found_Tanka(T)
                            Txt_Tanka3.Visible = BlnCls_Found_Tanka(T)
                            Txt_Tanka3.Enabled = BlnCls_Found_Tanka(T)
                            Txt_Irisuu3.Visible = BlnCls_Found_Tanka(T)
                            Txt_Irisuu3.Enabled = BlnCls_Found_Tanka(T)
                            Lbl_TankaIrisuu3.Visible = BlnCls_Found_Tanka(T)
                            Txt_TankaIrisuu3.Visible = BlnCls_Found_Tanka(T)
                            Txt_TankaIrisuu3.Enabled = BlnCls_Found_Tanka(T)
                            NsdShape3.Visible = BlnCls_Found_Tanka(T)
                        Case 3
                            Lbl_4.Visible = BlnCls_Found_Tanka(T)
                            Txt_Tanka4.Visible = BlnCls_Found_Tanka(T)
                            Txt_Tanka4.Enabled = BlnCls_Found_Tanka(T)
                            Txt_Irisuu4.Visible = BlnCls_Found_Tanka(T)
                            Txt_Irisuu4.Enabled = BlnCls_Found_Tanka(T)
                            Lbl_TankaIrisuu4.Visible = BlnCls_Found_Tanka(T)
                            Txt_TankaIrisuu4.Visible = BlnCls_Found_Tanka(T)
                            Txt_TankaIrisuu4.Enabled = BlnCls_Found_Tanka(T)
                            NsdShape4.Visible = BlnCls_Found_Tanka(T)
                        Case 4
                            Lbl_5.Visible = BlnCls_Found_Tanka(T)
                            Txt_Tanka5.Visible = BlnCls_Found_Tanka(T)
                            Txt_Tanka5.Enabled = BlnCls_Found_Tanka(T)
                            Txt_Irisuu5.Visible = BlnCls_Found_Tanka(T)
                            Txt_Irisuu5.Enabled = BlnCls_Found_Tanka(T)
                            Lbl_TankaIrisuu5.Visible = BlnCls_Found_Tanka(T)
                            Txt_TankaIrisuu5.Visible = BlnCls_Found_Tanka(T)
                            Txt_TankaIrisuu5.Enabled = BlnCls_Found_Tanka(T)
                            NsdShape5.Visible = BlnCls_Found_Tanka(T)
                    End Select
                End If

            Next

            '取引先CDさえいれば、特定の住所抽出（マスタ登録される）ができるらしいので、そのコントロールにカーソルを持たせる
            For J = Cls_LastInputTextBoxCheck.Length - 1 To 0 Step -1
                ' Is Nothing = False means the slot holds a text box. Searching from the top down
                ' picks the filled entry with the highest table index. If every slot is Nothing,
                ' Cls_LastInputTextBox keeps its earlier value.
                If Cls_LastInputTextBoxCheck(J) Is Nothing = False Then
                    ' The first hit ends the search, so entries with lower table indexes are
                    ' ignored.
                    Cls_LastInputTextBox = Cls_LastInputTextBoxCheck(J)
                    Exit For
                End If
            Next

            ' Runs last, and only when nothing above threw, because the Catch skips it.
            Init_End_StdControl()

        Catch ex As Exception

        End Try

    End Sub


End Class
