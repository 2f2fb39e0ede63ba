' Sets up the sports slip input area of SFrm_UriageMain. It first fills the competition combo. It
' then wraps each header, footer and detail text box in an NSDTextBox, held in
' ClsRef_DKind.Cls_TextBox at a slot taken from the system table's field-to-slot maps. Header and
' footer fields share one walk, where the field number picks the form control. Detail fields
' repeat a per-row walk, offsetting each slot by its row. While walking, the code records date,
' tax and amount slots on ClsRef_DKind and PgStyle. It then turns the system table's move list
' into control-move settings and builds the skip list last, after every box exists.
Option Explicit On

Imports System
Imports NSD_DenpyoDataInfo
Imports RalmeLia
Imports SyneLin
Imports NSD_PG_CtrlInfo
Imports NSDControlMove
Imports NSDSystemTableWrite
Imports NSDSystemTable

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "各種入力コントロールの初期化＆セット処理（スポーツ）"

    ''' <summary>
    ''' 入力コントロールの初期化(スポーツ関係)
    ''' </summary>
    ''' <param name="ClsRef_DKind">各全体コントロール情報参照型</param>
    Private Sub InitControl_Sports(ByRef ClsRef_DKind As NSD_DenpyouKindCtrlInfo)

        ' Every step below runs inside this Try. An exception anywhere is only shown in a message
        ' box, and the method returns with ClsRef_DKind partly filled.
        Try

            'クラス内定数
            Const Const_LargeDenpyouKind As NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO = _
            NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports

            ' Int_KindIndex is passed unchanged to every system-table lookup and to
            ' IntCls_MaxMeisaiGyouCount, so all counts, maps and row counts below come from the
            ' same kind entry. Int_MoveKindIndex is used only for the move-list lookup.
            Dim Int_KindIndex As Integer = 8
            Dim Int_MoveKindIndex As Integer = 0

            Dim FieldTNo As TableNo = TableNo.Tbl_UriageDenpyou
            Dim FieldMeisaiTNo As TableNo = TableNo.Tbl_UriageMeisai
            ' Header and footer fields both live in Tbl_UriageDenpyou and are walked together in
            ' the header loop. The counts taken for Tbl_Unknown only add to the size of the
            ' text-box array.
            Dim FieldHeadFootTNo As TableNo = TableNo.Tbl_Unknown

            Dim CtrlD_Head As NsdD_Head_Sport = NsdD_Head_Sport1
            Dim CtrlD_Meisai() As NsdD_Meisai_Sport = Cls_InputMeisai_Sports
            ' Int_MaxMeisaiCount is the number of detail-row control sets on the form. It is
            ' separate from IntCls_MaxMeisaiGyouCount(Int_KindIndex), which drives the detail walk
            ' and the array sizes.
            ClsRef_DKind.Int_MaxMeisaiCount = CtrlD_Meisai.Length
            Dim CtrlD_Footer As NsdD_Footer_Sport = NsdD_Footer_Sport1

            '**コントロールの初期化******************************************************************

            Dim PgStyle As New ClsSystemMain.NSDPgSystemInfo_DenpyouStyle

            ' PgStyle keeps a fresh default instance when the header kind is D_Unknown; otherwise
            ' it takes the per-kind date settings. The header walk writes slot indexes into it
            ' before InitControl_SetDayPcDateInfo consumes it.
            Dim DenpyouHeaderKind As NSD_DENPYOU_HEADER_KIND = ClsRef_DKind.Get_DenpyouHeaderKind()
            If DenpyouHeaderKind <> NSD_DENPYOU_HEADER_KIND.D_Unknown Then
                '各伝票種類毎(日付関連)
                PgStyle = ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(DenpyouHeaderKind)
            End If

            InitCtrol_SetForeColorBlack(GB_Sports)              '各GB(伝票別)のForeColorを黒に設定
            InitCtrol_SetForeColorBlack(GB_Head_Sport)            '各GBのForeColorを黒に設定
            InitCtrol_SetForeColorBlack(GB_Meisai_Sport)          '各GBのForeColorを黒に設定
            InitCtrol_SetForeColorBlack(GB_Footer_Sport)          '各GBのForeColorを黒に設定

            '競技コンボ
            With CtrlD_Head.Ctrl_Cmb(NsdD_Head_Sport.SyneLinIndex.Cmb_Kyougi)
                ' The combo is rebuilt from scratch with only the large-kind entries whose header
                ' style is D_Sports. Each item keeps i, its position in the full list, not its
                ' position in the combo. For example, if entries 0 and 2 match, the combo holds
                ' two items carrying 0 and 2.
                .Items.Clear()
                For i As Integer = 0 To Cls_LargeDenpyouKind(Const_LargeDenpyouKind).Count - 1
                    Dim Cls As NSDSystemTable.NSDMyCompany_Info.CYRIBEXMyInfo_MyName = Cls_LargeDenpyouKind(Const_LargeDenpyouKind).Item(i)
                    If Cls.UriageDenpyouHeaderStyle = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports Then
                        CtrlD_Head.Ctrl_Cmb(NsdD_Head_Sport.SyneLinIndex.Cmb_Kyougi).Items.Add(New NSD_PG_Denpyou_StyleInfo(Cls.DenpyouName, i))
                    End If
                    Cls = Nothing
                Next i
                ' Index 0 makes the first matching entry current. If no entry matched, the combo
                ' is empty, this assignment raises an exception, and the Catch below reports it.
                .SelectedIndex = 0
            End With
            ' InitControl_ComboBox runs only after the items exist and a selection is made, tying
            ' the combo to GB_Head_Sport.
            InitControl_ComboBox(CtrlD_Head.Ctrl_Cmb(NsdD_Head_Sport.SyneLinIndex.Cmb_Kyougi), GB_Head_Sport, Nothing)

            '****************************************************************************************

            Dim CtrlDList_Head(31) As ArrayList
            Dim CtrlDList_Meisai(27) As ArrayList

            ' Each area has two counts. Style_TextBoxCount gives how many text boxes the area
            ' holds and sizes the slot array and the row offsets. Style_All is used as the last
            ' field number, including other control kinds, and bounds the field walks.
            Dim HeaderDataMaxIndex As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(FieldTNo, Int_KindIndex, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal) '明細行１個目までのヘッダコントロール数
            Dim MeisaiDataMaxIndex As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(FieldMeisaiTNo, Int_KindIndex, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal) '明細コントロール１段毎のフィールド数
            Dim FooterDataMaxIndex As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(FieldHeadFootTNo, Int_KindIndex, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)  '明細行の後にあるコントロール数
            Dim HeaderMaxIndex As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(FieldTNo, Int_KindIndex, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal) '明細行１個目までのヘッダコントロール数
            Dim MeisaiMaxIndex As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(FieldMeisaiTNo, Int_KindIndex, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal) '明細コントロール１段毎のフィールド数
            Dim FooterMaxIndex As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(FieldHeadFootTNo, Int_KindIndex, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)  '明細行の後にあるコントロール数

            ' The input info gives each field's control kind, and the index info maps a field
            ' number to its slot in Cls_TextBox. Both are indexed by field number, with header and
            ' footer sharing one table.
            Dim CompHeaderFoot As NSDSystemTableWrite.NSDTableItemInputInfo = ClsPub_SystemTableWrite(FieldTNo, Int_KindIndex)
            Dim CompHeaderFootInd As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(FieldTNo, Int_KindIndex)

            Dim CompMeisai As NSDSystemTableWrite.NSDTableItemInputInfo = ClsPub_SystemTableWrite(FieldMeisaiTNo, Int_KindIndex)
            Dim CompMeisaiInd As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(FieldMeisaiTNo, Int_KindIndex)

            Dim CompFooter As NSDSystemTableWrite.NSDTableItemInputInfo = ClsPub_SystemTableWrite(FieldHeadFootTNo, Int_KindIndex)
            Dim CompFooterInd As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(FieldHeadFootTNo, Int_KindIndex)

            ' Slots are laid out as the header-table block (header and footer fields), one
            ' MeisaiDataMaxIndex block per detail row, then FooterDataMaxIndex. For example, with
            ' 30 header-table boxes, 28 per row, 5 rows and 2 footer boxes, this gives 30 + 28 * 5
            ' + 2 = 172 slots, indexes 0 to 171.
            Dim TextBoxMaxCount As Integer = HeaderDataMaxIndex + (MeisaiDataMaxIndex * IntCls_MaxMeisaiGyouCount(Int_KindIndex)) + FooterDataMaxIndex
            ReDim ClsRef_DKind.Cls_TextBox(TextBoxMaxCount - 1)

            ' The list is created only when missing and otherwise reused. Boxes are appended in
            ' creation order, so in this run header-table boxes precede detail boxes.
            If ClsRef_DKind.Cls_TextBoxList Is Nothing Then
                ClsRef_DKind.Cls_TextBoxList = New ArrayList
            End If

            'ヘッダー部(テキストボックス)への配置
            Dim HeadIndex As Integer = 0
            Dim Ctrl_Label As Object = Nothing
            Dim Ctrl_SubLabel As Object = Nothing
            Dim MStdIndex As Integer = 0

            ' Int_HeaderTextIndexList gets one entry per header field number 0 to HeaderMaxIndex.
            ' Entries for fields that are not text boxes keep 0.
            ReDim ClsRef_DKind.Int_HeaderTextIndexList(HeaderMaxIndex)
            ReDim ClsRef_DKind.IntCls_SetDay2_TextBoxIndex(2)
            ' Init_Calc_HeaderInfo is called once with 0, before any header-table text box exists.
            Call Init_Calc_HeaderInfo(ClsRef_DKind, 0)

            'ヘッダー部分
            Do While HeadIndex <= HeaderMaxIndex
                ' A field whose control kind is not a text box gets no NSDTextBox, no list entry
                ' and no index-list entry; only HeadIndex advances.
                If (CompHeaderFoot.Items(HeadIndex).Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox) = False Then
                    HeadIndex += 1
                    Continue Do
                End If

                If CtrlDList_Head(HeadIndex) Is Nothing Then
                    CtrlDList_Head(HeadIndex) = New ArrayList
                End If

                ' Indx is the field's slot in Cls_TextBox. Other code reaches the box through this
                ' slot, not through HeadIndex, and the slot is recorded under the field number in
                ' Int_HeaderTextIndexList.
                Dim Indx As Integer = CompHeaderFootInd.Items(HeadIndex)

                Dim CurrencyFlg As Boolean = False
                ClsRef_DKind.Cls_TextBox(Indx) = New NSDTextBox
                ' The new box is initialized with both its slot and its field number before any
                ' form control is attached to it.
                Call InitControl_OneTextBox(ClsRef_DKind, Indx, HeadIndex, Int_KindIndex, NSDSystemTable.TableNo.Tbl_UriageDenpyou)

                Dim TextInfo As New NSD_PG_TableInfo
                TextInfo.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                TextInfo.TIndex = Indx      'TIndex保存
                ' MStdIndex changes only in the detail walk, so every header and footer box stores
                ' StdIndex 0.
                TextInfo.StdIndex = MStdIndex
                ClsRef_DKind.Cls_TextBox(Indx).TableInfo = TextInfo

                ClsRef_DKind.Int_HeaderTextIndexList(HeadIndex) = Indx
                ' A value of -1 means not chosen. After the Select, at most one of H_CtrlIndex and
                ' F_CtrlIndex is set, deciding whether the box binds to a header control or a
                ' footer control. Cases 0 to 2 set neither and bind fixed form controls instead.
                Dim H_CtrlIndex As NsdD_Head_Sport.SyneLinIndex = -1
                Dim F_CtrlIndex As NsdD_Footer_Sport.SyneLinIndex = -1
                Dim ComboIndex As Integer = -1
                Dim KeyCodes() As System.Windows.Forms.Keys = Nothing
                ' BlnCommonTextBox is True only for fields 0 to 2, which bind controls outside the
                ' sports group boxes. It is passed to InitControl_SetCommonTextBoxInfo at the end
                ' of the iteration.
                Dim BlnCommonTextBox As Boolean = False
                Dim MoneyFlg As Boolean = False
                Dim MoneyFormat As String = Nothing
                ' Ctrl_SubLabel is cleared for every field, so only field 18 adds a second label.
                ' Ctrl_Label needs no reset here because every case that reaches the end assigns
                ' it through SetObjCtrol.
                Ctrl_SubLabel = Nothing            'テキストボックスの左右でペアを組むコントロールの場合

                Select Case HeadIndex
                    Case 0      '伝票番号
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = Txt_JisyaDenpyouNo
                            .SetLabel = Lbl_DenpyouNo
                            SetObjCtrol(Ctrl_Label, GB_Denpyou)
                            .LostFocusDataChange = True
                            ClsRef_DKind.IntCls_JisyaDenpyouNo_TextBoxIndex = Indx
                        End With
                        BlnCommonTextBox = True
                    Case 1      '得意先コード
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = Txt_Customer
                            .SetLabel = Lbl_Customer
                            SetObjCtrol(Ctrl_Label, GB_Customer)
                            .LostFocusDataChange = True
                            ' BlnCls_SetCustomerHelpList is a form-level flag. While it is False,
                            ' Set_HelpList gets False as its last argument and the help,
                            ' write-screen and delete keys are registered. Once the flag is True,
                            ' Set_HelpList gets True and no keys are registered.
                            If BlnCls_SetCustomerHelpList = False Then
                                Call Set_HelpList(ClsRef_DKind, Indx, TableNo.Tbl_CustomerCommonInfo, TableNo.Tbl_Unknown, _
                                                  Btn_Help_Customer, Btn_Write_Customer, True, True, TableNo.Tbl_Unknown, False)
                                Call SetFKey(ClsRef_DKind.Cls_TextBox(Indx), Cls_FKey.Int_Key_HELPList)
                                Call SetFKey(ClsRef_DKind.Cls_TextBox(Indx), Cls_FKey.Int_Key_ShowWritePg)
                                Call SetFKey(ClsRef_DKind.Cls_TextBox(Indx), Cls_FKey.Int_Key_Delete)
                                BlnCls_SetCustomerHelpList = True
                            Else
                                Call Set_HelpList(ClsRef_DKind, Indx, TableNo.Tbl_CustomerCommonInfo, TableNo.Tbl_Unknown, _
                                                 Btn_Help_Customer, Btn_Write_Customer, True, True, TableNo.Tbl_Unknown, True)
                            End If
                        End With
                        BlnCommonTextBox = True
                    Case 2      '得意先名 
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = Txt_CustomerName
                            .SetLabel = Lbl_Customer
                            SetObjCtrol(Ctrl_Label, GB_Customer)
                        End With
                        BlnCommonTextBox = True
                    Case 3      '競技
                        ' The competition field binds to header control 3 and to combo 3, the
                        ' combo filled above. KeyCodes D0 and D1 are handed to SelectKeyCodes in
                        ' the header binding branch below.
                        H_CtrlIndex = 3
                        ComboIndex = 3      '単Valueのコンボ
                        KeyCodes = New System.Windows.Forms.Keys() {Keys.D0, Keys.D1}
                        Call SetFKey(ClsRef_DKind.Cls_TextBox(Indx), Cls_FKey.Int_Key_HELPList)
                    Case 4      '日付（請求対象日）
                        H_CtrlIndex = 4
                    Case 5      '日付（請求書発行日）
                        H_CtrlIndex = 5
                        ' Only this date field and footer field 21 get a calendar button. This
                        ' field is always recorded as IntCls_SetDay_TextBoxIndex. It also becomes
                        ' Int_SeikyuCheckDayIndex when Int_SeikyuTaisyouDay is 0.
                        Call Set_DateButton(ClsRef_DKind, Indx, CtrlD_Head.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_Calender, H_CtrlIndex))
                        PgStyle.IntCls_SetDay_TextBoxIndex = Indx
                        Select Case PgStyle.Int_SeikyuTaisyouDay
                            Case 0
                                PgStyle.Int_SeikyuCheckDayIndex = Indx
                        End Select
                        ' With Int_TaxTaisyouDay = 0, this field becomes the tax-check date. With
                        ' 1, this Select does nothing and case 21 sets Int_TaxCheckDayIndex
                        ' instead. With any other value, neither case sets it.
                        Select Case PgStyle.Int_TaxTaisyouDay
                            Case 0
                                PgStyle.Int_TaxCheckDayIndex = Indx
                        End Select
                        Call SetFKey(ClsRef_DKind.Cls_TextBox(Indx), Cls_FKey.Int_Key_HELPList)
                    Case 6      '支払日
                        ' Fields 6 to 10 bind to header controls one above their field number (6
                        ' to 7, up to 10 to 11), so this walk binds no header control numbered 6.
                        H_CtrlIndex = 7
                    Case 7      '支払方法
                        H_CtrlIndex = 8
                    Case 8      '振込手数料
                        H_CtrlIndex = 9
                    Case 9      '作成日付（社名）
                        H_CtrlIndex = 10
                    Case 10     '作成日付（会社名）
                        H_CtrlIndex = 11

                    Case 11     '売上担当者     'Footer -----------------------------
                        ' Fields 11 to 31 bind to footer controls. Fields 11 to 20 use their field
                        ' number plus one, field 21 uses footer control 6, and fields 22 to 31 use
                        ' their own number.
                        F_CtrlIndex = 12
                    Case 12     '合計金額_スポーツ用品
                        F_CtrlIndex = 13
                    Case 13     '合計金額_フィットネス
                        F_CtrlIndex = 14
                    Case 14     '請求対象額合計
                        F_CtrlIndex = 15
                    Case 15     '請求書発行額（会社名）
                        F_CtrlIndex = 16
                    Case 16     '今回請求額（社名）
                        F_CtrlIndex = 17
                    Case 17     '今回請求額（会社名）
                        F_CtrlIndex = 18
                    Case 18     '今回消費税額（社名）
                        F_CtrlIndex = 19
                        ' MoneyFlg and MoneyFormat are read by the binding branch below, which
                        ' turns on comma grouping with "#,0" and LostFocusDataChange. Both are
                        ' declared per iteration, so only fields 18 and 19 get them.
                        MoneyFlg = True
                        MoneyFormat = "#,0"
                        ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_1 = Indx       '「９」にて消費税を計算、スキップする際、ヘッダ部分の消費税計算用

                        ' The amount label is attached beside the group box as a second label,
                        ' through Ctrl_SubLabel.
                        Call SetObjCtrol(Ctrl_SubLabel, Lbl_Sport2_Kin)        'NSD方式での設定方法

                    Case 19     '今回消費税額（会社名）
                        F_CtrlIndex = 20
                        MoneyFlg = True
                        MoneyFormat = "#,0"
                        ' IntCls_TaxDispIndex keeps field 19's slot, so the second tax amount box
                        ' can be reached directly.
                        ClsRef_DKind.IntCls_TaxDispIndex = Indx
                    Case 20     '備考１
                        F_CtrlIndex = 21
                        MoneyFlg = False
                        MoneyFormat = Nothing
                    Case 21     '支払日（社名）
                        F_CtrlIndex = 6

                        Call Set_DateButton(ClsRef_DKind, Indx, CtrlD_Footer.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_Calender, F_CtrlIndex))

                        ' Field 21 is always recorded as Int_SeikyuDayIndex. It also becomes
                        ' Int_TaxCheckDayIndex when Int_TaxTaisyouDay is 1, the counterpart of
                        ' case 5's value 0.
                        PgStyle.Int_SeikyuDayIndex = Indx
                        Select Case PgStyle.Int_TaxTaisyouDay
                            Case 1
                                PgStyle.Int_TaxCheckDayIndex = Indx
                        End Select
                        Call SetFKey(ClsRef_DKind.Cls_TextBox(Indx), Cls_FKey.Int_Key_HELPList)
                    Case 22     '計算用(仕入)原価金額(500円用) 
                        F_CtrlIndex = 22
                        ' Fields 22 to 27 store their slots in six IntCls_Header_Tax indexes, so
                        ' other code can reach these cost and price boxes by slot without
                        ' repeating the field walk.
                        ClsRef_DKind.IntCls_Header_TaxGenkaKin1_Index = Indx        '計算用原価金額(500円用)Index
                    Case 23     '計算用(仕入)原価金額(800円用) 
                        F_CtrlIndex = 23
                        ClsRef_DKind.IntCls_Header_TaxGenkaKin2_Index = Indx        '計算用原価金額(800円用)Index
                    Case 24     '計算用(仕入)原価金額(1000円用)
                        F_CtrlIndex = 24
                        ClsRef_DKind.IntCls_Header_TaxGenkaKin3_Index = Indx        '計算用原価金額(1000円用)Index
                    Case 25     '計算用(販売)売価金額(500円用) 
                        F_CtrlIndex = 25
                        ClsRef_DKind.IntCls_Header_TaxBaikaKin1_Index = Indx        '計算用売価金額(500円用)Index
                    Case 26     '計算用(販売)売価金額(800円用) 
                        F_CtrlIndex = 26
                        ClsRef_DKind.IntCls_Header_TaxBaikaKin2_Index = Indx        '計算用売価金額(800円用)Index
                    Case 27     '計算用(販売)売価金額(1000円用)
                        F_CtrlIndex = 27
                        ClsRef_DKind.IntCls_Header_TaxBaikaKin3_Index = Indx        '計算用売価金額(1000円用)Index

                    Case 28     '消費税率_500円用
                        ' Fields 28 to 31 bind to footer controls but record no dedicated slot
                        ' index. Their slots are kept only in Int_HeaderTextIndexList.
                        F_CtrlIndex = 28
                    Case 29     '消費税率_800円用
                        F_CtrlIndex = 29
                    Case 30     '消費税率_1000円用
                        F_CtrlIndex = 30
                    Case 31     '消費税率_000円用
                        F_CtrlIndex = 31
                    Case Else
                        ' A field number above 31 ends the header walk early. The box already
                        ' created for that field gets no control, labels or list entry.
                        Exit Do   'Do While loop.
                End Select
                'ヘッダー部分----------------------------------------------------------------------------------
                If H_CtrlIndex <> -1 Then     '★ヘッダー部分のコントロール★
                    With ClsRef_DKind.Cls_TextBox(Indx)
                        .SetTextBox = CtrlD_Head.Ctrl_Txt(H_CtrlIndex)
                        If ComboIndex <> -1 Then
                            .SetComboBox = CtrlD_Head.Ctrl_Cmb(ComboIndex)
                            .SelectKeyCodes = KeyCodes
                        End If
                        .SetLabel = CtrlD_Head.Ctrl_Label(H_CtrlIndex)
                        .MoneySetKanma = MoneyFlg
                        .MoneyChangeFormat = MoneyFormat
                        ' Money fields also turn on LostFocusDataChange, as the fixed fields 0 and
                        ' 1 do.
                        If MoneyFlg = True Then
                            .LostFocusDataChange = True
                        End If
                        SetObjCtrol(Ctrl_Label, GB_Head_Sport)
                    End With
                ElseIf F_CtrlIndex <> -1 Then       '★フッダー部分のコントロール★
                    With ClsRef_DKind.Cls_TextBox(Indx)
                        .SetTextBox = CtrlD_Footer.Ctrl_Txt(F_CtrlIndex)
                        If ComboIndex <> -1 Then
                            .SetComboBox = CtrlD_Footer.Ctrl_Cmb(ComboIndex)
                            .SelectKeyCodes = KeyCodes
                        End If
                        .SetLabel = CtrlD_Footer.Ctrl_Label(F_CtrlIndex)
                        .MoneySetKanma = MoneyFlg
                        .MoneyChangeFormat = MoneyFormat
                        If MoneyFlg = True Then .LostFocusDataChange = True
                        SetObjCtrol(Ctrl_Label, GB_Footer_Sport)
                    End With
                End If

                ' The group box placed in Ctrl_Label by SetObjCtrol is added as a label control of
                ' the box. For field 18, the amount label is added as well.
                If Ctrl_Label Is Nothing = False Then
                    ClsRef_DKind.Cls_TextBox(Indx).AddLabelCtrl(Ctrl_Label, False)
                End If
                If Ctrl_SubLabel Is Nothing = False Then
                    ClsRef_DKind.Cls_TextBox(Indx).AddLabelCtrl(Ctrl_SubLabel, False)
                End If

                ' Order matters. InitControl_OneTextBoxItem gets the field's item info with
                ' CurrencyFlg still False. The box then joins Cls_TextBoxList, whose count later
                ' marks where detail boxes begin. Only after that are the standard and common-box
                ' settings applied.
                Call InitControl_OneTextBoxItem(ClsRef_DKind, Indx, HeadIndex, CompHeaderFoot, CurrencyFlg)
                ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(Indx))
                Call InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(Indx))
                Call InitControl_SetCommonTextBoxInfo(ClsRef_DKind, BlnCommonTextBox, Indx)
                HeadIndex += 1
            Loop

            ' Called once, after all header-table boxes exist, with the per-field lists and the
            ' field-to-slot map.
            Call Set_AddChangeGetTextBox(ClsRef_DKind, CtrlDList_Head, CompHeaderFootInd)
            ' This must follow the walk, because only now does PgStyle hold the date and tax-check
            ' slot indexes set by cases 5 and 21.
            Call InitControl_SetDayPcDateInfo(ClsRef_DKind, PgStyle)

            '**明細部**------------------------------------------------------------------------------------

            Dim TeisuuFirstIndex As Integer = -1
            Dim TeisuuLastIndex As Integer = -1
            HeadIndex = HeaderMaxIndex + 1
            Dim SyouhinGyouCnt As Integer = 0
            Dim MeisaiGyouCnt As Integer = 0

            '1行目
            Dim FirstGyouControlCount As Integer = ClsRef_DKind.Cls_TextBoxList.Count  '2段目作成用

            ' InitControl_MeisaiReDim gets the row count and the last detail field number before
            ' the walk writes Int_MeisaiTextIndexList(row, field). Cls_MeisaiInfo is rebuilt for
            ' the same row count.
            InitControl_MeisaiReDim(ClsRef_DKind, IntCls_MaxMeisaiGyouCount(Int_KindIndex), MeisaiMaxIndex)
            ClsRef_DKind.Cls_MeisaiInfo = New NSD_DenpyouMeisaiCtrlInfo(IntCls_MaxMeisaiGyouCount(Int_KindIndex))

            ' The walk covers MeisaiMaxIndex + 1 fields for each row. With MeisaiMaxIndex 27 and 5
            ' rows, HeadIndex runs from HeaderMaxIndex + 1 to HeaderMaxIndex + 140, which is 140
            ' steps.
            Do While HeadIndex <= HeaderMaxIndex + ((MeisaiMaxIndex + 1) * IntCls_MaxMeisaiGyouCount(Int_KindIndex))
                ' When the field number passes MeisaiMaxIndex, it wraps to 0 and the row advances.
                ' The check sits at the top of the loop so that skipped non-text-box fields also
                ' wrap.
                If SyouhinGyouCnt > MeisaiMaxIndex Then
                    SyouhinGyouCnt = 0
                    MeisaiGyouCnt += 1
                End If
                If (CompMeisai.Items(SyouhinGyouCnt).Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox) = False Then
                    HeadIndex += 1
                    SyouhinGyouCnt += 1
                    Continue Do
                End If

                If CtrlDList_Meisai(SyouhinGyouCnt) Is Nothing Then
                    CtrlDList_Meisai(SyouhinGyouCnt) = New ArrayList
                End If

                ' The slot is the field's row-0 slot, plus the header-table text-box count, plus
                ' one row block per earlier row. For example, field slot 2 with 30 header boxes
                ' and 28 boxes per row gives 2 + 30 + 28 = 60 in row 1.
                Dim Indx As Integer = CompMeisaiInd.Items(SyouhinGyouCnt)
                Indx += HeaderDataMaxIndex + (MeisaiDataMaxIndex * MeisaiGyouCnt)

                Dim CurrencyFlg As Boolean = False
                ClsRef_DKind.Cls_TextBox(Indx) = New NSDTextBox
                Call InitControl_OneTextBox(ClsRef_DKind, Indx, SyouhinGyouCnt, Int_KindIndex, NSDSystemTable.TableNo.Tbl_UriageMeisai)
                ' Field 0's slot becomes MStdIndex, and later fields of the same row store it as
                ' StdIndex. If field 0 is not a text box, MStdIndex keeps the previous row's
                ' value.
                Select Case SyouhinGyouCnt
                    Case 0
                        MStdIndex = Indx
                End Select
                Dim TextInfo As New NSD_PG_TableInfo
                TextInfo.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
                TextInfo.TIndex = Indx      'TIndex保存
                TextInfo.StdIndex = MStdIndex
                ClsRef_DKind.Cls_TextBox(Indx).TableInfo = TextInfo
                ClsRef_DKind.Int_MeisaiTextIndexList(MeisaiGyouCnt, SyouhinGyouCnt) = Indx

                ' Ctrl_Label is cleared for each detail field, so fields 0, 1 and 20 to 27, whose
                ' cases set no group box, get no label control.
                Ctrl_Label = Nothing
                Dim M_CtrlIndex As Integer = -1

                ' The field number picks the screen control in this row. Fields 0 to 5 and 15 to
                ' 27 use the same control number, field 14 uses control 6, and fields 6 to 13
                ' shift up by one to controls 7 to 14.
                Select Case SyouhinGyouCnt
                    Case 0      '開始行
                        ' Both indexes are reset at the start of each row and passed to
                        ' InitControl_SetTeiseiSuu after every field. No case in this walk gives
                        ' them another value.
                        TeisuuFirstIndex = -1
                        TeisuuLastIndex = -1
                        M_CtrlIndex = 0
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                        End With
                        ' For each row, Cls_MeisaiInfo records the start box (field 0, with its
                        ' slot), the row-number box (field 1), the first input box (field 2) and
                        ' the end box (field 27, with its slot).
                        ClsRef_DKind.Cls_MeisaiInfo.SetStartText(MeisaiGyouCnt, Indx, ClsRef_DKind.Cls_TextBox(Indx))

                    Case 1      '行No
                        M_CtrlIndex = 1
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                        End With
                        ClsRef_DKind.Cls_MeisaiInfo.SetGyouNoText(MeisaiGyouCnt, ClsRef_DKind.Cls_TextBox(Indx))

                    Case 2      '商品番号
                        M_CtrlIndex = 2
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_GoodsNo
                            .LostFocusDataChange = True
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                        ClsRef_DKind.Cls_MeisaiInfo.SetInputStartText(MeisaiGyouCnt, ClsRef_DKind.Cls_TextBox(Indx))
                        ' Goods help uses Tbl_GoodsCommonInfo with Tbl_Tanka as the second table,
                        ' along with this row's own help and write buttons. Unlike the customer
                        ' field, it registers its five function keys on every row.
                        Call Set_HelpList(ClsRef_DKind, Indx, TableNo.Tbl_GoodsCommonInfo, TableNo.Tbl_Tanka, _
                                          CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_Help, M_CtrlIndex), _
                                          CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_Write, M_CtrlIndex), _
                                          True, True, TableNo.Tbl_Unknown, False)
                        Call SetFKey(ClsRef_DKind.Cls_TextBox(Indx), Cls_FKey.Int_Key_HELPList)
                        Call SetFKey(ClsRef_DKind.Cls_TextBox(Indx), Cls_FKey.Int_Key_ShowWritePg)
                        Call SetFKey(ClsRef_DKind.Cls_TextBox(Indx), Cls_FKey.Int_Key_ShowWritePg2)
                        Call SetFKey(ClsRef_DKind.Cls_TextBox(Indx), Cls_FKey.Int_Key_Delete)
                        Call SetFKey(ClsRef_DKind.Cls_TextBox(Indx), Cls_FKey.Int_Key_INSERT)

                    Case 3      '品名
                        M_CtrlIndex = 3
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_HinName
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 4      '品番
                        M_CtrlIndex = 4
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_HinBan
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 5      'サイズ１
                        M_CtrlIndex = 5
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_Size1
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With

                    Case 14     '企画
                        M_CtrlIndex = 6
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_Kikaku
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 6      '数量１
                        M_CtrlIndex = 7
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_Suu1
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 7      'サイズ２
                        M_CtrlIndex = 8
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_Size2
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 8      '数量２
                        M_CtrlIndex = 9
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_Suu2
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 9      'サイズ３
                        M_CtrlIndex = 10
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_Size3
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 10     '数量３
                        M_CtrlIndex = 11
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_Suu3
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 11     'サイズ４
                        M_CtrlIndex = 12
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_Size4
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 12     '数量４
                        M_CtrlIndex = 13
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_Suu4
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 13     '数量合計
                        M_CtrlIndex = 14
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_TotalSuu
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 15     '単位
                        M_CtrlIndex = 15
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_Unit
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 16     '仕入課税区分
                        M_CtrlIndex = 16
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 17     '単価
                        M_CtrlIndex = 17
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            ' Unit price, like the amount field, uses comma grouping with "#,0"
                            ' and LostFocusDataChange, as the header money fields do.
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            .MoneyChangeFormat = "#,0"
                            .SetLabel = Lbl_Sport2_Tanka
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 18     '金額
                        M_CtrlIndex = 18
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            .MoneyChangeFormat = "#,0"
                            .SetLabel = Lbl_Sport2_Kin
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                            ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex1_1(MeisaiGyouCnt) = Indx        '「９」にて消費税を計算、スキップする際、計算用（仕入）消費税抜き金額
                        End With
                    Case 19     '備考２
                        M_CtrlIndex = 19
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                            .SetLabel = Lbl_Sport2_Bikou
                            SetObjCtrol(Ctrl_Label, GB_Meisai_Sport)
                        End With
                    Case 20     '商品00-2
                        M_CtrlIndex = 20
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                        End With
                    Case 21     '商品00-3
                        M_CtrlIndex = 21
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                        End With
                    Case 22     '商品00-4
                        M_CtrlIndex = 22
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                        End With
                    Case 23     '商品00-5
                        M_CtrlIndex = 23
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                        End With
                    Case 24     '商品00-6
                        M_CtrlIndex = 24
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                        End With
                    Case 25     '商品00-7
                        M_CtrlIndex = 25
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                        End With
                    Case 26     '商品00-8
                        M_CtrlIndex = 26
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                        End With
                    Case 27     '終了行
                        M_CtrlIndex = 27
                        With ClsRef_DKind.Cls_TextBox(Indx)
                            .SetTextBox = CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                        End With
                        ClsRef_DKind.Cls_MeisaiInfo.SetEndText(MeisaiGyouCnt, Indx, ClsRef_DKind.Cls_TextBox(Indx))
                    Case Else
                        Exit Do   'Do While loop.
                End Select

                ' HyoujiKengen starts True and is passed to IsDenpyouInputTextBox. The call's
                ' result sets Enabled, and HyoujiKengen as it stands afterwards sets Visible. The
                ' check uses only the field number, so a field is enabled or hidden alike on every
                ' row.
                Dim HyoujiKengen As Boolean = True
                With CtrlD_Meisai(MeisaiGyouCnt).Ctrl_Txt(M_CtrlIndex)
                    .Enabled = ClsPub_SystemTableWrite.IsDenpyouInputTextBox(FieldMeisaiTNo, SyouhinGyouCnt, 0, HyoujiKengen, -1)
                    .Visible = HyoujiKengen
                End With
                '-------------------------------------------------------------------

                If Ctrl_Label Is Nothing = False Then
                    ClsRef_DKind.Cls_TextBox(Indx).AddLabelCtrl(Ctrl_Label, False)
                End If
                ' Ctrl_SubLabel is not cleared in the detail walk, so it still holds whatever the
                ' last header field left there.
                If Ctrl_SubLabel Is Nothing = False Then
                    ClsRef_DKind.Cls_TextBox(Indx).AddLabelCtrl(Ctrl_SubLabel, False)
                End If

                ' The order matches the header walk, except that InitControl_SetTeiseiSuu takes
                ' the place of the common-box settings.
                Call InitControl_OneTextBoxItem(ClsRef_DKind, Indx, SyouhinGyouCnt, CompMeisai, CurrencyFlg)
                ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(Indx))
                Call InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(Indx))
                Call InitControl_SetTeiseiSuu(ClsRef_DKind, TeisuuFirstIndex, TeisuuLastIndex)
                HeadIndex += 1
                SyouhinGyouCnt += 1
            Loop

            ' Called once, after all detail boxes exist. The lists are indexed by field number
            ' within a row, and the map gives row-0 slots.
            Call Set_AddChangeGetTextBox(ClsRef_DKind, CtrlDList_Meisai, CompMeisaiInd)

            ' The move info and the control list are created only when missing; otherwise the
            ' existing objects are kept.
            If ClsRef_DKind.Cls_CtrlMoveInfo Is Nothing Then
                ClsRef_DKind.Cls_CtrlMoveInfo = New NSD_C_MoveInfo
            End If
            If ClsRef_DKind.Cls_CtrlList Is Nothing Then
                ClsRef_DKind.Cls_CtrlList = New ArrayList
            End If

            ' PgDInfo carries ClsRef_DKind and is refilled for each move entry before
            ' InitControl_SetDenpyouCtrlInfo is called with it.
            Dim PgDInfo As New NSD_PG_DenpyouCtrlSettingInfo
            PgDInfo.Cls_DKind = ClsRef_DKind
