' Builds the input controls for slip type C of the sales entry form and then fixes the order in
' which the cursor moves through them. The single method works in three passes that share the
' slip-kind object passed by reference. The first pass creates one text-box wrapper for each
' text-box field of the sales header table, and fields 10 to 24 of that table are bound to the
' footer panel. The second pass creates one wrapper for each text-box field of the detail table on
' every detail line, indexed by line and slot. The third pass turns the move list for type C into
' control-move entries.
Option Explicit On

Imports CYRIBEX_DenpyoDataInfo
Imports CYRIBEXSystemTableWrite
Imports CYRIBEXSystemTable
Imports GalteDor
Imports SyneLin.clsValueManagement
Imports SyneLin.NSDGCIniFile.NSDGGroupCsvFiles

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form


#Region "コントロールの初期化 タイプC"


    ''' <summary>
    ''' Lays out slip type C: one CYRIBEXTextBox per text-box field of the header table, then one
    ''' per field per detail line, then the cursor-move order. Every lookup below uses the same
    ''' HMStyle, so field counts, item lists and slot indexes all describe the same layout.
    ''' </summary>
    Private Sub InitControl_TypeC(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        ' Any exception in the three passes is caught at the end and shown in a message box, so a
        ' failure part-way leaves the slip-kind object only partly filled.
        Try
            Dim I As Integer
            '伝票区分依存 伝票関連
            ' Passed to every table lookup in this method; changing it here alone would make the
            ' counts and the index tables disagree.
            Dim HMStyle As Integer = 6
            ' Stays 0 and is passed to DenpyouMeisaiMoveInfo below to pick which move list is
            ' read.
            Dim SortIndex As Integer = 0
            ' Header and footer fields both come from the sales slip table, and detail fields come
            ' from the sales detail table.
            Dim DTableNo_1 As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            Dim MTableNo_1 As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
            Dim TTableNo_1 As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_Unknown
            Dim Ctrl_Head_TypeC1 As RalmeLia.NSDD_Head_TypeC = Me.NsdD_Head_TypeC1
            Dim Ctrl_Meisai_TypeC() As RalmeLia.NSDD_Meisai_TypeC = Me.Cls_InputMeisai_TypeC
            ' This is the length of the detail-line control array, while the text-box array below
            ' is sized with IntCls_MaxMeisaiGyouCount(HMStyle).
            ClsRef_DKind.Int_MaxMeisaiCount = Ctrl_Meisai_TypeC.Length
            Dim Ctrl_Footer_TypeC1 As RalmeLia.NSDD_Footer_TypeC = Me.NsdD_Footer_TypeC1

            ' A fresh object is used when the header kind is D_Unknown; otherwise the system's
            ' entry for that header kind is taken, and the header loop writes date box indexes
            ' into it.
            Dim Cls_NowDay As New ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
            Dim HeaderKind As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = ClsRef_DKind.Get_DenpyouHeaderKind()
            If HeaderKind <> CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown Then
                Cls_NowDay = ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(HeaderKind)
            End If


            '1段組み
            InitCtrol_SetForeColorBlack(GB_TypeC)
            ' Resets the text colour of the type C group boxes before any control inside them is
            ' configured.
            InitCtrol_SetForeColorBlack(GB_Head_TypeC)
            InitCtrol_SetForeColorBlack(GB_Meisai_TypeC)
            InitCtrol_SetForeColorBlack(GB_Footer_TypeC)

            ' Upper bounds 24 and 18 match the highest header case (24) and the highest detail
            ' case (18) handled below.
            Dim TBArrayList_Head(24) As ArrayList
            Dim TBArrayList_Meisai(18) As ArrayList

            '1-A tableのフィールドCount取得

            Dim HFMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(DTableNo_1, HMStyle, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' The TextBoxCount figures count only text-box fields and size the wrapper array. The
            ' Style_All figures below count every field and bound the loops, which also step over
            ' non-text-box fields.
            Dim MFMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(MTableNo_1, HMStyle, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim TFMaxCount1 As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TTableNo_1, HMStyle, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim AllHFMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(DTableNo_1, HMStyle, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim AllMFMaxCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(MTableNo_1, HMStyle, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim AllTFMaxCount1 As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TTableNo_1, HMStyle, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '1-B ヘッダー・メイサイ・フッター分のTableItemインデックスを取得
            Dim Item_Head As CYRIBEXSystemTableWrite.NSDTableItemInputInfo
            Dim HeadIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            ' Item lists give each field's control kind, and the index tables map a field position
            ' to its slot in Cls_TextBox.
            Item_Head = ClsPub_SystemTableWrite(DTableNo_1, HMStyle)
            HeadIndex = ClsPub_SystemTableWrite.TableCtrlIndex(DTableNo_1, HMStyle)

            Dim Item_Meisai As CYRIBEXSystemTableWrite.NSDTableItemInputInfo
            Dim MeisaiIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            Item_Meisai = ClsPub_SystemTableWrite(MTableNo_1, HMStyle)
            MeisaiIndex = ClsPub_SystemTableWrite.TableCtrlIndex(MTableNo_1, HMStyle)

            Dim Item_Footer As CYRIBEXSystemTableWrite.NSDTableItemInputInfo
            Dim FooterIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            Item_Footer = ClsPub_SystemTableWrite(TTableNo_1, HMStyle)
            FooterIndex = ClsPub_SystemTableWrite.TableCtrlIndex(TTableNo_1, HMStyle)

            ' One slot per header text box, plus one per detail text box on every line, plus the
            ' third table's count. For example, 20 + 15 × 5 + 0 = 95 slots, numbered 0 to 94 by
            ' the next line.
            Dim Int_Max_CtrlCount As Integer = HFMaxCount + (MFMaxCount * Me.IntCls_MaxMeisaiGyouCount(HMStyle)) + TFMaxCount1
            ClsRef_DKind.Cls_TextBox = New NSDTextBox(Int_Max_CtrlCount - 1) {}

            ' An existing list is kept, so the Add calls below append to whatever is already in
            ' it.
            If ClsRef_DKind.Cls_TextBoxList Is Nothing Then ClsRef_DKind.Cls_TextBoxList = New ArrayList

            'コントロール配置用
            Dim VCnt As Integer = 0
            Dim TabPage As Object = Nothing
            Dim LabelCtrl As Object = Nothing
            Dim CtrlReturn As Boolean
            Dim StdIndex As Integer = 0

            'ヘッダー関連


            '項目Index記録用配列
            ReDim ClsRef_DKind.Int_HeaderTextIndexList(AllHFMaxCount)
            ' Three cells (0 to 2) are allocated here; this method fills none of them.
            ClsRef_DKind.IntCls_SetDay2_TextBoxIndex = New Integer(2) {}

            '計算関連クリア
            Init_Calc_HeaderInfo(ClsRef_DKind, 0)


            ' Walks every header field position VCnt from 0 to AllHFMaxCount. VCnt advances on
            ' every pass, so the loop ends when the bound is passed or when a position outside
            ' cases 0 to 24 is reached.
            Do
                If VCnt <= AllHFMaxCount Then
                    ' Fields that are not text boxes get no wrapper; only the position advances.
                    If Item_Head.Items(VCnt).Int_ControlKind <> CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                        VCnt += 1
                    Else
                        If TBArrayList_Head(VCnt) Is Nothing Then TBArrayList_Head(VCnt) = New ArrayList
                        I = HeadIndex.Items(VCnt)
                        CtrlReturn = False

                        ClsRef_DKind.Cls_TextBox(I) = New NSDTextBox
                        InitControl_OneTextBox(ClsRef_DKind, I, VCnt, HMStyle, CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou)
                        Dim Tableinfo_1 As New CYRIBEX_PG_CtrlInfo.NSD_PG_TableInfo
                        Tableinfo_1.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
                        Tableinfo_1.TIndex = I
                        ' StdIndex is still 0 in this loop, so every header wrapper records 0.
                        Tableinfo_1.StdIndex = StdIndex
                        ClsRef_DKind.Cls_TextBox(I).TableInfo = Tableinfo_1
                        'コントロール位置コントロールリストにセット
                        ClsRef_DKind.Int_HeaderTextIndexList(VCnt) = I

                        Dim CtrlHIndex As RalmeLia.NSDD_Head_TypeC.SyneLinIndex = RalmeLia.NSDD_Head_TypeC.SyneLinIndex.Non
                        Dim CtrlFIndex As RalmeLia.NSDD_Footer_TypeC.SyneLinIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.Non
                        Dim CmbIndex As Integer = -1
                        Dim CmbKeyC() As Windows.Forms.Keys = Nothing
                        Dim CommonCtrlReturn As Boolean = False
                        Dim MoneyKanma As Boolean = False
                        Dim MoneyFormat As String = Nothing
                        LabelCtrl = Nothing
                        ' Positions 0 to 2 bind the form's own text boxes in the slip and customer
                        ' groups. Positions 3 to 9 set a head-panel index, and 10 to 24 set a
                        ' footer-panel index. Any other position leaves the loop and skips that
                        ' field's remaining setup.
                        Select Case VCnt
                            Case 0 '自社伝票No
                                Dim LClsRef_TextBox As CYRIBEXTextBox = ClsRef_DKind.Cls_TextBox(I)
                                LClsRef_TextBox.SetTextBox = Me.Txt_JisyaDenpyouNo
                                LClsRef_TextBox.SetLabel = Me.Lbl_DenpyouNo
                                SetObjCtrol(TabPage, Me.GB_Denpyou)
                                LClsRef_TextBox.LostFocusDataChange = True
                                LClsRef_TextBox = Nothing

                                ' Keeps the wrapper slot of field 0 so other code can reach it
                                ' directly.
                                ClsRef_DKind.IntCls_JisyaDenpyouNo_TextBoxIndex = I
                                CommonCtrlReturn = True
                            Case 1 '得意先ID
                                Dim LClsRef_TextBox As CYRIBEXTextBox = ClsRef_DKind.Cls_TextBox(I)
                                LClsRef_TextBox.SetTextBox = Me.Txt_Customer
                                LClsRef_TextBox.SetLabel = Me.Lbl_Customer
                                SetObjCtrol(TabPage, Me.GB_Customer)
                                LClsRef_TextBox.LostFocusDataChange = True

                                ' The flag is a form field, so the function keys for the customer
                                ' help list are registered only on the first build, and later
                                ' builds pass True as the last argument instead.
                                If Me.BlnCls_SetCustomerHelpList = False Then
                                    Set_HelpList(ClsRef_DKind, I, CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo,
                                                 CYRIBEXSystemTable.TableNo.Tbl_Unknown, Me.Btn_Help_Customer, Me.Btn_Write_Customer, True, True, CYRIBEXSystemTable.TableNo.Tbl_Unknown, False)
                                    SetFKey(ClsRef_DKind.Cls_TextBox(I), Cls_FKey.Int_Key_HELPList)
                                    SetFKey(ClsRef_DKind.Cls_TextBox(I), Cls_FKey.Int_Key_ShowWritePg)
                                    SetFKey(ClsRef_DKind.Cls_TextBox(I), Cls_FKey.Int_Key_Delete)
                                    Me.BlnCls_SetCustomerHelpList = True
                                Else
                                    Set_HelpList(ClsRef_DKind, I, CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo,
                                                 CYRIBEXSystemTable.TableNo.Tbl_Unknown, Me.Btn_Help_Customer, Me.Btn_Write_Customer, True, True, CYRIBEXSystemTable.TableNo.Tbl_Unknown, True)
                                End If
                                LClsRef_TextBox = Nothing

                                CommonCtrlReturn = True
                            Case 2 '得意先名
                                Dim LClsRef_TextBox As CYRIBEXTextBox = ClsRef_DKind.Cls_TextBox(I)
                                LClsRef_TextBox.SetTextBox = Me.Txt_CustomerName
                                ' Fields 1 and 2 share the same label and group box.
                                LClsRef_TextBox.SetLabel = Me.Lbl_Customer
                                SetObjCtrol(TabPage, Me.GB_Customer)
                                LClsRef_TextBox = Nothing

                                CommonCtrlReturn = True
                            Case 3
                                CtrlHIndex = RalmeLia.NSDD_Head_TypeC.SyneLinIndex.HS_TxtJyuKouKbn
                            Case 4
                                CtrlHIndex = RalmeLia.NSDD_Head_TypeC.SyneLinIndex.HS_TxtJuchuuKubun
                            Case 5 '受注日
                                CtrlHIndex = RalmeLia.NSDD_Head_TypeC.SyneLinIndex.HS_TxtJuchuuDay
                                ' Binds the head panel's date button for this field to the
                                ' wrapper.
                                Set_DateButton(ClsRef_DKind, I, Ctrl_Head_TypeC1.Ctrl_Button(RalmeLia.RalmeLia.CYRIBEXButtonKind.BTN_DATE, RalmeLia.NSDD_Head_TypeC.SyneLinIndex.HS_TxtJuchuuDay))
                                Cls_NowDay.IntCls_SetDay_TextBoxIndex = I
                                ' The field becomes the check-date box for the billing check when
                                ' Int_SeikyuTaisyouDay is 0. Likewise, it becomes the box for the
                                ' tax check when Int_TaxTaisyouDay is 0. Case 14 takes the tax
                                ' check instead when that value is 1.
                                If Cls_NowDay.Int_SeikyuTaisyouDay = 0 Then Cls_NowDay.Int_SeikyuCheckDayIndex = I
                                If Cls_NowDay.Int_TaxTaisyouDay = 0 Then Cls_NowDay.Int_TaxCheckDayIndex = I
                                SetFKey(ClsRef_DKind.Cls_TextBox(I), Cls_FKey.Int_Key_HELPList)
                            Case 6
                                CtrlHIndex = RalmeLia.NSDD_Head_TypeC.SyneLinIndex.HS_TxtJuchuuSuu
                            Case 7
                                CtrlHIndex = RalmeLia.NSDD_Head_TypeC.SyneLinIndex.HS_TxtTensystu
                            Case 8
                                CtrlHIndex = RalmeLia.NSDD_Head_TypeC.SyneLinIndex.HS_TxtTensyuName
                            Case 9
                                CtrlHIndex = RalmeLia.NSDD_Head_TypeC.SyneLinIndex.HS_TxtJyutyuBik
                            Case 10
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtValuteCd
                            Case 11
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtHinCnt
                                ' LabelCtrl is attached to the wrapper after the Select, in
                                ' addition to the panel's own label.
                                SetObjCtrol(LabelCtrl, Me.Lbl_TypeC_Suu)
                            Case 12
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtGenkaKin
                                ' Comma formatting also turns on LostFocusDataChange in the panel
                                ' blocks below.
                                MoneyKanma = True
                                MoneyFormat = "#,0"
                                ' Keeps the slot of this money total for the tax calculation code;
                                ' case 13 does the same for the second total.
                                ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_1 = I
                                SetObjCtrol(LabelCtrl, Me.Lbl_TypeC_GenkaKin)
                            Case 13
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtBaikaKin
                                MoneyKanma = True
                                MoneyFormat = "#,0"
                                ClsRef_DKind.IntCls_HeaderTaxMoneyIndex2_1 = I
                                SetObjCtrol(LabelCtrl, Me.Lbl_TypeC_BaikaKin)
                            Case 14 '納品日
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_txtNouhinDay
                                Set_DateButton(ClsRef_DKind, I, Ctrl_Footer_TypeC1.Ctrl_Button(RalmeLia.RalmeLia.CYRIBEXButtonKind.BTN_DATE, RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_txtNouhinDay))
                                ' This wrapper slot is stored as Int_SeikyuDayIndex without any
                                ' condition, unlike the tax check index below.
                                Cls_NowDay.Int_SeikyuDayIndex = I

                                If Cls_NowDay.Int_TaxTaisyouDay = 1 Then Cls_NowDay.Int_TaxCheckDayIndex = I
                                SetFKey(ClsRef_DKind.Cls_TextBox(I), Cls_FKey.Int_Key_HELPList)
                            Case 15
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtGenkaKin1LineNo
                                ' Cases 15 to 20 each record their wrapper slot in a dedicated
                                ' Header_Tax field, three for Genka and three for Baika.
                                ClsRef_DKind.IntCls_Header_TaxGenkaKin1_Index = I
                            Case 16
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtGenkaKin2LineNo
                                ClsRef_DKind.IntCls_Header_TaxGenkaKin2_Index = I
                            Case 17
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtGenkaKin3LineNo
                                ClsRef_DKind.IntCls_Header_TaxGenkaKin3_Index = I
                            Case 18
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtBaikaKin1LineNo
                                ClsRef_DKind.IntCls_Header_TaxBaikaKin1_Index = I
                            Case 19
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtBaikaKin2LineNo
                                ClsRef_DKind.IntCls_Header_TaxBaikaKin2_Index = I
                            Case 20
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtBaikaKin3LineNo
                                ClsRef_DKind.IntCls_Header_TaxBaikaKin3_Index = I
                            Case 21 'C20
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtC20
                            Case 22  'W20
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtW20
                            Case 23 'HS_TxtW30
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtW30
                            Case 24 'HS_TxtW40
                                CtrlFIndex = RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.HS_TxtW40
                            Case Else
                                Exit Do
                        End Select
                        ' Only one of the two panel indexes is set for a given case. Positions 0
                        ' to 2 leave both at Non, and for them only the TabPage and label steps
                        ' that follow apply.
                        If CtrlHIndex <> RalmeLia.NSDD_Head_TypeC.SyneLinIndex.Non Then
                            With ClsRef_DKind.Cls_TextBox(I)
                                .SetTextBox = Ctrl_Head_TypeC1.Ctrl_Txt(CtrlHIndex)
                                ' CmbIndex starts at -1 and no case here changes it, so no combo
                                ' box is bound to a head or footer wrapper.
                                If CmbIndex <> -1 Then
                                    .SetComboBox = Ctrl_Head_TypeC1.Ctrl_Cmb(CType(CmbIndex, RalmeLia.NSDD_Head_TypeC.SyneLinIndex))
                                    .SelectKeyCodes = CmbKeyC
                                End If
                                .SetLabel = Ctrl_Head_TypeC1.Ctrl_Label(CtrlHIndex)
                                .MoneySetKanma = MoneyKanma
                                .MoneyChangeFormat = MoneyFormat
                                If MoneyKanma = True Then .LostFocusDataChange = True
                                SetObjCtrol(TabPage, Me.GB_Head_TypeC)
                            End With

                        ElseIf CtrlFIndex <> RalmeLia.NSDD_Footer_TypeC.SyneLinIndex.Non Then


                            With ClsRef_DKind.Cls_TextBox(I)

                                .SetTextBox = Ctrl_Footer_TypeC1.Ctrl_Txt(CtrlFIndex)
                                If CmbIndex <> -1 Then
                                    .SetComboBox = Ctrl_Footer_TypeC1.Ctrl_Cmb(CType(CmbIndex, RalmeLia.NSDD_Footer_TypeC.SyneLinIndex))
                                    .SelectKeyCodes = CmbKeyC
                                End If
                                .SetLabel = Ctrl_Footer_TypeC1.Ctrl_Label(CtrlFIndex)
                                .MoneySetKanma = MoneyKanma
                                .MoneyChangeFormat = MoneyFormat
                                If MoneyKanma = True Then .LostFocusDataChange = True
                                SetObjCtrol(TabPage, Me.GB_Footer_TypeC)

                            End With

                        End If
                        ' TabPage holds whichever group box SetObjCtrol last assigned to it, and
                        ' that group box is attached as an extra label control.
                        If TabPage IsNot Nothing Then
                            ClsRef_DKind.Cls_TextBox(I).AddLabelCtrl(TabPage, False)
                        End If
                        If LabelCtrl IsNot Nothing Then
                            ClsRef_DKind.Cls_TextBox(I).AddLabelCtrl(LabelCtrl, False)
                        End If

                        ' The per-item setup, the list append, the standard info and the common
                        ' info run in this order for each field. The list order decides list
                        ' positions, and MeisaiTopIndex below depends on it.
                        InitControl_OneTextBoxItem(ClsRef_DKind, I, VCnt, Item_Head, CtrlReturn)
                        ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(I))
                        InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(I))
                        InitControl_SetCommonTextBoxInfo(ClsRef_DKind, CommonCtrlReturn, I)
                        VCnt += 1
                    End If
                Else
                    Exit Do
                End If
            Loop
            ' Hands the per-field lists and the header index table to Set_AddChangeGetTextBox once
            ' all header wrappers exist.
            Set_AddChangeGetTextBox(ClsRef_DKind, TBArrayList_Head, HeadIndex)

            'メイサイ関連
            InitControl_SetDayPcDateInfo(ClsRef_DKind, Cls_NowDay)

            Dim HLineCount_1 As Integer = -1
            Dim HLineDfNo As Integer = -1
            ' VCnt carries on from the header range. The detail loop runs (AllMFMaxCount + 1) ×
            ' line-count times, one pass per field position on each line.
            VCnt = AllHFMaxCount + 1
            Dim MCnt As Integer = 0
            Dim MCnt2 As Integer = 0

            ' The number of wrappers already in the list is where detail wrappers start. The
            ' move-order pass below adds it to detail slot numbers.
            Dim MeisaiTopIndex As Integer = ClsRef_DKind.Cls_TextBoxList.Count
            'メイサイ数設定
            InitControl_MeisaiReDim(ClsRef_DKind, IntCls_MaxMeisaiGyouCount(HMStyle), AllMFMaxCount)
            ClsRef_DKind.Cls_MeisaiInfo = New CYRIBEX_DenpyoDataInfo.NSD_DenpyouMeisaiCtrlInfo(Me.IntCls_MaxMeisaiGyouCount(HMStyle))

            Do
                If VCnt <= AllHFMaxCount + ((AllMFMaxCount + 1) * Me.IntCls_MaxMeisaiGyouCount(HMStyle)) Then
                    ' When the slot counter passes the last detail field it goes back to 0 and the
                    ' line counter MCnt2 moves to the next line.
                    If MCnt > AllMFMaxCount Then
                        MCnt = 0
                        MCnt2 += 1
                    End If
                    If Item_Meisai.Items(MCnt).Int_ControlKind <> CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                        VCnt += 1
                        MCnt += 1
                    Else
                        If TBArrayList_Meisai(MCnt) Is Nothing Then TBArrayList_Meisai(MCnt) = New ArrayList
                        I = MeisaiIndex.Items(MCnt)
                        I = I + (HFMaxCount + (MFMaxCount * MCnt2))
                        CtrlReturn = False

                        'コントロール作成
                        ClsRef_DKind.Cls_TextBox(I) = New NSDTextBox
                        InitControl_OneTextBox(ClsRef_DKind, I, MCnt, HMStyle, CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai)


                        Select Case MCnt
                            Case 0
                                ' When slot 0 is a text box, each later wrapper on that line
                                ' records this line's first slot as its StdIndex.
                                StdIndex = I
                        End Select
                        Dim Tableinfo_1 As New CYRIBEX_PG_CtrlInfo.NSD_PG_TableInfo
                        Tableinfo_1.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
                        Tableinfo_1.TIndex = I
                        Tableinfo_1.StdIndex = StdIndex
                        ClsRef_DKind.Cls_TextBox(I).TableInfo = Tableinfo_1
                        'コントロール位置コントロールリストにセット
                        ClsRef_DKind.Int_MeisaiTextIndexList(MCnt2, MCnt) = I

                        Dim CtrlMIndex As Integer = -1


                        ' Slot 0 marks the start of a line and slot 18 marks its end. Slot 2 marks
                        ' where input starts and gets the help list and function keys. Any slot
                        ' above 18 ends the whole detail loop.
                        Select Case MCnt
                            Case 0
                                ' These two counters are cleared at the start of every line and
                                ' are passed to InitControl_SetTeiseiSuu for each detail wrapper.
                                HLineCount_1 = -1
                                HLineDfNo = -1
                                CtrlMIndex = RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_TxtSKCode
                                With ClsRef_DKind.Cls_TextBox(I)
                                    .SetTextBox = Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                                End With
                                ' The line's first and last wrappers are registered with the
                                ' detail line info, together with their slots.
                                ClsRef_DKind.Cls_MeisaiInfo.SetStartText(MCnt2, I, ClsRef_DKind.Cls_TextBox(I))
                            Case 1
                                CtrlMIndex = RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_GyouNo
                                With ClsRef_DKind.Cls_TextBox(I)
                                    .SetTextBox = Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                                End With
                                ClsRef_DKind.Cls_MeisaiInfo.SetGyouNoText(MCnt2, ClsRef_DKind.Cls_TextBox(I))
                            Case 2 '商品コード
                                CtrlMIndex = RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_TxtGoodsNo
                                With ClsRef_DKind.Cls_TextBox(I)
                                    .SetTextBox = Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                                    .SetLabel = Lbl_TypeC_GoodsNo
                                End With
                                SetObjCtrol(TabPage, Me.GB_Meisai_TypeC)
                                ClsRef_DKind.Cls_MeisaiInfo.SetInputStartText(MCnt2, ClsRef_DKind.Cls_TextBox(I))
                                ' The goods help list is bound to this line's own help and write
                                ' buttons, and Tbl_Tanka is passed as the second table.
                                Set_HelpList(ClsRef_DKind, I, CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo,
                                             CYRIBEXSystemTable.TableNo.Tbl_Tanka,
                                             Ctrl_Meisai_TypeC(MCnt2).Ctrl_Button(RalmeLia.RalmeLia.CYRIBEXButtonKind.BTN_HELP, RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_TxtGoodsNo),
                                             Ctrl_Meisai_TypeC(MCnt2).Ctrl_Button(RalmeLia.RalmeLia.CYRIBEXButtonKind.BTN_WRITE, RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_TxtGoodsNo), True, True, CYRIBEXSystemTable.TableNo.Tbl_Unknown, False)
                                SetFKey(ClsRef_DKind.Cls_TextBox(I), Cls_FKey.Int_Key_HELPList)
                                SetFKey(ClsRef_DKind.Cls_TextBox(I), Cls_FKey.Int_Key_ShowWritePg)
                                SetFKey(ClsRef_DKind.Cls_TextBox(I), Cls_FKey.Int_Key_ShowWritePg2)
                                SetFKey(ClsRef_DKind.Cls_TextBox(I), Cls_FKey.Int_Key_Delete)
                                SetFKey(ClsRef_DKind.Cls_TextBox(I), Cls_FKey.Int_Key_INSERT)
                            Case 3
                                '品名・規格
                                CtrlMIndex = RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_TxtHinName
                                With ClsRef_DKind.Cls_TextBox(I)
                                    .SetTextBox = Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                                    .SetLabel = Lbl_TypeC_HinName

                                End With
                                SetObjCtrol(TabPage, Me.GB_Meisai_TypeC)
                            Case 4
                                '数量
                                CtrlMIndex = RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_TxtSuu
                                With ClsRef_DKind.Cls_TextBox(I)
                                    .SetTextBox = Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                                    .SetLabel = Lbl_TypeC_Suu
                                End With
                                SetObjCtrol(TabPage, Me.GB_Meisai_TypeC)
                            Case 5
                                '引当数
                                CtrlMIndex = RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_TxtHikiate
                                With ClsRef_DKind.Cls_TextBox(I)
                                    .SetTextBox = Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                                    .SetLabel = Lbl_TypeC_Hikiai
                                End With
                                SetObjCtrol(TabPage, Me.GB_Meisai_TypeC)
                            Case 6
                                '原価単価
                                CtrlMIndex = RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_TxtGenkaTanka
                                With ClsRef_DKind.Cls_TextBox(I)
                                    .SetTextBox = Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                                    .MoneySetKanma = True
                                    .LostFocusDataChange = True
                                    ' The cost unit price shows two decimals, while the other
                                    ' money columns use "#,0".
                                    .MoneyChangeFormat = "#,0.00"
                                    .SetLabel = Lbl_TypeC_GenkaTanka
                                End With
                                SetObjCtrol(TabPage, Me.GB_Meisai_TypeC)
                            Case 7
                                '原価額
                                CtrlMIndex = RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_TxtGenkaKin
                                With ClsRef_DKind.Cls_TextBox(I)
                                    .SetTextBox = Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                                    .MoneySetKanma = True
                                    .LostFocusDataChange = True
                                    .MoneyChangeFormat = "#,0"
                                    .SetLabel = Lbl_TypeC_GenkaKin
                                End With
                                SetObjCtrol(TabPage, Me.GB_Meisai_TypeC)
                                ' Slots of the cost and price amounts are kept per line for the
                                ' tax calculation code.
                                ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex1_1(MCnt2) = I

                            Case 8
                                '売価単価
                                CtrlMIndex = RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_TxtBaikaTanka
                                With ClsRef_DKind.Cls_TextBox(I)
                                    .SetTextBox = Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                                    .MoneySetKanma = True
                                    .LostFocusDataChange = True
                                    .MoneyChangeFormat = "#,0"
                                    .SetLabel = Lbl_TypeC_BaikaTanka
                                End With
                                SetObjCtrol(TabPage, Me.GB_Meisai_TypeC)
                            Case 9
                                '売価額
                                CtrlMIndex = RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_TxtBaikaKin
                                With ClsRef_DKind.Cls_TextBox(I)
                                    .SetTextBox = Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                                    .MoneySetKanma = True
                                    .LostFocusDataChange = True
                                    .MoneyChangeFormat = "#,0"
                                    .SetLabel = Lbl_TypeC_BaikaKin
                                End With
                                SetObjCtrol(TabPage, Me.GB_Meisai_TypeC)
                                ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex2_1(MCnt2) = I

                            Case 10
                                '備考
                                CtrlMIndex = RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_txtBik
                                With ClsRef_DKind.Cls_TextBox(I)
                                    .SetTextBox = Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                                    .SetLabel = Lbl_TypeC_Bikou
                                End With
                                SetObjCtrol(TabPage, Me.GB_Meisai_TypeC)
                            Case 11, 12, 13, 14, 15, 16, 17
                                '単価区分
                                CtrlMIndex = MCnt
                                With ClsRef_DKind.Cls_TextBox(I)
                                    .SetTextBox = Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                                End With
                            Case 18
                                '受発注区分
                                CtrlMIndex = RalmeLia.NSDD_Meisai_TypeC.SyneLinIndex.MS_txtUkeHacu
                                With ClsRef_DKind.Cls_TextBox(I)
                                    .SetTextBox = Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                                End With
                                ClsRef_DKind.Cls_MeisaiInfo.SetEndText(MCnt2, I, ClsRef_DKind.Cls_TextBox(I))
                            Case Else
                                Exit Do
                        End Select


                        ' Enabled comes from the call's return value, and Visible comes from
                        ' Displayed after the call. Displayed starts as True. The call is given
                        ' the field position MCnt and 0, so the result is the same on every line.
                        Dim Displayed As Boolean = True
                        With Ctrl_Meisai_TypeC(MCnt2).Ctrl_Txt(CtrlMIndex)
                            .Enabled = ClsPub_SystemTableWrite.IsDenpyouInputTextBox(MTableNo_1, MCnt, 0, Displayed, -1)
                            .Visible = Displayed
                        End With


                        If TabPage IsNot Nothing Then
                            ClsRef_DKind.Cls_TextBox(I).AddLabelCtrl(TabPage, False)
                        End If
                        If LabelCtrl IsNot Nothing Then
                            ClsRef_DKind.Cls_TextBox(I).AddLabelCtrl(LabelCtrl, False)
                        End If

                        ' Same order as in the header loop: item setup, list append, then standard
                        ' info.
                        InitControl_OneTextBoxItem(ClsRef_DKind, I, MCnt, Item_Meisai, CtrlReturn)
                        ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(I))


                        InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(I))

                        InitControl_SetTeiseiSuu(ClsRef_DKind, HLineCount_1, HLineDfNo)
                        VCnt += 1
                        MCnt += 1
                    End If
                Else
                    Exit Do
                End If
            Loop

            ' The detail lists are paired with the detail index table, one list per field
            ' position.
            Set_AddChangeGetTextBox(ClsRef_DKind, TBArrayList_Meisai, MeisaiIndex)
            ' Existing move info and control list are reused, and missing ones are created here.
            If ClsRef_DKind.Cls_CtrlMoveInfo Is Nothing Then
                ClsRef_DKind.Cls_CtrlMoveInfo = New CYRIBEXControlMove.NSD_C_MoveInfo
            End If
            If ClsRef_DKind.Cls_CtrlList Is Nothing Then
                ClsRef_DKind.Cls_CtrlList = New ArrayList
            End If
            ' A single settings object is reused for every move entry, with its fields overwritten
            ' on each pass before InitControl_SetDenpyouCtrlInfo reads it.
            Dim NewSettingCls As New NSD_PG_DenpyouCtrlSettingInfo

            With NewSettingCls
                .Cls_DKind = ClsRef_DKind
            End With
            ' Fetches the ordered move list for slip type C in the sales style.
            Dim CMInfo As CYRIBEXControlMove.NSD_CM_MoveInfo_List = ClsPub_SystemTableWrite.DenpyouMeisaiMoveInfo(NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C, CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, SortIndex)
            ' One counter per detail slot counts how many times that slot has appeared in the move
            ' list. The count gives the line number of each occurrence.
            Dim TableMGyouCnString(AllMFMaxCount) As Integer
            For I = 0 To CMInfo.List.Length - 1
                Dim NewTableFieldInfo As NSD_PG_TableFieldInfo = Nothing
                Dim CMoveInfo As CYRIBEXControlMove.NSD_CM_MoveInfo = CMInfo.List(I)
                Dim TableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_Unknown
                Dim SIndex_1 As Integer = CMoveInfo.IntCls_IndexNo
                ' Footer fields belong to the slip table too, so header and footer entries both
                ' use the sales slip table.
                Select Case CMoveInfo.IntCls_HeaderMeisaiStyle
                    Case CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                        TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
                    Case CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                        TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
                    Case CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
                End Select
                ClsPub_SystemTableWrite.GetTableFieldName(TableNo, SIndex_1, NewTableFieldInfo, HMStyle)
                Dim MeisaiLineNo As Integer = 0
                Dim ClsRef_Denpyou As NSD_PG_DenpyouCtrlSettingInfo = NewSettingCls
                Dim Index As Integer = 0
                Select Case CMoveInfo.IntCls_HeaderMeisaiStyle
                    Case CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header, CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        ' Header and footer entries use the header index table directly; no offset
                        ' is added.
                        Index = HeadIndex.Items(SIndex_1)
                    Case CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                        Index = MeisaiIndex.Items(SIndex_1)
                        TableMGyouCnString(Index) += 1
                        MeisaiLineNo = TableMGyouCnString(Index)
                        ' Detail index = slot + MeisaiTopIndex + (line - 1) × MFMaxCount.
                        ' For example, slot 4 on its third line with base 20 and 15 text boxes per
                        ' line is 4 + 20 + 30 = 54.
                        Index += (MeisaiTopIndex + (TableMGyouCnString(Index) - 1) * MFMaxCount)
                End Select
                ' The field's control kind decides whether the entry points to a text-box slot or
                ' a check-box slot.
                Select Case NewTableFieldInfo.Int_ControlKind
                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        ClsRef_Denpyou.Int_CStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                        ClsRef_Denpyou.Int_TxtBoxIndex = Index
                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        ClsRef_Denpyou.Int_CStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                        ClsRef_Denpyou.Int_CheckBoxIndex = Index
                End Select

                With ClsRef_Denpyou
                    .Ctrl_TabPage = Nothing
                    ' The skip group comes from the table field info and the slot number from the
                    ' move entry; SetSkipList later works from these settings.
                    .Int_SkipGroupNo = NewTableFieldInfo.Int_SkipGroupNo
                    .Int_SIndex = CMoveInfo.IntCls_IndexNo
                End With
                NewSettingCls.Int_AfterMoveCount1 = CMoveInfo.IntCls_AfterMoveCount
                NewSettingCls.Cls_CM_MInfo = CMoveInfo
                ' Called once per move entry, with the field info and the line number worked out
                ' above.
                InitControl_SetDenpyouCtrlInfo(NewSettingCls, NewTableFieldInfo, MeisaiLineNo)
            Next
            ' Moving before the first control goes to Txt_Search01, and moving past the last goes
            ' to P_End_TypeC with move-and-return turned on.
            With ClsRef_DKind.Cls_CtrlMoveInfo
                .Cls_FirstBeforeCtrl = Me.Txt_Search01
                .Cls_LastNextCtrl = P_End_TypeC
                .BlnCls_LastNextCtrl_MoveAndReturn = True
            End With
            ' Runs only after every move entry has been added, so the skip list covers the whole
            ' order.
            NewSettingCls.Cls_DKind.Cls_CtrlMoveInfo.SetSkipList()
        Catch ex As Exception
            ' The error text is shown in an error message box owned by this form, and the method
            ' then returns without rethrowing.
            Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub

#End Region

End Class
