' Builds the input-control layer for the Kagu sales slip: one NSDTextBox wrapper for each text-box
' field of the slip table and of every detail row, each bound to a form text box, label, help list
' or calendar button. The single method reads field counts, control kinds and control-index maps
' from ClsPub_SystemTableWrite for store number 3, then makes three passes. The first pass covers
' header and footer fields by field number, the second covers detail fields row by row, and the
' third covers the focus-move entries from the system table's move list. Results build up in the
' ByRef slip-kind object (Cls_TextBox, Cls_TextBoxList, index lists, tax money indexes,
' Cls_CtrlMoveInfo) and in form fields such as the Cls_KaguEigyousyoList dialog's code and name
' boxes. The passes must run in this order: the move pass relies on the header text count and
' control-index maps from the earlier passes, and SetSkipList runs only after every move entry is
' registered.
Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "コントロール作成処理"
    ''' <summary>
    ''' Everything is written into ClsRef_DKind. If an exception occurs, the Catch at the end shows
    ''' its message and returns, so the wrappers built up to that point stay in place.
    ''' </summary>
    Private Sub InitControl_Kagu(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        Try
            '店舗番号
            Dim Local_TenpoNo As Integer = 3
            '枝番号
            Dim Local_EdaBan As Integer = 0
            '伝票検索区分
            Dim IntLocal_DSearchKind As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            ' Detail fields come from the sales detail table, and their counts and control-index
            ' map drive the per-row pass below.
            Dim IntLocal_MSearchKind As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' Footer counts and input info are looked up under Tbl_Unknown. The footer fields
            ' themselves are wired in the header pass as field numbers 15 to 34 of the slip table.
            Dim IntLocal_N_DSearchKind As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            'コントロール情報を取得
            Dim ClsLocal_HCExclusive As RalmeLia.NSDD_Head_Kagu = NsdD_Head_Kagu1
            ' One detail container per row. The array length becomes Int_MaxMeisaiCount, and row n
            ' of the detail pass takes its form text boxes from element n.
            Dim ClsLocal_MCExclusive() As RalmeLia.NSDD_Meisai_Kagu = Cls_InputMeisai_Kagu

            '伝票データクラス.最大明細数を設定
            ClsRef_DKind.Int_MaxMeisaiCount = ClsLocal_MCExclusive.Length

            ' Footer container. The header pass takes footer text boxes, labels and calendar
            ' buttons from it by footer SyneLinIndex.
            Dim ClsLocal_FCExclusive As RalmeLia.NSDD_Footer_Kagu = NsdD_Footer_Kagu1

            '伝票区分別 加工情報を取得
            Dim ClsLocal_PgDenpyouSettingInfo As New ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
            ' A fresh settings object is kept when the slip has no known header kind. Otherwise
            ' the system info entry for that kind replaces it, and the header pass writes its
            ' day-field indexes into whichever object is held here.
            Dim IntLocal_HeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = ClsRef_DKind.Get_DenpyouHeaderKind()
            If IntLocal_HeaderKind <> NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown Then
                ClsLocal_PgDenpyouSettingInfo = ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(IntLocal_HeaderKind)
            End If

            '枠コントロールにフォーユーザーカラーを設定
            Call InitCtrol_SetForeColorBlack(GB_Kagu)
            Call InitCtrol_SetForeColorBlack(GB_Head_Kagu)
            Call InitCtrol_SetForeColorBlack(GB_Meisai_Kagu)
            Call InitCtrol_SetForeColorBlack(GB_Footer_Kagu)


            ' Indexed by header field number 0 to 34, the same range the header Select Case
            ' handles. An empty list is created for each text-box field, and the array goes to
            ' Set_AddChangeGetTextBox after the pass.
            Dim ClsLocal_HList(34) As ArrayList
            ' Same arrangement for detail field numbers 0 to 22, matching the detail Select Case.
            ' One list per field number serves all rows.
            Dim ClsLocal_MList(22) As ArrayList

            '----------------------------------------
            '伝票部のテキストボックスを作成する
            '----------------------------------------

            Dim IntLocal_HFieldMaxStdCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_DSearchKind, Local_TenpoNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Style_TextBoxCount gives how many text-box slots the header, each detail row and the
            ' footer take. These counts size the wrapper array and space the detail rows within
            ' it.
            Dim IntLocal_MFieldMaxStdCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_MSearchKind, Local_TenpoNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLocal_FFieldMaxStdCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_N_DSearchKind, Local_TenpoNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' Style_All counts every field, text box or not. These counts bound the field-number
            ' loops, which step over fields of other control kinds.
            Dim IntLocal_HMaxFieldCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_DSearchKind, Local_TenpoNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLocal_MMaxFieldCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_MSearchKind, Local_TenpoNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntLocal_FMaxFieldCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_N_DSearchKind, Local_TenpoNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' Input info gives each field's control kind. The TableCtrlIndex map turns a field
            ' number into its slot among the text boxes, so a wrapper's array index comes from
            ' this map rather than from the field number.
            Dim ClsLocal_HInputInfo As NSDSystemTableWrite.NSDTableItemInputInfo = ClsPub_SystemTableWrite(IntLocal_DSearchKind, Local_TenpoNo)
            Dim IntLocal_HTableCtrlIndex As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(IntLocal_DSearchKind, Local_TenpoNo)
            Dim ClsLocal_MInputInfo As NSDSystemTableWrite.NSDTableItemInputInfo = ClsPub_SystemTableWrite(IntLocal_MSearchKind, Local_TenpoNo)
            Dim IntLocal_MTableCtrlIndex As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(IntLocal_MSearchKind, Local_TenpoNo)
            Dim ClsLocal_FInputInfo As NSDSystemTableWrite.NSDTableItemInputInfo = ClsPub_SystemTableWrite(IntLocal_N_DSearchKind, Local_TenpoNo)
            Dim IntLocal_FTableCtrlIndex As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(IntLocal_N_DSearchKind, Local_TenpoNo)

            ' Total slots are the header, plus one detail block per row, plus the footer. For
            ' example, 30 header and 20 detail text boxes with 5 rows and 0 footer text boxes give
            ' 30 + 20 × 5 + 0 = 130, so the array spans 0 to 129.
            Dim IntLocal_AllMaxCount As Integer = IntLocal_HFieldMaxStdCount + (IntLocal_MFieldMaxStdCount * IntCls_MaxMeisaiGyouCount(Local_TenpoNo)) + IntLocal_FFieldMaxStdCount


            ' ReDim without Preserve drops any wrappers from an earlier call. Cls_TextBoxList
            ' below is created only when it is missing, so on a repeat call the new wrappers are
            ' appended to the existing list.
            ReDim ClsRef_DKind.Cls_TextBox(0 To IntLocal_AllMaxCount - 1)

            If ClsRef_DKind.Cls_TextBoxList Is Nothing Then
                ClsRef_DKind.Cls_TextBoxList = New ArrayList
            End If

            Dim IntLocal_Count As Integer = 0

            ' ObjLocal_LabelList is not cleared between fields in either pass, so whatever one
            ' field leaves in it is still there for the next field's AddLabelCtrl. The correction
            ' label list is cleared per field in the header pass only.
            Dim ObjLocal_LabelList As Object = Nothing
            Dim ObjLocal_TeiseiSuuLabelList As Object = Nothing
            ' This stays 0 through the header pass, so every header and footer wrapper gets
            ' StdIndex 0. The detail pass moves it to each row's first wrapper.
            Dim IntLocal_StdIndex As Integer = 0

            Dim ClsLocal_SelectKeyCodes() As Keys
            Dim BlnLocal_LostFocusDataChange As Boolean

            'フォーカス制御
            ReDim ClsRef_DKind.Int_HeaderTextIndexList(0 To IntLocal_HMaxFieldCount)
            ' These three day slots belong to the slip object. The header pass writes its day
            ' indexes into the settings object's own SetDay2 array, not into these.
            ReDim ClsRef_DKind.IntCls_SetDay2_TextBoxIndex(2)

            Call Init_Calc_HeaderInfo(ClsRef_DKind, 0)

            ' Header pass over field numbers 0 to HMaxFieldCount inclusive. Only text-box fields
            ' build a wrapper; fields of other kinds just advance the counter. The field number
            ' picks the role in the Select Case, and each wrapper is stored at its mapped slot.
            Do While True
                '検索時メニュー区分の最大フィールド数まで初期化するまで処理
                If IntLocal_Count > IntLocal_HMaxFieldCount Then Exit Do

                'コントロールの型がテキストボックスの場合
                If ClsLocal_HInputInfo.Items(IntLocal_Count).Int_ControlKind = NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then

                    ' Each header text-box field gets its own empty list before
                    ' Set_AddChangeGetTextBox receives the array.
                    If ClsLocal_HList(IntLocal_Count) Is Nothing Then
                        ClsLocal_HList(IntLocal_Count) = New ArrayList
                    End If

                    'インデックスを取得
                    Dim IntLocal_HeaderIndex As Integer = IntLocal_HTableCtrlIndex.Items(IntLocal_Count)
                    ' Passed as False to InitControl_OneTextBoxItem for every header field.
                    Dim BlnLocal_ReadOnlyFlg As Boolean = False

                    ' The wrapper is created and given its table settings before the role-specific
                    ' controls are attached below.
                    ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex) = New NSDTextBox()
                    Call InitControl_OneTextBox(ClsRef_DKind, IntLocal_HeaderIndex, IntLocal_Count, Local_TenpoNo, NSDSystemTable.TableNo.Tbl_UriageDenpyou)

                    ' TableInfo records the table, the wrapper slot and the row-start slot.
                    ' StdIndex is 0 here for all header and footer fields.
                    Dim ClsLocal_PgInfo As New NSD_PG_CtrlInfo.NSD_PG_TableInfo
                    ClsLocal_PgInfo.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    ClsLocal_PgInfo.TIndex = IntLocal_HeaderIndex
                    ClsLocal_PgInfo.StdIndex = IntLocal_StdIndex
                    ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex).TableInfo = ClsLocal_PgInfo

                    ' Int_HeaderTextIndexList has HMaxFieldCount + 1 entries, one per field number
                    ' the loop visits, and maps each header field number to its wrapper slot.
                    ' Entries for non-text-box field numbers stay 0 after the ReDim.
                    ClsRef_DKind.Int_HeaderTextIndexList(IntLocal_Count) = IntLocal_HeaderIndex

                    ' These are per-field selectors. A header SyneLinIndex routes the field
                    ' through the header-container block after the Select Case, and a footer
                    ' SyneLinIndex routes it through the footer block. When both stay -1, the case
                    ' has wired its controls itself. The money flag, format and correction label
                    ' list are reset here so they do not carry over from the previous field.
                    Dim IntLocal_CalcInputHeaderNo As RalmeLia.NSDD_Head_Kagu.SyneLinIndex = -1
                    Dim ClsLocal_FooterKagu As RalmeLia.NSDD_Footer_Kagu.SyneLinIndex = -1
                    Dim IntLocal_SelectCmbIndex As Integer = -1
                    ClsLocal_SelectKeyCodes = Nothing
                    Dim BlnLocal_NotWriteCodeFlg As Boolean = False
                    BlnLocal_LostFocusDataChange = False
                    Dim StKanmaFormat As String = Nothing
                    ObjLocal_TeiseiSuuLabelList = Nothing

                    '処理区分ごとに作成
                    Select Case IntLocal_Count
                        ' Field 0 is the slip's own number, and its slot is saved in
                        ' IntCls_JisyaDenpyouNo_TextBoxIndex. Fields 0 to 2 set the not-write-code
                        ' flag, which InitControl_SetCommonTextBoxInfo receives at the end of the
                        ' iteration.
                        Case 0

                            With ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex)
                                .SetTextBox = Txt_JisyaDenpyouNo
                                .SetLabel = Lbl_DenpyouNo
                                Call SetObjCtrol(ObjLocal_LabelList, GB_Denpyou)
                                .LostFocusDataChange = True
                            End With

                            ClsRef_DKind.IntCls_JisyaDenpyouNo_TextBoxIndex = IntLocal_HeaderIndex


                            BlnLocal_NotWriteCodeFlg = True
                        Case 1

                            With ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex)
                                .SetTextBox = Txt_Customer
                                .SetLabel = Lbl_Customer
                                Call SetObjCtrol(ObjLocal_LabelList, GB_Customer)
                                .LostFocusDataChange = True
                                ' BlnCls_SetCustomerHelpList is a form-level flag, so the customer
                                ' help list and its three function keys are set up together only
                                ' on the first call. Later calls take the Else branch.
                                If BlnCls_SetCustomerHelpList = False Then
                                    Call Set_HelpList(ClsRef_DKind, IntLocal_HeaderIndex,
                                                      NSDSystemTable.TableNo.Tbl_CustomerCommonInfo,
                                                      NSDSystemTable.TableNo.Tbl_Unknown,
                                                      Btn_Help_Customer,
                                                      Btn_Write_Customer,
                                                      True,
                                                      True,
                                                      NSDSystemTable.TableNo.Tbl_Unknown,
                                                      False)
                                    Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex), Cls_FKey.Int_Key_HELPList)
                                    Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex), Cls_FKey.Int_Key_ShowWritePg)
                                    Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex), Cls_FKey.Int_Key_Delete)
                                    BlnCls_SetCustomerHelpList = True

                                Else 'すでに得意先検索がセットされていた場合

                                    ' Later calls repeat the help-list settings with True as the
                                    ' last argument and register no function keys.
                                    Call Set_HelpList(ClsRef_DKind, IntLocal_HeaderIndex,
                                                      NSDSystemTable.TableNo.Tbl_CustomerCommonInfo,
                                                      NSDSystemTable.TableNo.Tbl_Unknown,
                                                      Btn_Help_Customer,
                                                      Btn_Write_Customer,
                                                      True,
                                                      True,
                                                      NSDSystemTable.TableNo.Tbl_Unknown,
                                                      True)

                                End If

                            End With
                            BlnLocal_NotWriteCodeFlg = True
                        ' The customer name field shares the customer label and group box with
                        ' field 1.
                        Case 2

                            With ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex)
                                .SetTextBox = Txt_CustomerName
                                .SetLabel = Lbl_Customer
                                Call SetObjCtrol(ObjLocal_LabelList, GB_Customer)
                            End With
                            BlnLocal_NotWriteCodeFlg = True
                        ' Fields 3 and 4 only choose a header control; the shared header block
                        ' after the Select Case attaches the text box and label.
                        Case 3

                            IntLocal_CalcInputHeaderNo = RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_SeikyuDay


                        Case 4
                            IntLocal_CalcInputHeaderNo = RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_SyohinHaiSoDay
                        ' Field 5 (Kind_Kagu_NounyuDay) gets a calendar button and the help-list
                        ' key. Its slot becomes the settings object's SetDay index and SetDay2
                        ' slot 0.
                        Case 5

                            IntLocal_CalcInputHeaderNo = RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_NounyuDay

                            Call Set_DateButton(ClsRef_DKind, IntLocal_HeaderIndex, ClsLocal_HCExclusive.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_Calendar, RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_NounyuDay))

                            ClsLocal_PgDenpyouSettingInfo.IntCls_SetDay_TextBoxIndex = IntLocal_HeaderIndex

                            ClsLocal_PgDenpyouSettingInfo.IntCls_SetDay2_TextBoxIndex(0) = IntLocal_HeaderIndex
                            ' Int_SeikyuTaisyouDay and Int_TaxTaisyouDay pick which date field is
                            ' checked: 0 picks this field, 1 picks field 23, and for tax 2 picks
                            ' field 24. For example, Int_TaxTaisyouDay = 1 skips both Ifs here,
                            ' and field 23 stores its slot in Int_TaxCheckDayIndex.
                            If ClsLocal_PgDenpyouSettingInfo.Int_SeikyuTaisyouDay = 0 Then
                                ClsLocal_PgDenpyouSettingInfo.Int_SeikyuCheckDayIndex = IntLocal_HeaderIndex
                            End If
                            If ClsLocal_PgDenpyouSettingInfo.Int_TaxTaisyouDay = 0 Then
                                ClsLocal_PgDenpyouSettingInfo.Int_TaxCheckDayIndex = IntLocal_HeaderIndex
                            End If

                            Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex), Cls_FKey.Int_Key_HELPList)

                        ' Fields 6 to 8 and 10 to 14 only choose a header control; the shared
                        ' header block does the wiring.
                        Case 8

                            IntLocal_CalcInputHeaderNo = RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_KokyakuCode

                        ' Field 9 is wired entirely in this case: text box, the name box as its
                        ' extra target, the list dialog, help button and label. Setting the
                        ' selector back to -1 afterwards keeps the shared header block from
                        ' overwriting these settings.
                        Case 9
                            IntLocal_CalcInputHeaderNo = RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_EigyousyoCode

                            With ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex)
                                .SetTextBox = ClsLocal_HCExclusive.Ctrl_Txt(IntLocal_CalcInputHeaderNo)
                                If IntLocal_SelectCmbIndex <> -1 Then
                                    .SetComboBox = ClsLocal_HCExclusive.Ctrl_Cmb(IntLocal_SelectCmbIndex)
                                    .SelectKeyCodes = ClsLocal_SelectKeyCodes
                                End If
                                .LostFocusDataChange = True


                                Dim ClsLocal_TextBoxs(0 To 0) As TextBox
                                ClsLocal_TextBoxs(0) = ClsLocal_HCExclusive.Ctrl_Txt(RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_EigyousyoName)

                                ' The extra target is the Kind_Kagu_EigyousyoName box, the same
                                ' form control that field 10 binds to.
                                .SetOtherTextBoxs = ClsLocal_TextBoxs
                                .SetDialogForm = Cls_KaguEigyousyoList
                                .SetButton = ClsLocal_HCExclusive.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_Help, RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_EigyousyoCode)
                                .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList
                                .SetLabel = ClsLocal_HCExclusive.Ctrl_Label(IntLocal_CalcInputHeaderNo)
                                Call SetObjCtrol(ObjLocal_LabelList, GB_Head_Kagu)
                            End With

                            ' The dialog's CodeTextBox is set here and again in the second Select
                            ' Case after the shared blocks.
                            Cls_KaguEigyousyoList.CodeTextBox = ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex)
                            IntLocal_CalcInputHeaderNo = -1

                            Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex), Cls_FKey.Int_Key_HELPList)
                            Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex), Cls_FKey.Int_Key_ShowWritePg)

                        Case 10
                            IntLocal_CalcInputHeaderNo = RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_EigyousyoName

                        Case 11
                            IntLocal_CalcInputHeaderNo = RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_SyohinHaiSoCode
                        Case 6
                            IntLocal_CalcInputHeaderNo = RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_TDFC_Code
                        Case 7
                            IntLocal_CalcInputHeaderNo = RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_YosyaCode
                        Case 12
                            IntLocal_CalcInputHeaderNo = RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_Zip
                        Case 13
                            IntLocal_CalcInputHeaderNo = RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_Address1
                        Case 14
                            IntLocal_CalcInputHeaderNo = RalmeLia.NSDD_Head_Kagu.SyneLinIndex.Kind_Kagu_Address2
                        ' Fields 15 to 34 are numbered in the slip table, but their controls live
                        ' in the footer container, so they go through the footer block.
                        Case 15
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_GoodsSu
                        Case 16
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_TeiseiGoodsSu
                        ' Fields 17 to 22 also place their own footer label in the correction
                        ' label list, which AddLabelCtrl attaches to the wrapper after the shared
                        ' blocks.
                        Case 17
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_Suu
                            Call SetObjCtrol(ObjLocal_TeiseiSuuLabelList, Lbl_Kagu_Suu)
                        Case 18
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_TeiseiSuu
                            Call SetObjCtrol(ObjLocal_TeiseiSuuLabelList, Lbl_Kagu_TeiseiSuu)
                        ' Money fields 19 to 22 turn on comma display in whole-number format and
                        ' change-on-lost-focus. They record their slots as the header tax money
                        ' indexes: 1_1 and 1_2 for GenkaKin and its Teisei form, 2_1 and 2_2 for
                        ' BaikaKin and its Teisei form.
                        Case 19
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_GenkaKin
                            BlnLocal_LostFocusDataChange = True
                            StKanmaFormat = "#,0"
                            ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_1 = IntLocal_HeaderIndex
                            Call SetObjCtrol(ObjLocal_TeiseiSuuLabelList, Lbl_Kagu_GenkaKin)
                        Case 20
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_TeiseiGenkaKin
                            BlnLocal_LostFocusDataChange = True
                            StKanmaFormat = "#,0"
                            ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_2 = IntLocal_HeaderIndex
                            Call SetObjCtrol(ObjLocal_TeiseiSuuLabelList, Lbl_Kagu_TeiseiGenkaKin)

                        Case 21
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_BaikaKin
                            BlnLocal_LostFocusDataChange = True
                            StKanmaFormat = "#,0"
                            ClsRef_DKind.IntCls_HeaderTaxMoneyIndex2_1 = IntLocal_HeaderIndex
                            Call SetObjCtrol(ObjLocal_TeiseiSuuLabelList, Lbl_Kagu_BaikaKin)
                        Case 22
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_TeiseiBaikaKin
                            BlnLocal_LostFocusDataChange = True
                            StKanmaFormat = "#,0"
                            ClsRef_DKind.IntCls_HeaderTaxMoneyIndex2_2 = IntLocal_HeaderIndex
                            Call SetObjCtrol(ObjLocal_TeiseiSuuLabelList, Lbl_Kagu_TeiseiBaikaKin)
                        ' Field 23 gets a calendar button and fills SetDay2 slot 1. It becomes the
                        ' Seikyu or Tax check day when Int_SeikyuTaisyouDay or Int_TaxTaisyouDay
                        ' is 1.
                        Case 23
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_KosugiDay
                            Call Set_DateButton(ClsRef_DKind, IntLocal_HeaderIndex, ClsLocal_FCExclusive.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_Calendar, RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_KosugiDay))

                            ClsLocal_PgDenpyouSettingInfo.IntCls_SetDay2_TextBoxIndex(1) = IntLocal_HeaderIndex

                            If ClsLocal_PgDenpyouSettingInfo.Int_SeikyuTaisyouDay = 1 Then
                                ClsLocal_PgDenpyouSettingInfo.Int_SeikyuCheckDayIndex = IntLocal_HeaderIndex
                            End If
                            If ClsLocal_PgDenpyouSettingInfo.Int_TaxTaisyouDay = 1 Then
                                ClsLocal_PgDenpyouSettingInfo.Int_TaxCheckDayIndex = IntLocal_HeaderIndex
                            End If

                            Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex), Cls_FKey.Int_Key_HELPList)
                        ' Field 24 gets a calendar button and is stored as Int_SeikyuDayIndex
                        ' whatever the settings hold. It becomes the Tax check day only when
                        ' Int_TaxTaisyouDay is 2.
                        Case 24
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_TesuryoDay
                            Call Set_DateButton(ClsRef_DKind, IntLocal_HeaderIndex, ClsLocal_FCExclusive.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_Calendar, RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_TesuryoDay))
                            ClsLocal_PgDenpyouSettingInfo.Int_SeikyuDayIndex = IntLocal_HeaderIndex

                            If ClsLocal_PgDenpyouSettingInfo.Int_TaxTaisyouDay = 2 Then
                                ClsLocal_PgDenpyouSettingInfo.Int_TaxCheckDayIndex = IntLocal_HeaderIndex
                            End If

                            Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex), Cls_FKey.Int_Key_HELPList)
                        ' Fields 25 to 30 record their slots as the three GenkaKin and three
                        ' BaikaKin tax indexes. Unlike fields 19 to 22, they get no comma format.
                        Case 25
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_GenkaKin_1
                            ClsRef_DKind.IntCls_Header_TaxGenkaKin1_Index = IntLocal_HeaderIndex
                        Case 26
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_GenkaKin_2
                            ClsRef_DKind.IntCls_Header_TaxGenkaKin2_Index = IntLocal_HeaderIndex
                        Case 27
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_GenkaKin_3
                            ClsRef_DKind.IntCls_Header_TaxGenkaKin3_Index = IntLocal_HeaderIndex
                        Case 28
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_BaikaKin_1
                            ClsRef_DKind.IntCls_Header_TaxBaikaKin1_Index = IntLocal_HeaderIndex
                        Case 29
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_BaikaKin_2
                            ClsRef_DKind.IntCls_Header_TaxBaikaKin2_Index = IntLocal_HeaderIndex
                        Case 30
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_BaikaKin_3
                            ClsRef_DKind.IntCls_Header_TaxBaikaKin3_Index = IntLocal_HeaderIndex
                        Case 31
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_WarimasiCode
                        Case 32
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_TotalTesuryoKin

                        Case 33
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_SiireTesuuryou

                        Case 34
                            ClsLocal_FooterKagu = RalmeLia.NSDD_Footer_Kagu.SyneLinIndex.Kind_Kagu_DenpyouBikou
                        ' A text-box field numbered above 34 ends the header pass at once. Its
                        ' wrapper has already been created and run through InitControl_OneTextBox,
                        ' but it is not added to Cls_TextBoxList.
                        Case Else
                            Exit Do
                    End Select

                    'データが設定されていればテキストボックスを追加
                    If IntLocal_CalcInputHeaderNo <> -1 Then
                        'テキストボックスをセット
                        With ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex)
                            ' Shared header block: controls come from the header container by the
                            ' chosen SyneLinIndex, with GB_Head_Kagu as the label group box.
                            .SetTextBox = ClsLocal_HCExclusive.Ctrl_Txt(IntLocal_CalcInputHeaderNo)
                            If IntLocal_SelectCmbIndex <> -1 Then
                                .SetComboBox = ClsLocal_HCExclusive.Ctrl_Cmb(IntLocal_SelectCmbIndex)
                                .SelectKeyCodes = ClsLocal_SelectKeyCodes
                            End If
                            .SetLabel = ClsLocal_HCExclusive.Ctrl_Label(IntLocal_CalcInputHeaderNo)
                            ' The money flag is never set on this path, because fields 19 to 22
                            ' use the footer block. Here MoneySetKanma is False and the format is
                            ' Nothing.
                            .MoneySetKanma = BlnLocal_LostFocusDataChange
                            .MoneyChangeFormat = StKanmaFormat

                            ' LostFocusDataChange is only switched on here, never off.
                            If BlnLocal_LostFocusDataChange = True Then
                                .LostFocusDataChange = True
                            End If

                            'ラベルをセット
                            Call SetObjCtrol(ObjLocal_LabelList, GB_Head_Kagu)
                        End With
                    ElseIf ClsLocal_FooterKagu <> -1 Then
                        'テキストボックスをセット
                        With ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex)
                            ' Footer block: the same wiring as the header block, taken from the
                            ' footer container, with GB_Footer_Kagu as the label group box.
                            .SetTextBox = ClsLocal_FCExclusive.Ctrl_Txt(ClsLocal_FooterKagu)
                            If IntLocal_SelectCmbIndex <> -1 Then
                                .SetComboBox = ClsLocal_FCExclusive.Ctrl_Cmb(IntLocal_SelectCmbIndex)
                                .SelectKeyCodes = ClsLocal_SelectKeyCodes
                            End If
                            .SetLabel = ClsLocal_FCExclusive.Ctrl_Label(ClsLocal_FooterKagu)

                            ' For fields 19 to 22 this turns on comma display with the #,0 format.
                            ' Other footer fields get False and Nothing.
                            .MoneySetKanma = BlnLocal_LostFocusDataChange
                            .MoneyChangeFormat = StKanmaFormat

                            If BlnLocal_LostFocusDataChange = True Then
                                .LostFocusDataChange = True
                            End If

                            'ラベルをセット
                            Call SetObjCtrol(ObjLocal_LabelList, GB_Footer_Kagu)
                        End With

                    End If

                    ' Fields 9 and 10 store their slots in form fields and hand their wrappers to
                    ' Cls_KaguEigyousyoList as its code and name boxes.
                    Select Case IntLocal_Count
                        Case 9
                            'テキストボックスのインデックスを保持
                            IntCls_Kagu_CodeTextBox_Index = IntLocal_HeaderIndex
                            '営業所選択ダイアログに送る
                            Cls_KaguEigyousyoList.CodeTextBox = ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex)
                        Case 10
                            'テキストボックスのインデックスを保持
                            IntCls_Kagu_NameTextBox_Index = IntLocal_HeaderIndex
                            Cls_KaguEigyousyoList.NameTextBox = ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex)
                    End Select

                    ' Both label lists are attached with False as the second argument. The
                    ' correction list holds labels only for fields 17 to 22 in this pass.
                    If ObjLocal_LabelList IsNot Nothing Then
                        '枠にラベルをセット
                        ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex).AddLabelCtrl(ObjLocal_LabelList, False)
                    End If

                    If ObjLocal_TeiseiSuuLabelList IsNot Nothing Then
                        '枠にラベルをセット
                        ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex).AddLabelCtrl(ObjLocal_TeiseiSuuLabelList, False)
                    End If

                    'Enable/Visible/ReadOnly制御
                    Call InitControl_OneTextBoxItem(ClsRef_DKind, IntLocal_HeaderIndex, IntLocal_Count, ClsLocal_HInputInfo, BlnLocal_ReadOnlyFlg)


                    ' Header wrappers enter Cls_TextBoxList in field-number order. The list count
                    ' after this pass becomes the offset for detail control indexes in the move
                    ' pass.
                    ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex))

                    'テキストボックスとは別に追加

                    Call InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(IntLocal_HeaderIndex))
                    ' Common settings receive the not-write-code flag, which is True only for
                    ' fields 0 to 2.
                    Call InitControl_SetCommonTextBoxInfo(ClsRef_DKind, BlnLocal_NotWriteCodeFlg, IntLocal_HeaderIndex)

                End If
                ' Advanced for every field number, text box or not, so the exit test at the top is
                ' eventually met.
                IntLocal_Count += 1
            Loop

            '日付の入力と関連する処理を追加 　HTextBox
            Call Set_AddChangeGetTextBox(ClsRef_DKind, ClsLocal_HList, IntLocal_HTableCtrlIndex)

            ' Must run after the header pass, because that pass fills the day and check-day
            ' indexes of the settings object passed here.
            Call InitControl_SetDayPcDateInfo(ClsRef_DKind, ClsLocal_PgDenpyouSettingInfo)


            'フォーカス制御追加
            Dim Int_SuuCtrlIndex_Start As Integer = -1
            ' These hold the slots of the current row's Teisei quantity (field 5) and quantity
            ' (field 6) wrappers. Both reset to -1 at each row's field 0 and go to
            ' InitControl_SetTeiseiSuu after each detail field.
            Dim Int_SuuCtrlIndex_End As Integer = -1

            '明細行数だけループ
            IntLocal_Count = IntLocal_HMaxFieldCount + 1
            ' Field number within the current detail row, from 0 to MMaxFieldCount.
            Dim IntLocal_DammyGyouIndex As Integer = 0
            ' Zero-based index of the row being built.
            Dim IntLocal_AllMeisaiGyouCount As Integer = 0
            ' Wrapper count in Cls_TextBoxList after the header pass, including any entries kept
            ' from an earlier call since the list is reused.
            Dim IntLocal_HeaderTextCount As Integer = ClsRef_DKind.Cls_TextBoxList.Count

            '明細１行情報を初期化
            Call InitControl_MeisaiReDim(ClsRef_DKind, IntCls_MaxMeisaiGyouCount(Local_TenpoNo), IntLocal_MMaxFieldCount)
            'フォーカス制御用
            ClsRef_DKind.Cls_MeisaiInfo = New NSD_DenpyoDataInfo.NSD_DenpyouMeisaiCtrlInfo(IntCls_MaxMeisaiGyouCount(Local_TenpoNo))

            ' Detail pass: one iteration per field number per row, (MMaxFieldCount + 1) × rows in
            ' all. For example, with HMaxFieldCount 40, MMaxFieldCount 22 and 5 rows, the counter
            ' runs 41 to 155, which is 115 iterations at 23 per row.
            Do While True

                'テキストボックスコントロール作成済み数がフィールドの標準名称数を超えていたら
                If IntLocal_Count > (IntLocal_HMaxFieldCount + ((IntLocal_MMaxFieldCount + 1) * IntCls_MaxMeisaiGyouCount(Local_TenpoNo))) Then Exit Do
                ' Past the last field number of a row, the counter wraps to field 0 of the next
                ' row.
                If IntLocal_DammyGyouIndex > IntLocal_MMaxFieldCount Then
                    IntLocal_DammyGyouIndex = 0
                    IntLocal_AllMeisaiGyouCount += 1
                End If


                '明細フィールドの標準フィールド数までループ

                'コントロールの型がテキストボックスの場合
                If ClsLocal_MInputInfo.Items(IntLocal_DammyGyouIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    ' Non-text-box fields advance both counters without building a wrapper.
                    IntLocal_Count += 1
                    IntLocal_DammyGyouIndex += 1
                    Continue Do
                End If


                ' The list belongs to the field number and is shared by all rows.
                If ClsLocal_MList(IntLocal_DammyGyouIndex) Is Nothing Then
                    ClsLocal_MList(IntLocal_DammyGyouIndex) = New ArrayList
                End If

                Dim IntLocal_MeisaiIndex As Integer = IntLocal_MTableCtrlIndex.Items(IntLocal_DammyGyouIndex)
                ' Row slot = map index + header text-box count + detail text-box count × row. For
                ' example, with 30 header and 20 detail text boxes, a field mapped to 5 in row 2
                ' lands at 5 + 30 + 40 = 75, so each row stays in its own band within the array
                ' size.
                IntLocal_MeisaiIndex += IntLocal_HFieldMaxStdCount + (IntLocal_MFieldMaxStdCount * IntLocal_AllMeisaiGyouCount)

                Dim BlnLocal_MReadOnlyFlg As Boolean = False

                ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex) = New NSDTextBox()

                Call InitControl_OneTextBox(ClsRef_DKind, IntLocal_MeisaiIndex, IntLocal_DammyGyouIndex, Local_TenpoNo, NSDSystemTable.TableNo.Tbl_UriageMeisai)

                ' The row's field-0 slot becomes StdIndex for every wrapper in that row. If field
                ' 0 is not a text box, the previous value carries on.
                If IntLocal_DammyGyouIndex = 0 Then
                    IntLocal_StdIndex = IntLocal_MeisaiIndex
                End If

                Dim ClsLocal_PgInfo As New NSD_PG_CtrlInfo.NSD_PG_TableInfo
                ClsLocal_PgInfo.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
                ClsLocal_PgInfo.TIndex = IntLocal_MeisaiIndex
                ClsLocal_PgInfo.StdIndex = IntLocal_StdIndex
                ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex).TableInfo = ClsLocal_PgInfo

                ' Int_MeisaiTextIndexList and Cls_MeisaiInfo were sized for
                ' IntCls_MaxMeisaiGyouCount rows by InitControl_MeisaiReDim and the constructor
                ' before the loop.
                ClsRef_DKind.Int_MeisaiTextIndexList(IntLocal_AllMeisaiGyouCount, IntLocal_DammyGyouIndex) = IntLocal_MeisaiIndex

                Dim IntLocal_KaguColIndex As Integer = -1

                Select Case IntLocal_DammyGyouIndex
                    Case 0
                        ' Field 0 starts a row: the quantity slots are reset, and SetStartText
                        ' records the row's first wrapper for focus control.
                        Int_SuuCtrlIndex_Start = -1
                        Int_SuuCtrlIndex_End = -1
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_ConstantCode


                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)

                        End With
                        ClsRef_DKind.Cls_MeisaiInfo.SetStartText(IntLocal_AllMeisaiGyouCount, IntLocal_MeisaiIndex, ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex))

                    Case 1

                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_GyouNo

                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)

                        End With

                        ' SetGyouNoText hands the row-number wrapper to the row info.
                        ClsRef_DKind.Cls_MeisaiInfo.SetGyouNoText(IntLocal_AllMeisaiGyouCount, ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex))

                    Case 2

                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_GoodsNo

                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                            .SetLabel = Lbl_Kagu_GoodsNo
                        End With
                        Call SetObjCtrol(ObjLocal_LabelList, GB_Meisai_Kagu)
                        ' Field 2 is marked by SetInputStartText as where input in a row starts.
                        ' It carries the goods help list with Tbl_Tanka as second table, the row's
                        ' help and new-write buttons, and five function keys.
                        ClsRef_DKind.Cls_MeisaiInfo.SetInputStartText(IntLocal_AllMeisaiGyouCount, ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex))
                        Call Set_HelpList(ClsRef_DKind, IntLocal_MeisaiIndex, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, NSDSystemTable.TableNo.Tbl_Tanka, ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_Help, RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_GoodsNo), ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_NEW_Write, RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_GoodsNo), True, True, NSDSystemTable.TableNo.Tbl_Unknown, False)

                        Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex), Cls_FKey.Int_Key_HELPList)
                        Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex), Cls_FKey.Int_Key_ShowWritePg)
                        Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex), Cls_FKey.Int_Key_ShowWritePg2)
                        Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex), Cls_FKey.Int_Key_Delete)
                        Call SetFKey(ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex), Cls_FKey.Int_Key_INSERT)
                    Case 3
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_HinmeiName
                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                            .SetLabel = Lbl_Kagu_HinName
                        End With
                        Call SetObjCtrol(ObjLocal_LabelList, GB_Meisai_Kagu)
                    Case 4
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_Kikaku
                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                            .SetLabel = Lbl_Kagu_Kikaku
                        End With
                        Call SetObjCtrol(ObjLocal_LabelList, GB_Meisai_Kagu)
                    Case 5
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_TeiseiSuuChange
                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                            .SetLabel = Lbl_Kagu_TeiseiSuu
                        End With
                        Call SetObjCtrol(ObjLocal_LabelList, GB_Meisai_Kagu)
                        ' Fields 5 and 6 record the row's Teisei quantity and quantity slots for
                        ' InitControl_SetTeiseiSuu.
                        Int_SuuCtrlIndex_Start = IntLocal_MeisaiIndex
                    Case 6
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_Suu

                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                            .SetLabel = Lbl_Kagu_Suu
                        End With
                        Call SetObjCtrol(ObjLocal_LabelList, GB_Meisai_Kagu)
                        Int_SuuCtrlIndex_End = IntLocal_MeisaiIndex

                    Case 7
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_Hikiai

                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                            .SetLabel = Lbl_Kagu_Hikiai
                        End With
                        Call SetObjCtrol(ObjLocal_LabelList, GB_Meisai_Kagu)
                    Case 8

                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_GenkaTanka
                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            ' Only GenkaTanka shows two decimals; the other detail money fields
                            ' use whole numbers with thousands separators.
                            .MoneyChangeFormat = "#,0.00"
                            .SetLabel = Lbl_Kagu_GenkaTanka
                        End With
                        Call SetObjCtrol(ObjLocal_LabelList, GB_Meisai_Kagu)
                    Case 9
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_TeiseiGenkaKin

                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            .MoneyChangeFormat = "#,0"
                            .SetLabel = Lbl_Kagu_TeiseiGenkaKin
                        End With
                        Call SetObjCtrol(ObjLocal_LabelList, GB_Meisai_Kagu)
                        ' Detail tax money indexes are kept per row: field 9 fills 1_2, field 10
                        ' fills 1_1, field 12 fills 2_2 and field 13 fills 2_1. The Teisei amounts
                        ' come first here, the reverse of header fields 19 to 22.
                        ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex1_2(IntLocal_AllMeisaiGyouCount) = IntLocal_MeisaiIndex
                    Case 10
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_GenkaKin

                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            .MoneyChangeFormat = "#,0"
                            .SetLabel = Lbl_Kagu_GenkaKin
                        End With
                        Call SetObjCtrol(ObjLocal_LabelList, GB_Meisai_Kagu)
                        ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex1_1(IntLocal_AllMeisaiGyouCount) = IntLocal_MeisaiIndex

                    Case 11

                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_BaikaTanka
                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)

                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            .MoneyChangeFormat = "#,0"
                            .SetLabel = Lbl_Kagu_BaikaTanka
                        End With
                        Call SetObjCtrol(ObjLocal_LabelList, GB_Meisai_Kagu)

                    Case 12

                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_TeiseiBaikaKin
                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)

                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            .MoneyChangeFormat = "#,0"
                            .SetLabel = Lbl_Kagu_TeiseiBaikaKin
                        End With
                        Call SetObjCtrol(ObjLocal_LabelList, GB_Meisai_Kagu)
                        ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex2_2(IntLocal_AllMeisaiGyouCount) = IntLocal_MeisaiIndex
                    Case 13

                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_BaikaKin
                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)

                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            .MoneyChangeFormat = "#,0"
                            .SetLabel = Lbl_Kagu_BaikaKin
                        End With
                        Call SetObjCtrol(ObjLocal_LabelList, GB_Meisai_Kagu)
                        ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex2_1(IntLocal_AllMeisaiGyouCount) = IntLocal_MeisaiIndex
                    Case 14
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_Bikou

                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                            .SetLabel = Lbl_Kagu_Bikou
                        End With
                        Call SetObjCtrol(ObjLocal_LabelList, GB_Meisai_Kagu)
                    ' Fields 15 to 22 bind only the text box, with no label.
                    Case 15
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_Toukyaku1
                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                        End With
                    Case 16
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_Settisyu1
                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                        End With

                    Case 17
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_SoukoCode
                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                        End With

                    Case 18
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_SireCode1
                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                        End With
                    Case 19
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_SireCode2
                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                        End With

                    Case 20
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_SireCode3

                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                        End With
                    Case 21

                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_SireCode4

                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                        End With
                    Case 22
                        IntLocal_KaguColIndex = RalmeLia.NSDD_Meisai_Kagu.SyneLinIndex.Kind_Kagu_SireCode5
                        With ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex)
                            .SetTextBox = ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                        End With

                        ' Field 22 closes the row: SetEndText records the row's last wrapper.
                        ClsRef_DKind.Cls_MeisaiInfo.SetEndText(IntLocal_AllMeisaiGyouCount, IntLocal_MeisaiIndex, ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex))


                    ' A text-box field numbered above 22 ends the detail pass at once.
                    Case Else
                        Exit Do


                End Select

                ' BlnEnable starts True and is passed to IsDenpyouInputTextBox. Enabled takes the
                ' return value, and Visible takes whatever BlnEnable holds after the call. Both
                ' settings act on the row container's form text box, not on the wrapper.
                Dim BlnEnable As Boolean = True

                With ClsLocal_MCExclusive(IntLocal_AllMeisaiGyouCount).Ctrl_Txt(IntLocal_KaguColIndex)
                    .Enabled = ClsPub_SystemTableWrite.IsDenpyouInputTextBox(IntLocal_MSearchKind, IntLocal_DammyGyouIndex, 0, BlnEnable, -1)
                    .Visible = BlnEnable
                End With


                ' Neither label list is cleared in this pass, so fields without a label of their
                ' own attach whatever the lists already hold.
                If ObjLocal_LabelList IsNot Nothing Then
                    '枠にラベルをセット
                    ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex).AddLabelCtrl(ObjLocal_LabelList, False)
                End If
                If ObjLocal_TeiseiSuuLabelList IsNot Nothing Then
                    '枠にラベルをセット
                    ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex).AddLabelCtrl(ObjLocal_TeiseiSuuLabelList, False)
                End If


                Call InitControl_OneTextBoxItem(ClsRef_DKind, IntLocal_MeisaiIndex, IntLocal_DammyGyouIndex, ClsLocal_MInputInfo, BlnLocal_MReadOnlyFlg)
                ' Detail wrappers follow the header wrappers in Cls_TextBoxList, row by row in
                ' field order.
                ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex))

                'テキストボックスとは別に追加

                Call InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(IntLocal_MeisaiIndex))


                ' Called after every detail field, so the row's quantity pair arrives in stages:
                ' both -1 until field 5, only the start slot until field 6, then both slots.
                Call InitControl_SetTeiseiSuu(ClsRef_DKind, Int_SuuCtrlIndex_Start, Int_SuuCtrlIndex_End)

                IntLocal_Count += 1
                IntLocal_DammyGyouIndex += 1

            Loop
            ' All rows share the per-field lists and the detail control-index map.
            Call Set_AddChangeGetTextBox(ClsRef_DKind, ClsLocal_MList, IntLocal_MTableCtrlIndex)

            'テキストボックス以外
            If ClsRef_DKind.Cls_CtrlMoveInfo Is Nothing Then
                ' Move info and the control list are created only when missing, so entries from an
                ' earlier call remain.
                ClsRef_DKind.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
            End If

            If ClsRef_DKind.Cls_CtrlList Is Nothing Then
                ClsRef_DKind.Cls_CtrlList = New ArrayList
            End If
            ' One settings object is reused for every move entry. Any field an entry does not
            ' assign, such as Int_TxtBoxIndex for a check box, keeps its value from an earlier
            ' entry.
            Dim ClsLocal_DKSettingInfo As New NSD_PG_DenpyouCtrlSettingInfo

            ClsLocal_DKSettingInfo.Cls_DKind = ClsRef_DKind

            ' Move list for the Kagu slip in sales style with branch number 0. Each entry names a
            ' header, detail or footer field by field number.
            Dim ClsMoveInfoList As NSDControlMove.NSD_CM_MoveInfo_List = ClsPub_SystemTableWrite.DenpyouMeisaiMoveInfo(NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, Local_EdaBan)

            ' Counts how many move entries have named each detail control index so far. The count
            ' is the 1-based row of the current entry.
            Dim IntLocal_MGyouNoArray(0 To IntLocal_MMaxFieldCount) As Integer

            For IntLocal_CalcMoveIndex As Integer = 0 To ClsMoveInfoList.List.Length - 1


                Dim ClsLocal_FieldData As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
                Dim Cls_CMoveInfo As NSDControlMove.NSD_CM_MoveInfo = ClsMoveInfoList.List(IntLocal_CalcMoveIndex)
                Dim ClsLocal_TableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
                Dim IntLocal_Index As Integer = Cls_CMoveInfo.IntCls_IndexNo

                ' Header and footer entries both resolve against the slip table; an entry of any
                ' other style leaves Tbl_Unknown.
                Select Case Cls_CMoveInfo.IntCls_HeaderMeisaiStyle
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                        ClsLocal_TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                        ClsLocal_TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        ClsLocal_TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                End Select

                ' ClsLocal_FieldData is read right after this call, so the lookup must leave it
                ' set for the entry's table and field number.
                ClsPub_SystemTableWrite.GetTableFieldName(ClsLocal_TableNo, IntLocal_Index, ClsLocal_FieldData, Local_TenpoNo)
                ' Stays 0 for header and footer entries; detail entries get their 1-based row.
                Dim IntLocal_MeisaiGyou As Integer = 0

                With ClsLocal_DKSettingInfo
                    Dim IntLocal_CtrlIndex As Integer = 0

                    Select Case Cls_CMoveInfo.IntCls_HeaderMeisaiStyle
                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header, NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                            IntLocal_CtrlIndex = IntLocal_HTableCtrlIndex.Items(IntLocal_Index)
                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai

                            IntLocal_CtrlIndex = IntLocal_MTableCtrlIndex.Items(IntLocal_Index)
                            IntLocal_MGyouNoArray(IntLocal_CtrlIndex) += 1
                            IntLocal_MeisaiGyou = IntLocal_MGyouNoArray(IntLocal_CtrlIndex)

                            ' Detail control index = map index + header text count + (row − 1) ×
                            ' (MMaxFieldCount + 1). For example, map index 4 on its third entry,
                            ' with 25 header wrappers and MMaxFieldCount 22, gives 4 + 25 + 2 × 23
                            ' = 75.
                            IntLocal_CtrlIndex += IntLocal_HeaderTextCount + ((IntLocal_MGyouNoArray(IntLocal_CtrlIndex) - 1) * (IntLocal_MMaxFieldCount + 1))
                    End Select


                    ' The field's control kind decides whether the index goes to the text-box slot
                    ' or the check-box slot. Other kinds leave both slots as they were.
                    Select Case ClsLocal_FieldData.Int_ControlKind
                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                            .Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                            .Int_TxtBoxIndex = IntLocal_CtrlIndex
                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                            .Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                            .Int_CheckBoxIndex = IntLocal_CtrlIndex
                    End Select
                    ' No tab page is set, the skip group comes from the field definition, and
                    ' Int_SIndex keeps the raw field number.
                    .Ctrl_TabPage = Nothing
                    .Int_SkipGroupNo = ClsLocal_FieldData.Int_SkipGroupNo

                    .Int_SIndex = Cls_CMoveInfo.IntCls_IndexNo

                End With

                ' InitControl_SetDenpyouCtrlInfo reads these settings for this entry before the
                ' next iteration overwrites them.
                ClsLocal_DKSettingInfo.Int_AfterMoveCount1 = Cls_CMoveInfo.IntCls_AfterMoveCount
                ClsLocal_DKSettingInfo.Cls_CM_MInfo = Cls_CMoveInfo

                Call InitControl_SetDenpyouCtrlInfo(ClsLocal_DKSettingInfo, ClsLocal_FieldData, IntLocal_MeisaiGyou)
            Next


            ' Focus goes back to Txt_Search01 before the first control and on to P_End_Kagu after
            ' the last, with move-and-return enabled at that end.
            With ClsRef_DKind.Cls_CtrlMoveInfo
                .Cls_FirstBeforeCtrl = Txt_Search01
                .Cls_LastNextCtrl = P_End_Kagu
                .BlnCls_LastNextCtrl_MoveAndReturn = True
            End With


            ' SetSkipList runs once, after every move entry is registered.
            ' ClsLocal_DKSettingInfo.Cls_DKind is ClsRef_DKind, so this call acts on the slip's
            ' own move info.
            Call ClsLocal_DKSettingInfo.Cls_DKind.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception
            ' Any failure during the build is shown as an error message owned by this form and is
            ' not rethrown, so the caller carries on with a partly built slip.
            Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub
#End Region

End Class
