' Builds the input wiring for a deposit slip form from system-table metadata.
' InitControl_NyukinDenpyou sizes one array of NSDTextBox wrappers for the header and for every
' detail row. It binds each header field and each row field to the form's text boxes, labels,
' buttons and function keys. It then registers the focus-move order. All results go into the
' NSD_DenpyouKindCtrlInfo passed ByRef. Header boxes take the first slots and detail rows follow.
' The move-order pass recomputes slots with the same formula, so it must run after both loops.
' SetObjCtrol tracks the current group box for label linking. Set_ZipButton configures a text box
' to turn a postal code into an address.
Imports SyneLin

Partial Public Class SFrm_NyukinMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' コントロール関連の初期化
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票情報</param>
    Private Sub InitControl_NyukinDenpyou(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        ' The Catch below is empty. An exception at any step ends the method silently and leaves
        ' whatever was built up to that point in ClsRef_DKind.
        Try

            'システムテーブルを見て、必要な部品を作成していく
            'まずは、テーブルの最大数を求めテキストボックスの最大数を求める

            Dim IntTmp_TableIndex As Integer = 0

            Dim IntLoop_Count1 As Integer

            ' The header and detail tables drive the two loops. The footer uses Tbl_Unknown, but
            ' its counts are still queried and its text-box count still enters the total slot
            ' count.
            Dim TableNo_Header As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_NyukinDenpyou
            Dim TableNo_Meisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_NyukinMeisai
            Dim TableNo_Footer As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            '初期化時は文字色を黒にする。
            InitCtrol_SetForeColorBlack(Me.GB_Denpyou)
            InitCtrol_SetForeColorBlack(Me.GB_Customer)
            InitCtrol_SetForeColorBlack(Me.GB_Meisai)
            InitCtrol_SetForeColorBlack(Me.GB_SaikenInfo)
            InitCtrol_SetForeColorBlack(Me.Btn_Help_NCustomer)
            InitCtrol_SetForeColorBlack(Me.Btn_Write_NCustomer)

            ' One ArrayList slot per field position: 11 for the header, matching Cases 0 to 10,
            ' and 8 for a detail row, matching Cases 0 to 7. A list is created only for positions
            ' that hold a text box. Indexing past these bounds throws and is swallowed by the
            ' outer Catch.
            Dim ClsTmp_AddChangeGetTextBoxList(10) As ArrayList

            Dim ClsTmp_MeisaiAddChangeGetTextBoxList(7) As ArrayList

            Dim IntTmp_HeaderMaxCount As Integer = 0

            Dim IntTmp_MeisaiMaxCount As Integer = 0

            Dim IntTmp_FooterMaxCount As Integer = 0

            ' Style_TextBoxCount counts only text-box fields. These counts size the wrapper array
            ' and set each detail row's slot stride.
            IntTmp_HeaderMaxCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Header, IntTmp_TableIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntTmp_MeisaiMaxCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Meisai, IntTmp_TableIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntTmp_FooterMaxCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Footer, IntTmp_TableIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim IntTmp_HeaderMaxIndex As Integer = 0    '見出し部の最大数（ヘッダー＋ボディー＋フッター）

            Dim IntTmp_MeisaiMaxIndex As Integer = 0    '明細部の最大数（ヘッダー＋ボディー＋フッター）

            Dim IntTmp_FooterMaxIndex As Integer = 0    'フッター部の最大数（ヘッダー＋ボディー＋フッター）

            ' Style_All gives the highest field position of every kind. The loops walk positions 0
            ' to this value inclusive, so each loop visits MaxIndex + 1 positions.
            IntTmp_HeaderMaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Header, IntTmp_TableIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntTmp_MeisaiMaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Meisai, IntTmp_TableIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntTmp_FooterMaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Footer, IntTmp_TableIndex, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' For each table, Items maps a field position to its text-box slot, and the
            ' TableCtrlIndex info gives the per-position index lists used below.
            Dim ClsTmp_TableField_Header As NSDSystemTableWrite.NSDTableItemInputInfo = ClsPub_SystemTableWrite(TableNo_Header, IntTmp_TableIndex)
            Dim ClsTmp_TableCtrlIndexInfo_Header As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(TableNo_Header, IntTmp_TableIndex)
            Dim ClsTmp_TableField_Meisai As NSDSystemTableWrite.NSDTableItemInputInfo = ClsPub_SystemTableWrite(TableNo_Meisai, IntTmp_TableIndex)
            Dim ClsTmp_TableCtrlIndexInfo_Meisai As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(TableNo_Meisai, IntTmp_TableIndex)
            Dim ClsTmp_TableField_Footer As NSDSystemTableWrite.NSDTableItemInputInfo = ClsPub_SystemTableWrite(TableNo_Footer, IntTmp_TableIndex)
            Dim ClsTmp_TableCtrlIndexInfo_Footer As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(TableNo_Footer, IntTmp_TableIndex)

            ' One slot per header text box, one per text box in every detail row, and one per
            ' footer text box. With header 9, detail 7, 5 rows and footer 2, this gives 9 + 35 + 2
            ' = 46 slots, indexed 0 to 45.
            IntLoop_Count1 = IntTmp_HeaderMaxCount + (IntTmp_MeisaiMaxCount * Me.IntCls_MaxMeisaiCount) + IntTmp_FooterMaxCount


            ' ReDim without Preserve discards any wrappers from an earlier call. Cls_TextBoxList,
            ' however, is only created when missing, so repeated calls keep appending to the
            ' existing list.
            ReDim ClsRef_DKind.Cls_TextBox(IntLoop_Count1 - 1)

            If ClsRef_DKind.Cls_TextBoxList Is Nothing = True Then
                ClsRef_DKind.Cls_TextBoxList = New ArrayList
            End If

            '見出しからコントロール作っていく。

            Dim IntLoop_Count2 As Integer = 0

            Dim ObjTmp_GroupBox As Object = Nothing

            Dim IntTmp_StdIndex As Integer = 0

            ' The list has HeaderMaxIndex + 1 entries, one per header field position. Positions
            ' that are not text boxes stay 0.
            ReDim ClsRef_DKind.Int_HeaderTextIndexList(IntTmp_HeaderMaxIndex)
            ' Three entries. Only entries 0 and 1 are filled below, by the deposit day and by the
            ' second date field.
            ReDim ClsRef_DKind.IntCls_SetDay2_TextBoxIndex(2)

            ' Prepares calculation group 0. The header total (Case 8) and each detail amount
            ' (detail Case 4) are later registered against this same group.
            Init_Calc_HeaderInfo(ClsRef_DKind, 0)

            ' Walks header field positions 0 to HeaderMaxIndex. Every path that continues must
            ' increment IntLoop_Count2 itself, or the loop would not advance.
            Do
                If IntLoop_Count2 > IntTmp_HeaderMaxIndex Then
                    Exit Do
                End If

                ' Checkbox and other non-text fields get no wrapper and no slot here. They are
                ' handled only in the move-order pass.
                If ClsTmp_TableField_Header.Items(IntLoop_Count2).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    IntLoop_Count2 += 1
                    Continue Do
                End If

                If ClsTmp_AddChangeGetTextBoxList(IntLoop_Count2) Is Nothing = True Then
                    ClsTmp_AddChangeGetTextBoxList(IntLoop_Count2) = New ArrayList
                End If

                ' The slot comes from the table's index map, not from the loop position. Wrappers
                ' can therefore sit in a different order than the field positions.
                Dim IntTmp_SetIndex As Integer = ClsTmp_TableCtrlIndexInfo_Header.Items(IntLoop_Count2)

                Dim BlnTmp_Skip As Boolean = False

                ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex) = New NSDTextBox

                Me.InitControl_OneTextBox(ClsRef_DKind, IntTmp_SetIndex, IntLoop_Count2, IntTmp_TableIndex)

                Dim ClsTmp_TableInfo As New NSD_PG_CtrlInfo.NSD_PG_TableInfo

                '処理毎に作成位置を考慮する
                ClsTmp_TableInfo.TableNo = TableNo_Header
                ClsTmp_TableInfo.TIndex = IntTmp_SetIndex
                ' IntTmp_StdIndex is still 0 here, so every header box records 0. The detail loop
                ' later overwrites this variable per row.
                ClsTmp_TableInfo.StdIndex = IntTmp_StdIndex

                ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex).TableInfo = ClsTmp_TableInfo

                ' Records where each header field position ended up in Cls_TextBox, so a position
                ' can be turned into a slot later.
                ClsRef_DKind.Int_HeaderTextIndexList(IntLoop_Count2) = IntTmp_SetIndex

                Select Case IntLoop_Count2
                    Case 0
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Me.Txt_JisyaDenpyouNo
                            .SetLabel = Me.Lbl_DenpyouNo
                            ' ObjTmp_GroupBox keeps its value between iterations. Cases 8 to 10 do
                            ' not set it, so they reuse whatever group box the previous bound case
                            ' left.
                            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Denpyou)
                            .LostFocusDataChange = True

                        End With
                        ' Remembers the slot of the company slip number box so other code can
                        ' reach it without searching.
                        ClsRef_DKind.IntCls_JisyaDenpyouNo_TextBoxIndex = IntTmp_SetIndex

                    Case 1
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Me.Txt_NyukinDay
                            .SetLabel = Me.Lbl_NyukinDay
                            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Customer)
                            Me.Set_DateButton(ClsRef_DKind, IntTmp_SetIndex, Me.Btn_Help_NyukinDay)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), Cls_FKey.Int_Key_HELPList)
                        End With
                        ' The deposit day is stored both as the single day box and as entry 0 of
                        ' the two-date list.
                        ClsRef_DKind.IntCls_SetDay_TextBoxIndex = IntTmp_SetIndex
                        ClsRef_DKind.IntCls_SetDay2_TextBoxIndex(0) = IntTmp_SetIndex
                    Case 2
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Me.Txt_NyukinPDay
                            .SetLabel = Me.Lbl_NyukinPDay
                            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Customer)
                            Me.Set_DateButton(ClsRef_DKind, IntTmp_SetIndex, Me.Btn_Help_NyukinPDay)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), Cls_FKey.Int_Key_HELPList)
                        End With
                        ClsRef_DKind.IntCls_SetDay2_TextBoxIndex(1) = IntTmp_SetIndex

                    Case 3
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Me.Txt_NCustomer
                            .SetLabel = Me.Lbl_NCustomer
                            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Customer)
                            ' Links the customer code to the customer master's help list and write
                            ' buttons. It passes the deposit slip table as the calling table.
                            Set_HelpList(ClsRef_DKind, IntTmp_SetIndex, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, Me.Btn_Help_NCustomer, Me.Btn_Write_NCustomer, True, True, NSDSystemTable.TableNo.Tbl_NyukinDenpyou)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), Cls_FKey.Int_Key_HELPList)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), Cls_FKey.Int_Key_ShowWritePg)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), Cls_FKey.Int_Key_Delete)
                        End With
                    Case 4
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Me.Txt_N_Name
                            ' The customer name box is read-only and shares the customer label. It
                            ' is filled from the code field rather than typed.
                            .SetTextBox.ReadOnly = True
                            .SetLabel = Me.Lbl_NCustomer
                            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Customer)
                        End With

                    Case 5
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Txt_Tantousya
                            .SetLabel = Me.Lbl_Tantousya
                            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Customer)
                            Set_HelpList(ClsRef_DKind, IntTmp_SetIndex, NSDSystemTable.TableNo.Tbl_Tantousya, Btn_Help_Tantousya, Btn_Write_Tantousya, True, True, NSDSystemTable.TableNo.Tbl_Unknown)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), Cls_FKey.Int_Key_HELPList)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), Cls_FKey.Int_Key_ShowWritePg)
                            ' Links the person-in-charge code to its master using the
                            ' STYLE_READ_AND_SELECT_CTRL_NOTHING_CLEAR setting style. The name box
                            ' in Case 6 is read-only.
                            SetLinkSettingStyle(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo.NSD_PG_TEXT_LINK_SETTING_STYLE.STYLE_READ_AND_SELECT_CTRL_NOTHING_CLEAR)
                        End With
                    Case 6
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Txt_TantousyaName
                            .SetTextBox.ReadOnly = True
                            .SetLabel = Me.Lbl_Tantousya
                            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Customer)
                        End With
                    Case 7
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Txt_Memo
                            .SetLabel = Me.Lbl_Memo
                            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Customer)
                        End With

                    Case 8
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Me.Txt_H_TotalMoney
                            ' The total shows with thousands separators in the "#,0" format, and
                            ' its value is mirrored to Lbl_TotalKin.
                            .SetEqualValueLabel = Me.Lbl_TotalKin
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            .MoneyChangeFormat = "#,0"
                        End With

                        ' Registers this box as the total of calculation group 0. Detail amount
                        ' boxes added to the same group feed it.
                        Init_Calc_SetHeaderTotalTextInfo(ClsRef_DKind, 0, ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex))

                    ' Positions 9 and 10 get only a text box, with no label, keys or format
                    ' settings.
                    Case 9
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Me.Txt_H_MeisaiID
                        End With

                    Case 10
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Me.Txt_H_WriteDate
                        End With

                    ' Any text-box field past position 10 ends the header loop. The wrapper just
                    ' created stays in Cls_TextBox but is not bound, listed or processed further,
                    ' and no later header position is visited.
                    Case Else
                        Exit Do

                End Select

                ' For header boxes, visibility simply follows Enabled, and the visible flag
                ' returned through BlnTmp_Visible is ignored. The detail loop uses that flag
                ' instead.
                Dim BlnTmp_Visible As Boolean = True
                With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex).SetTextBox
                    .Enabled = ClsPub_SystemTableWrite.IsDenpyouInputTextBox(TableNo_Header, IntLoop_Count2, 0, BlnTmp_Visible, -1)
                    .Visible = .Enabled
                End With

                ' Associates the current group box with the wrapper, so the group's appearance can
                ' follow the box's state.
                If ObjTmp_GroupBox Is Nothing = False Then
                    ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex).AddLabelCtrl(ObjTmp_GroupBox, False)
                End If


                ' Applies the remaining per-field settings from the header table's field info for
                ' this position.
                InitControl_OneTextBoxItem(ClsRef_DKind, IntTmp_SetIndex, IntLoop_Count2, ClsTmp_TableField_Header, BlnTmp_Skip)

                ' Cls_TextBoxList is filled in creation order: header first, then detail rows.
                ' Slot order in Cls_TextBox may differ.
                ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex))

                InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex))

                IntLoop_Count2 += 1

            Loop

            ' Runs once after all header boxes exist, passing the per-position lists and the
            ' header index map.
            Set_AddChangeGetTextBox(ClsRef_DKind, ClsTmp_AddChangeGetTextBoxList, ClsTmp_TableCtrlIndexInfo_Header)


            'ヘッダーから参照するIndexを計算する。

            IntLoop_Count2 = IntTmp_HeaderMaxIndex + 1


            Dim IntLoop_Count3 As Integer = 0

            Dim IntLoop_Count4 As Integer = 0

            ' Rows 0 to IntCls_MaxMeisaiCount and positions 0 to MeisaiMaxIndex. The loop below
            ' fills rows 0 to IntCls_MaxMeisaiCount - 1.
            ReDim ClsRef_DKind.Int_MeisaiTextIndexList(IntCls_MaxMeisaiCount, IntTmp_MeisaiMaxIndex)

            ClsRef_DKind.Cls_MeisaiInfo = New NSD_DenpyoDataInfo.NSD_DenpyouMeisaiCtrlInfo(IntCls_MaxMeisaiCount)
            ' All detail fields start with the detail group box. Cases 2 to 6 set it again, and
            ' Cases 0, 1 and 7 reuse it.
            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Meisai)

            Do
                ' IntLoop_Count2 starts at HeaderMaxIndex + 1, so the loop runs (MeisaiMaxIndex +
                ' 1) × rows times. With HeaderMaxIndex 10, MeisaiMaxIndex 7 and 5 rows, it runs
                ' from 11 to 50, which is 8 positions × 5 rows.
                If IntLoop_Count2 > IntTmp_HeaderMaxIndex + (IntTmp_MeisaiMaxIndex + 1) * Me.IntCls_MaxMeisaiCount Then
                    Exit Do
                End If

                ' IntLoop_Count3 is the position within a row and IntLoop_Count4 is the row
                ' number. The wrap check comes before the skip test, so skipped positions also
                ' advance rows correctly.
                If IntLoop_Count3 > IntTmp_MeisaiMaxIndex Then
                    IntLoop_Count3 = 0
                    IntLoop_Count4 += 1
                End If

                If ClsTmp_TableField_Meisai.Items(IntLoop_Count3).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    IntLoop_Count2 += 1
                    IntLoop_Count3 += 1
                    Continue Do
                End If

                If ClsTmp_MeisaiAddChangeGetTextBoxList(IntLoop_Count3) Is Nothing = True Then
                    ClsTmp_MeisaiAddChangeGetTextBoxList(IntLoop_Count3) = New ArrayList
                End If

                ' Row slots start right after the header slots and are MeisaiMaxCount apart. With
                ' slot 2, HeaderMaxCount 9, MeisaiMaxCount 7 and row 1, this gives 2 + 9 + 7 = 18.
                Dim IntTmp_SetIndex As Integer = ClsTmp_TableCtrlIndexInfo_Meisai.Items(IntLoop_Count3)

                IntTmp_SetIndex += IntTmp_HeaderMaxCount + (IntTmp_MeisaiMaxCount * IntLoop_Count4)

                Dim BlnTmp_Skip As Boolean = False

                ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex) = New NSDTextBox

                Me.InitControl_OneTextBox(ClsRef_DKind, IntTmp_SetIndex, IntLoop_Count3, IntTmp_TableIndex)

                ' Position 0 is normally the first text box of each row. Every box of that row
                ' then records its slot as StdIndex. If position 0 is not a text box, the previous
                ' row's value carries over.
                Select Case IntLoop_Count3
                    Case 0
                        IntTmp_StdIndex = IntTmp_SetIndex

                End Select

                Dim ClsTmp_TableInfo As New NSD_PG_CtrlInfo.NSD_PG_TableInfo

                '処理毎に作成位置を考慮する
                ClsTmp_TableInfo.TableNo = TableNo_Meisai
                ClsTmp_TableInfo.TIndex = IntTmp_SetIndex
                ClsTmp_TableInfo.StdIndex = IntTmp_StdIndex

                ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex).TableInfo = ClsTmp_TableInfo

                ' Maps a row and position to its slot, for code that addresses detail boxes by
                ' row.
                ClsRef_DKind.Int_MeisaiTextIndexList(IntLoop_Count4, IntLoop_Count3) = IntTmp_SetIndex

                Select Case IntLoop_Count3
                    Case 0
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Cls_InputMeisai(IntLoop_Count4).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.IndexNo)
                        End With
                        ' Marks where each row starts, in both slot and wrapper, within the detail
                        ' info. Case 7 marks where the row ends.
                        ClsRef_DKind.Cls_MeisaiInfo.SetStartText(IntLoop_Count4, IntTmp_SetIndex, ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex))
                    Case 1
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Cls_InputMeisai(IntLoop_Count4).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.GyouNo)
                        End With

                        ' Registers the row's line number box with the detail info.
                        ClsRef_DKind.Cls_MeisaiInfo.SetGyouNoText(IntLoop_Count4, ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex))

                    Case 2
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Cls_InputMeisai(IntLoop_Count4).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.KBn)
                            Dim ArrObjTmp_Ctrl(0) As Windows.Forms.TextBox
                            ArrObjTmp_Ctrl(0) = Cls_InputMeisai(IntLoop_Count4).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.KBnText)
                            ' The division code carries its text box as an extra target, so a
                            ' looked-up name lands in the same row.
                            .SetOtherTextBoxs = ArrObjTmp_Ctrl
                            .SetLabel = Me.Lbl_M_Kbn
                            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Meisai)
                            Set_HelpList(ClsRef_DKind, IntTmp_SetIndex, NSDSystemTable.TableNo.Tbl_NyuukinStyle, Cls_InputMeisai(IntLoop_Count4).Ctrl_Btn(GalvoDex.NSDInputLine.NSDButtonIndex.KBnHelp), Cls_InputMeisai(IntLoop_Count4).Ctrl_Btn(GalvoDex.NSDInputLine.NSDButtonIndex.KBnWrite), True, True, NSDSystemTable.TableNo.Tbl_NyukinMeisai)
                            SetLinkSettingStyle(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo.NSD_PG_TEXT_LINK_SETTING_STYLE.STYLE_READ_AND_SELECT_CTRL_NOTHING_CLEAR)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), Cls_FKey.Int_Key_HELPList)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), Cls_FKey.Int_Key_ShowWritePg)

                            SetFKey(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), Cls_FKey.Int_Key_Delete)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), Cls_FKey.Int_Key_INSERT)
                        End With
                        ' The division code is registered as the first box a user types into in
                        ' the row, after the number and line boxes.
                        ClsRef_DKind.Cls_MeisaiInfo.SetInputStartText(IntLoop_Count4, ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex))
                    Case 3

                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Cls_InputMeisai(IntLoop_Count4).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.KBnText)
                            .SetLabel = Me.Lbl_M_Kbn
                            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Meisai)
                        End With

                    Case 4
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Cls_InputMeisai(IntLoop_Count4).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.Kin)
                            .SetLabel = Me.Lbl_M_Money
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            .MoneyChangeFormat = "#,0"
                            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Meisai)
                        End With

                        ' Adds this row's amount to calculation group 0, the same group whose
                        ' total box was set in header Case 8.
                        Init_Calc_SetHeaderAddItemTextInfo(ClsRef_DKind, 0, ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex))

                    Case 5
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Cls_InputMeisai(IntLoop_Count4).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.TegataDay)
                            .SetLabel = Me.Lbl_M_TegataDay
                            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Meisai)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex), Cls_FKey.Int_Key_HELPList)
                            ' Attaches the row's own bill-date button to this row's date box.
                            Set_DateButton(ClsRef_DKind, IntTmp_SetIndex, Cls_InputMeisai(IntLoop_Count4).Ctrl_Btn(GalvoDex.NSDInputLine.NSDButtonIndex.Tegata))
                        End With

                    Case 6
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Cls_InputMeisai(IntLoop_Count4).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.MeisaiMemo)
                            .SetLabel = Me.Lbl_M_Memo
                            SetObjCtrol(ObjTmp_GroupBox, Me.GB_Meisai)
                        End With
                    Case 7
                        With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex)
                            .SetTextBox = Cls_InputMeisai(IntLoop_Count4).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.IndexNoMeisai)
                            ' Records the row's last box, closing the span opened by SetStartText
                            ' in Case 0.
                            ClsRef_DKind.Cls_MeisaiInfo.SetEndText(IntLoop_Count4, IntTmp_SetIndex, ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex))
                        End With

                    ' A text-box field past position 7 ends the detail loop early, leaving later
                    ' rows unbuilt.
                    Case Else
                        Exit Do

                End Select


                Dim BlnTmp_Visible As Boolean = True
                With ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex).SetTextBox
                    .Enabled = ClsPub_SystemTableWrite.IsDenpyouInputTextBox(TableNo_Meisai, IntLoop_Count3, 0, BlnTmp_Visible, -1)
                    ' Unlike the header, visibility uses the flag returned ByRef, so a detail box
                    ' can be disabled yet still shown.
                    .Visible = BlnTmp_Visible
                End With

                If ObjTmp_GroupBox Is Nothing = False Then
                    ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex).AddLabelCtrl(ObjTmp_GroupBox, False)
                End If


                InitControl_OneTextBoxItem(ClsRef_DKind, IntTmp_SetIndex, IntLoop_Count3, ClsTmp_TableField_Meisai, BlnTmp_Skip)

                ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex))

                InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(IntTmp_SetIndex))

                IntLoop_Count2 += 1
                IntLoop_Count3 += 1

            Loop

            ' Runs once after all rows exist, with the detail per-position lists and the detail
            ' index map.
            Set_AddChangeGetTextBox(ClsRef_DKind, ClsTmp_MeisaiAddChangeGetTextBoxList, ClsTmp_TableCtrlIndexInfo_Meisai)


            ' The move info and control list are created only when missing, so a second call adds
            ' to the existing ones.
            If ClsRef_DKind.Cls_CtrlMoveInfo Is Nothing = True Then
                ClsRef_DKind.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
            End If

            If ClsRef_DKind.Cls_CtrlList Is Nothing = True Then
                ClsRef_DKind.Cls_CtrlList = New ArrayList
            End If

            ' A single settings object is reused for every move entry. Any field not assigned in
            ' an iteration keeps the value from the previous entry.
            Dim ClsTmp_CtrlInfo As New NSD_PG_DenpyouCtrlSettingInfo

            ClsTmp_CtrlInfo.Cls_DKind = ClsRef_DKind

            ' Fetches the focus-move order for the deposit style. Each entry names a header or
            ' detail field position.
            Dim ClsTmp_MoveInfoList As NSDControlMove.NSD_CM_MoveInfo_List = ClsPub_SystemTableWrite.DenpyouMeisaiMoveInfo(NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin, IntTmp_TableIndex)

            Dim IntLoop_Count5 As Integer

            ' Counters are indexed by detail slot, so each slot must stay within 0 to
            ' MeisaiMaxIndex.
            Dim ArrIntTmp_GyouNo(IntTmp_MeisaiMaxIndex) As Integer   '行NO金額区切計算用 0なら始めの明細処理なので、０以外は明細２つ目以降となるため比較処理をする

            For IntLoop_Count5 = 0 To ClsTmp_MoveInfoList.List.Length - 1

                Dim ClsTmp_FieldData As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                Dim ClsTmp_MoveInfo As NSDControlMove.NSD_CM_MoveInfo = ClsTmp_MoveInfoList.List(IntLoop_Count5)

                Dim ClsTmp_TableNoIndex As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

                Dim IntTmp_SetInputIndex As Integer = ClsTmp_MoveInfo.IntCls_IndexNo

                ' Styles other than header or detail leave Tbl_Unknown as the table to look the
                ' field up in.
                Select Case ClsTmp_MoveInfo.IntCls_HeaderMeisaiStyle
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                        ClsTmp_TableNoIndex = NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                        ClsTmp_TableNoIndex = NSDSystemTable.TableNo.Tbl_NyukinMeisai
                End Select

                ' Fills ClsTmp_FieldData ByRef with the field's metadata, including its control
                ' kind and skip group.
                ClsPub_SystemTableWrite.GetTableFieldName(ClsTmp_TableNoIndex, IntTmp_SetInputIndex, ClsTmp_FieldData, IntTmp_TableIndex)

                Dim IntTmp_GyouNo As Integer = 0

                With ClsTmp_CtrlInfo

                    Dim IntTmp_CtrlIndex As Integer = 0

                    Select Case ClsTmp_MoveInfo.IntCls_HeaderMeisaiStyle
                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header

                            IntTmp_CtrlIndex = ClsTmp_TableCtrlIndexInfo_Header.Items(IntTmp_SetInputIndex)
                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                            IntTmp_CtrlIndex = ClsTmp_TableCtrlIndexInfo_Meisai.Items(IntTmp_SetInputIndex)
                            ArrIntTmp_GyouNo(IntTmp_CtrlIndex) += 1
                            IntTmp_GyouNo = ArrIntTmp_GyouNo(IntTmp_CtrlIndex)
                            ' The nth time a detail field appears in the move list is taken as
                            ' row n, so the index is slot + HeaderMaxCount + (n - 1) *
                            ' MeisaiMaxCount. With slot 4, HeaderMaxCount 11,
                            ' MeisaiMaxCount 8 and the third occurrence this gives 4 + 11 + 16
                            ' = 31. This agrees with the slot built in the row loop.
                            IntTmp_CtrlIndex = IntTmp_CtrlIndex + IntTmp_HeaderMaxCount + ((ArrIntTmp_GyouNo(IntTmp_CtrlIndex) - 1) * IntTmp_MeisaiMaxCount)
                    End Select

                    ' Only text boxes and checkboxes set a style and an index. Any other kind
                    ' keeps the previous entry's style and index on the reused object.
                    Select Case ClsTmp_FieldData.Int_ControlKind
                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                            .Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                            .Int_TxtBoxIndex = IntTmp_CtrlIndex
                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                            .Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                            .Int_CheckBoxIndex = IntTmp_CtrlIndex
                    End Select

                    ' No tab page is used on this form, and the skip group comes from the table
                    ' field.
                    .Ctrl_TabPage = Nothing
                    .Int_SkipGroupNo = ClsTmp_FieldData.Int_SkipGroupNo
                    .Int_SIndex = ClsTmp_MoveInfo.IntCls_IndexNo
                End With
                ' Copies how many moves follow this entry, and stores the full move entry
                ' alongside it.
                ClsTmp_CtrlInfo.Int_AfterMoveCount1 = ClsTmp_MoveInfo.IntCls_AfterMoveCount

                ClsTmp_CtrlInfo.Cls_CM_MInfo = ClsTmp_MoveInfo

                ' Header entries pass line number 0. Detail entries pass their 1-based line
                ' number.
                InitControl_SetDenpyouCtrlInfo(ClsTmp_CtrlInfo, ClsTmp_FieldData, IntTmp_GyouNo)

            Next

            ' Builds the skip list only after every entry is registered, since skip groups span
            ' entries.
            ClsTmp_CtrlInfo.Cls_DKind.Cls_CtrlMoveInfo.SetSkipList()


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Replaces the caller's reference (ObjTmp_GroupBox) with the given control, so later code in
    ''' the loop sees the new group box.
    ''' </summary>
    Private Sub SetObjCtrol(ByRef ObjRef_Object As Object, ByRef ObjRef_Ctrl As Object)
        Try
            ObjRef_Object = Nothing
            ObjRef_Object = ObjRef_Ctrl
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 郵便番号変換をセット
    ''' </summary>
    ''' <param name="ClsRef_DKind">対象コントロール情報</param>
    ''' <param name="IntVal_SetIndex">テキストボックスのインデックス</param>
    ''' <param name="IntVal_Index">テキストボックスIndex</param>
    ''' <param name="ClsRef_AddChangeGetTextBoxList">検索時に使うIndex情報</param>
    ''' <param name="ClsVal_TableCtrlIndexInfo">テーブル情報</param>
    ''' <param name="BlnRef_ButtonImageSkip">ボタンイメージを無しに設定するか？</param>
    ''' <param name="ClsVal_DateButton">郵便番号変換に使うボタン情報</param>
    ''' <param name="ClsVal_SetOtherTextBox">設定したいテキストボックス情報</param>
    Private Sub Set_ZipButton(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_Index As Integer, ByRef ClsRef_AddChangeGetTextBoxList() As ArrayList, ByVal ClsVal_TableCtrlIndexInfo As NSDSystemTableWrite.NSDTableItemIndexInfo, ByRef BlnRef_ButtonImageSkip As Boolean, ByVal ClsVal_DateButton As System.Windows.Forms.Button, ByVal ClsVal_SetOtherTextBox As System.Windows.Forms.TextBox)
        ' Turns the text box at IntVal_SetIndex into a postal-code field. Its button converts the
        ' code into an address written to ClsVal_SetOtherTextBox.
        Try
            With ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)
                .SetOtherTextBox = ClsVal_SetOtherTextBox
                .AddLabelCtrl(ClsVal_DateButton, True)
                .SetButton = ClsVal_DateButton
                .RunButton = NSDTextBox.NSD_TEXT_BUTTON.RUN_CHANGE_ZIP_TO_ADDRESS
                ' The button only runs the conversion: help is off, and the other text is
                ' overwritten even when the code is empty.
                .RunButtonHelpOnOff = False
                .ChangeOtherTextString = True
                .ChangeOtherTextNotInputString = True
                .LostFocusDataChange = True
                ' The list at IntVal_Index must already exist. Both loops create one for each
                ' text-box position. A missing list throws, and the error is swallowed below.
                ClsRef_AddChangeGetTextBoxList(IntVal_Index).Add(IntVal_Index)


                ' Tells the caller through ByRef that this button got its own role, so it should
                ' not receive the default button image.
                BlnRef_ButtonImageSkip = True
            End With
        Catch ex As Exception

        End Try

    End Sub

End Class