#Region "ヘッダ部分のコントロール移動情報の設定"

            ' Each entry of this list names a header, detail or footer field by its field number,
            ' for the sports slip with move kind Int_MoveKindIndex.
            Dim NSD_CM_MInfo_DInfo As NSD_CM_MoveInfo_List = ClsPub_SystemTableWrite.DenpyouMeisaiMoveInfo( _
                                                             NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, Int_MoveKindIndex)

            Dim TableCtrl_List As NSDSystemTableWrite.NSD_PG_TableFieldInfo

            ' TableIndxList counts, per row-0 detail slot, how many move entries have referred to
            ' that slot so far. Its size, MeisaiMaxIndex + 1, requires the map's slots to lie
            ' within 0 to MeisaiMaxIndex.
            Dim TableIndxList() As Integer
            ReDim TableIndxList(MeisaiMaxIndex)

            For i As Integer = 0 To NSD_CM_MInfo_DInfo.List.Length - 1
                ' TableCtrl_List is cleared for each entry before GetTableFieldName is called for
                ' the current field.
                TableCtrl_List = Nothing

                '入力エリアの入力コントロールのテーブル番号
                Dim CM_MoveInfo As NSD_CM_MoveInfo = NSD_CM_MInfo_DInfo.List(i)

                Dim CtrlTNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
                Dim CtrlTIndex As Integer = CM_MoveInfo.IntCls_IndexNo

                ' Header and footer entries both read Tbl_UriageDenpyou, matching the header walk.
                ' An entry with any other style keeps Tbl_Unknown.
                Select Case CM_MoveInfo.IntCls_HeaderMeisaiStyle
                    Case NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                        CtrlTNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    Case NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                        CtrlTNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
                    Case NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        CtrlTNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                End Select
                Call ClsPub_SystemTableWrite.GetTableFieldName(CtrlTNo, CtrlTIndex, TableCtrl_List, Int_KindIndex)

                ' GyouNum stays 0 for header and footer entries. For detail entries, it is the
                ' 1-based occurrence count.
                Dim GyouNum As Integer = 0
                Dim TextBoxIndx As Integer = 0
                Dim TblCtrl_List As NSD_PG_DenpyouCtrlSettingInfo = PgDInfo
                Select Case CM_MoveInfo.IntCls_HeaderMeisaiStyle
                    ' Header and footer entries take their slot straight from the header-table
                    ' map, with no row offset.
                    Case NSD_CM_HEADER_MEISAI_STYLE.Style_Header, NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        TextBoxIndx = CompHeaderFootInd.Items(CtrlTIndex)
                    Case NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                        TextBoxIndx = CompMeisaiInd.Items(CtrlTIndex)

                        TableIndxList(TextBoxIndx) += 1
                        GyouNum = TableIndxList(TextBoxIndx)

                        ' Detail rows are counted by occurrence. The Nth move entry for the same
                        ' detail field goes to detail row N, and each earlier row adds
                        ' MeisaiDataMaxIndex to the slot. For example, with 30 header boxes,
                        ' 28 text boxes per row and field slot 2, the third occurrence gives 2 + 30 +
                        ' 2 * 28 = 88.
                        TextBoxIndx = TextBoxIndx + (FirstGyouControlCount + ((TableIndxList(TextBoxIndx) - 1) * MeisaiDataMaxIndex))

                End Select
                ' The field's control kind decides whether the computed slot is stored as a
                ' text-box index or as a check-box index.
                Select Case TableCtrl_List.Int_ControlKind
                    Case NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        TblCtrl_List.Int_CStyle = NSD_CM_Ctrl_Style.Style_TextBox
                        TblCtrl_List.Int_TxtBoxIndex = TextBoxIndx 'セットするテキストボックスコントロールのindex
                    Case NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        TblCtrl_List.Int_CStyle = NSD_CM_Ctrl_Style.Style_CheckBox
                        TblCtrl_List.Int_CheckBoxIndex = TextBoxIndx 'セットするテキストボックスコントロールのindex
                End Select
                ' No tab page is used. The skip group comes from the field info, and Int_SIndex
                ' keeps the field number for placing the control at a skip position.
                TblCtrl_List.Ctrl_TabPage = Nothing
                TblCtrl_List.Int_SkipGroupNo = TableCtrl_List.Int_SkipGroupNo
                TblCtrl_List.Int_SIndex = CM_MoveInfo.IntCls_IndexNo            'スキップ位置に配置する時の番号

                ' For each entry, the after-move count and the entry itself are stored on PgDInfo,
                ' then InitControl_SetDenpyouCtrlInfo registers the control with GyouNum.
                PgDInfo.Int_AfterMoveCount1 = CM_MoveInfo.IntCls_AfterMoveCount
                PgDInfo.Cls_CM_MInfo = CM_MoveInfo      'コントロール移動情報クラスのアップデート

                Call InitControl_SetDenpyouCtrlInfo(PgDInfo, TableCtrl_List, GyouNum) 'コントロール移動用設定（コントロールのみ)
            Next
#End Region

            ' The move chain is closed at both ends: Txt_Search01 comes before the first control
            ' and P_End_Sports after the last, with move-and-return on for the last.
            With ClsRef_DKind.Cls_CtrlMoveInfo
                .Cls_FirstBeforeCtrl = Txt_Search01
                .Cls_LastNextCtrl = P_End_Sports
                .BlnCls_LastNextCtrl_MoveAndReturn = True
            End With

            ' SetSkipList runs last, after every move entry and both ends of the chain are set.
            Call PgDInfo.Cls_DKind.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception
            ' Errors are only reported, with this form as the owner. Nothing is rethrown, so the
            ' caller continues without knowing that initialization stopped.
            Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try

    End Sub

#End Region

End Class
