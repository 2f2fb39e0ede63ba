' Builds the text-box bindings and focus-movement list for the sales slip input layout, filling
' the NSD_DenpyouKindCtrlInfo passed in. A single method walks the header table
' (Tbl_UriageDenpyou), whose later fields go on the footer panel. It then walks the detail table
' (Tbl_UriageMeisai) once per detail row. For each text-box field it creates an NSDTextBox in a
' shared slot array, binds it to a form control, and registers it in Cls_TextBoxList. The date
' indexes gathered in the header pass feed the date setup that follows that pass. Last, the
' configured move list is turned into tab-order entries and the skip list is built from them.
Imports System.Data.OleDb
Imports System.Data.SqlTypes
Imports System.Math

Imports SyneLin
Imports DB_Control
Imports CYRIBEXControlMove
Imports CYRIBEX_DenpyoDataInfo
Imports CYRIBEX_PG_CtrlInfo

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "W­ú­¾u"
    ''' <summary>
    ''' Fills ClsRef_DKind.Cls_TextBox, Cls_TextBoxList, the header and detail index lists and the
    ''' control-move info. All layout queries use layout style 5. Any exception stops the setup
    ''' where it happened and is reported in a message box; it is not passed back to the caller.
    ''' </summary>
    Private Sub InitControl_Gyousai(ByRef ClsRef_DKind As NSD_DenpyouKindCtrlInfo)
        Try
            ' Layout style passed to every table query below, so every count, field entry and
            ' control index comes from the same layout.
            Dim PrintRei_Style As Integer = 5
            ' Used only to pick the detail move list near the end of the method.
            Dim SearchRei_Style As Integer = 0

            Dim HeaderTableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            Dim MeisaiTableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
            ' The footer table is Tbl_Unknown, so its counts come from the query for that table
            ' number. The footer-panel fields handled below (fields 23 to 38) are entries of the
            ' header table.
            Dim FooterTableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_Unknown

            ' Header panel control sets; Ctrl_Txt, Ctrl_Label and Ctrl_Button are indexed by the
            ' HeaderCtrlIndex values chosen in the header loop.
            Dim H_DInfo As RalmeLia.NSDD_Head_Gyousai = NsdD_Head_Gyousai1
            ' One control set per detail row on the form; its length becomes the kind's maximum
            ' detail count.
            Dim M_DInfo() As RalmeLia.NSDD_Meisai_Gyousai = Cls_InputMeisai_Gyousai

            '¾×s
            ClsRef_DKind.Int_MaxMeisaiCount = M_DInfo.Length

            ' Footer panel controls, indexed by the FooterCtrlIndex values chosen in the header
            ' loop.
            Dim F_DInfo As RalmeLia.NSDD_Footer_Gyousai = Me.NsdD_Footer_Gyousai1

            Dim FooterCtrlIndex As RalmeLia.NSDD_Footer_Gyousai.SyneLinIndex   'ftb^[Ý¹Þ¯¸Ú²Ùî
            Dim HeaderCtrlIndex As RalmeLia.NSDD_Head_Gyousai.SyneLinIndex    'ftbfBOñþÙî

            ' A fresh style object is used when the header kind is unknown. Otherwise the stored
            ' per-kind object replaces it, and the date box indexes found in the header loop are
            ' written into that object.
            Dim ClsCYRIBEX_DIndex As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
            ClsCYRIBEX_DIndex = New ClsSystemMain.NSDPgSystemInfo_DenpyouStyle

            Dim DenpyouSakiKind = ClsRef_DKind.Get_DenpyouHeaderKind()

            If DenpyouSakiKind <> NSD_DENPYOU_HEADER_KIND.D_Unknown Then
                ClsCYRIBEX_DIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(DenpyouSakiKind)
            End If

            ' Sets the fore colour to black on the four group boxes of this layout before any box
            ' is bound.
            InitCtrol_SetForeColorBlack(GB_Gyousai)
            InitCtrol_SetForeColorBlack(GB_Head_Gyousai)
            InitCtrol_SetForeColorBlack(GB_Meisai_Gyousai)
            InitCtrol_SetForeColorBlack(GB_Footer_Gyousai)

            ' 39 slots, one for each header field index 0 to 38 handled in the Select below; a
            ' list is created only for text-box fields.
            Dim Array_ListTextBox(38) As ArrayList
            ' 20 slots, one per detail column 0 to 19.
            Dim Array_ListTextBox2(19) As ArrayList

            Dim IntCls_NowTextIndex As Integer  'ÝÌÛèÄ³¸Ù²Ìs

            Dim StartRowIndexChecked As Boolean
            Dim BlnCtrl_DefFocus As Boolean
            Dim BlnMoneySetKanma As Boolean
            Dim FnKeys() As Keys
            Dim Int_CmbRemoveIndex As Integer
            Dim StrMoneyChangeFormat As String

            Dim Int_MeisaiAllFieldCount As Integer

            Dim Int_HeaderFieldCount As Integer
            Dim Int_MeisaiFieldCount As Integer
            Dim Int_FooterFieldCount As Integer

            Dim Int_HeaderAllFieldCount As Integer
            Dim Int_MeisaiAllFieldCount2 As Integer
            Dim Int_FooterAllFieldCount As Integer

            Dim HeaderTableInfo As CYRIBEXSystemTableWrite.NSDTableItemInputInfo
            Dim HeaderTableCtrlIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            Dim MeisaiTableInfo As CYRIBEXSystemTableWrite.NSDTableItemInputInfo
            Dim MeisaiTableCtrlIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            Dim FooterTableInfo As CYRIBEXSystemTableWrite.NSDTableItemInputInfo
            Dim FooterTableCtrlIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo

            ' Text-box counts give the number of boxes per section; they size the slot array and
            ' set each detail row's stride.
            Int_HeaderFieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(HeaderTableNo, PrintRei_Style, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Int_MeisaiFieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(MeisaiTableNo, PrintRei_Style, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Int_FooterFieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(FooterTableNo, PrintRei_Style, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' These "all" counts are used as inclusive last field indexes: the header loop runs
            ' while i1 <= Int_HeaderAllFieldCount, and detail columns wrap after
            ' Int_MeisaiAllFieldCount2.
            Int_HeaderAllFieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(HeaderTableNo, PrintRei_Style, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Int_MeisaiAllFieldCount2 = ClsPub_SystemTableWrite.GetTableFieldMaxCount(MeisaiTableNo, PrintRei_Style, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Int_FooterAllFieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(FooterTableNo, PrintRei_Style, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' Field entries (control kind and so on) and the table-to-slot index map are fetched
            ' for each section with the same style.
            HeaderTableInfo = ClsPub_SystemTableWrite(HeaderTableNo, PrintRei_Style)
            HeaderTableCtrlIndex = ClsPub_SystemTableWrite.TableCtrlIndex(HeaderTableNo, PrintRei_Style)
            MeisaiTableInfo = ClsPub_SystemTableWrite(MeisaiTableNo, PrintRei_Style)
            MeisaiTableCtrlIndex = ClsPub_SystemTableWrite.TableCtrlIndex(MeisaiTableNo, PrintRei_Style)
            FooterTableInfo = ClsPub_SystemTableWrite(FooterTableNo, PrintRei_Style)
            FooterTableCtrlIndex = ClsPub_SystemTableWrite.TableCtrlIndex(FooterTableNo, PrintRei_Style)

            ' Total slot count. For example, 30 header boxes, 20 boxes per row, 6 rows and 0
            ' footer boxes give 30 + 20 × 6 + 0 = 150.
            Int_MeisaiAllFieldCount = Int_HeaderFieldCount + Int_MeisaiFieldCount * Me.IntCls_MaxMeisaiGyouCount(PrintRei_Style) + Int_FooterFieldCount
            ' New NSDTextBox(n - 1) {} makes n slots, 0 to n - 1, so 150 gives slots 0 to 149.
            ' Rebuilt on every run, which drops boxes from an earlier run.
            ClsRef_DKind.Cls_TextBox = New NSDTextBox(Int_MeisaiAllFieldCount - 1) {}
            ' The list is created only when absent, so a repeated run appends to the existing
            ' list.
            If ClsRef_DKind.Cls_TextBoxList Is Nothing Then ClsRef_DKind.Cls_TextBoxList = New ArrayList

            Dim i1 As Integer = 0
            Dim A_TextBox As Object = Nothing   'ABÊº×Ý
            Dim B_Label As Object = Nothing     '½ÞÙ
            ' The row-start slot recorded as StdIndex. It stays 0 for every header box and is only
            ' moved in the detail loop.
            Dim IC_TextStart_StdIndex As Integer = 0     'î{Ä³¸ÙÛØ°Ù±ÝÃÞ½

            ' New Integer(n) gives n + 1 entries, so every header field index 0 to
            ' Int_HeaderAllFieldCount has a slot; non-text fields keep 0.
            ClsRef_DKind.Int_HeaderTextIndexList = New Integer(Int_HeaderAllFieldCount) {}
            ClsRef_DKind.IntCls_SetDay2_TextBoxIndex = New Integer(2) {}
            ' Runs before any header box is bound.
            Init_Calc_HeaderInfo(ClsRef_DKind, 0)

            ' i1 is the header field index; every path through the loop body advances it by one,
            ' or leaves the loop.
            Do While i1 <= Int_HeaderAllFieldCount
                ' Fields that are not text boxes are stepped over without creating a box or
                ' touching any index list.
                If HeaderTableInfo.Items(i1).Int_ControlKind <> CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    i1 += 1
                Else
                    If Array_ListTextBox(i1) Is Nothing Then Array_ListTextBox(i1) = New ArrayList

                    ' The header table's control index is the slot in Cls_TextBox for this field;
                    ' header boxes therefore take the slots the table assigns, not creation order.
                    IntCls_NowTextIndex = HeaderTableCtrlIndex.Items(i1)

                    StartRowIndexChecked = False
                    'Ûèðûs
                    ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex) = New NSDTextBox
                    'ÌÛèÄ³¸ÙÌÚ²Ô°îñÝè
                    InitControl_OneTextBox(ClsRef_DKind, IntCls_NowTextIndex, i1, PrintRei_Style, CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou)

                    ' Records which table and slot the box belongs to, and its row-start slot (0
                    ' for header boxes).
                    Dim Tmp_CtrlInfo As NSD_PG_TableInfo = New NSD_PG_TableInfo
                    Tmp_CtrlInfo.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
                    Tmp_CtrlInfo.TIndex = IntCls_NowTextIndex
                    Tmp_CtrlInfo.StdIndex = IC_TextStart_StdIndex

                    ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex).TableInfo = Tmp_CtrlInfo

                    ' Lets later code go from header field index to text-box slot.
                    ClsRef_DKind.Int_HeaderTextIndexList(i1) = IntCls_NowTextIndex

                    ' Per-field reset. Without it, a control index, key list, money format or
                    ' extra label from the previous field would reach the common binding blocks
                    ' below.
                    HeaderCtrlIndex = -1
                    FooterCtrlIndex = -1

                    Int_CmbRemoveIndex = -1
                    FnKeys = Nothing
                    BlnCtrl_DefFocus = False

                    BlnMoneySetKanma = False
                    StrMoneyChangeFormat = Nothing
                    B_Label = Nothing

                    ' Maps each header field to its form control. Fields 0–2 bind to dedicated
                    ' controls and leave both indexes at -1. Fields 3–22 pick a header panel index
                    ' and fields 23–38 a footer panel index. Several are not identity maps (7→22,
                    ' 16→21, 17→19, 18→20, 19→17, 20→18, 21→23, 22→16, 28→7).
                    Select Case i1
                        Case 0
                            'Txtbox
                            With ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex)
                                ' Field 0 binds to the own-slip-number box in the slip group; its
                                ' slot is stored below for later lookup.
                                .SetTextBox = Me.Txt_JisyaDenpyouNo
                                .SetLabel = Me.Lbl_DenpyouNo
                                SetObjCtrol(A_TextBox, Me.GB_Denpyou)

                                .LostFocusDataChange = True
                            End With

                            ClsRef_DKind.IntCls_JisyaDenpyouNo_TextBoxIndex = IntCls_NowTextIndex

                            ' Fields 0, 1 and 2 set this flag, which is passed to
                            ' InitControl_SetCommonTextBoxInfo for the box.
                            BlnCtrl_DefFocus = True

                        Case 1
                            'Txtbox
                            With ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex)
                                .SetTextBox = Me.Txt_Customer
                                .SetLabel = Me.Lbl_Customer
                                SetObjCtrol(A_TextBox, Me.GB_Customer)

                                .LostFocusDataChange = True

                                ' Only the first run registers the customer lookup function keys
                                ' and passes False as the last Set_HelpList argument. After the
                                ' flag is set, later runs pass True and register no keys again.
                                If Not BlnCls_SetCustomerHelpList Then
                                    'HELP_LISTÝè
                                    Set_HelpList(ClsRef_DKind, IntCls_NowTextIndex, CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo, CYRIBEXSystemTable.TableNo.Tbl_Unknown, Me.Btn_Help_Customer, Me.Btn_Write_Customer, True, True, CYRIBEXSystemTable.TableNo.Tbl_Unknown, False)
                                    SetFKey(ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex), Cls_FKey.Int_Key_HELPList)
                                    SetFKey(ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex), Cls_FKey.Int_Key_ShowWritePg)
                                    SetFKey(ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex), Cls_FKey.Int_Key_Delete)

                                    BlnCls_SetCustomerHelpList = True
                                Else
                                    ' Same lookup tables and buttons as the first-run call; only
                                    ' the last argument differs.
                                    Set_HelpList(ClsRef_DKind, IntCls_NowTextIndex, CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo, CYRIBEXSystemTable.TableNo.Tbl_Unknown, Me.Btn_Help_Customer, Me.Btn_Write_Customer, True, True, CYRIBEXSystemTable.TableNo.Tbl_Unknown, True)
                                End If
                            End With

                            BlnCtrl_DefFocus = True

                        Case 2
                            'Txtbox
                            With ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex)
                                ' Field 2 shares Lbl_Customer with field 1, so both boxes use the
                                ' same label.
                                .SetTextBox = Me.Txt_CustomerName
                                .SetLabel = Me.Lbl_Customer
                                SetObjCtrol(A_TextBox, Me.GB_Customer)
                            End With

                            BlnCtrl_DefFocus = True
                        Case 3
                            ' Fields that only set an index here get their text box, label and
                            ' group from the common header block after the Select.
                            HeaderCtrlIndex = 3
                        Case 4
                            HeaderCtrlIndex = 4
                        Case 5
                            HeaderCtrlIndex = 5
                            ' The first button index picks the button kind as used in this method:
                            ' 1 and 3 fill the help and write button parameters of Set_HelpList,
                            ' and 2 is passed to Set_DateButton.
                            Set_DateButton(ClsRef_DKind, IntCls_NowTextIndex, H_DInfo.Ctrl_Button(2, 5))

                            ' Field 5 is the main date box and slot 0 of the two-date list; it is
                            ' also slot 3 of the three-date list.
                            ClsCYRIBEX_DIndex.IntCls_SetDay_TextBoxIndex = IntCls_NowTextIndex

                            ClsCYRIBEX_DIndex.IntCls_SetDay2_TextBoxIndex(0) = IntCls_NowTextIndex
                            ClsCYRIBEX_DIndex.IntCls_SetDay3_TextBoxIndex(3) = IntCls_NowTextIndex

                            ' Int_SeikyuTaisyouDay chooses the billing check date box: 0 picks
                            ' field 5, 1 field 6 and 2 field 7. Int_TaxTaisyouDay does the same
                            ' for tax, and 3 also picks footer field 28. Other values leave the
                            ' index as the style object had it.
                            If ClsCYRIBEX_DIndex.Int_SeikyuTaisyouDay = 0 Then ClsCYRIBEX_DIndex.Int_SeikyuCheckDayIndex = IntCls_NowTextIndex
                            If ClsCYRIBEX_DIndex.Int_TaxTaisyouDay = 0 Then ClsCYRIBEX_DIndex.Int_TaxCheckDayIndex = IntCls_NowTextIndex

                            SetFKey(ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex), Cls_FKey.Int_Key_HELPList)
                        Case 6
                            HeaderCtrlIndex = 6
                            Set_DateButton(ClsRef_DKind, IntCls_NowTextIndex, H_DInfo.Ctrl_Button(2, 6))
                            ' Field 6 is slot 1 of the two-date list and slot 4 of the three-date
                            ' list.
                            ClsCYRIBEX_DIndex.IntCls_SetDay2_TextBoxIndex(1) = IntCls_NowTextIndex

                            ClsCYRIBEX_DIndex.IntCls_SetDay3_TextBoxIndex(4) = IntCls_NowTextIndex

                            If ClsCYRIBEX_DIndex.Int_SeikyuTaisyouDay = 1 Then ClsCYRIBEX_DIndex.Int_SeikyuCheckDayIndex = IntCls_NowTextIndex
                            If ClsCYRIBEX_DIndex.Int_TaxTaisyouDay = 1 Then ClsCYRIBEX_DIndex.Int_TaxCheckDayIndex = IntCls_NowTextIndex

                            SetFKey(ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex), Cls_FKey.Int_Key_HELPList)
                        Case 8
                            HeaderCtrlIndex = 8
                        Case 9
                            HeaderCtrlIndex = 9
                        Case 10
                            HeaderCtrlIndex = 10
                        Case 11
                            HeaderCtrlIndex = 11
                        Case 12
                            HeaderCtrlIndex = 12

                            ' Field 12 is bound fully inside this case, and HeaderCtrlIndex is put
                            ' back to -1 afterwards so the common header block does not bind it a
                            ' second time.
                            With ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex)
                                .SetTextBox = H_DInfo.Ctrl_Txt(HeaderCtrlIndex)
                                ' Header controls 13 and 14 are attached as other text boxes of
                                ' this field.
                                Dim ar_sibtxt(1) As TextBox
                                ar_sibtxt(0) = H_DInfo.Ctrl_Txt(13)
                                ar_sibtxt(1) = H_DInfo.Ctrl_Txt(14)
                                .SetOtherTextBoxs = ar_sibtxt

                                ' Two search inputs: the first reads the Tag of Txt_Customer, and
                                ' the second reads this box's own text.
                                Dim ar_search(1) As CYRIBEXTextBox.CYRIBEXSearchInfo
                                ar_search(0) = New CYRIBEXTextBox.CYRIBEXSearchInfo
                                ar_search(0).Cls_TextBox = Me.Txt_Customer
                                ar_search(0).IntValueInfo = CYRIBEXTextBox.CYRIBEXSearchInfo.CYRIBEXSearchTextValueInfo.Value_Tag

                                ar_search(1) = New CYRIBEXTextBox.CYRIBEXSearchInfo
                                ar_search(1).IntValueInfo = CYRIBEXTextBox.CYRIBEXSearchInfo.CYRIBEXSearchTextValueInfo.Value_MyTextBox_Text

                                .SetLabel = H_DInfo.Ctrl_Label(HeaderCtrlIndex)
                                SetObjCtrol(A_TextBox, Me.GB_Head_Gyousai)

                                .SearchInfo = ar_search

                                'HELP_LISTÝè
                                Set_HelpList(ClsRef_DKind, IntCls_NowTextIndex, CYRIBEXSystemTable.TableNo.Tbl_OtodokeInfo _
                               , CYRIBEXSystemTable.TableNo.Tbl_Unknown _
                               , H_DInfo.Ctrl_Button(1, HeaderCtrlIndex) _
                               , H_DInfo.Ctrl_Button(3, HeaderCtrlIndex) _
                               , True, True _
                               , CYRIBEXSystemTable.TableNo.Tbl_CustomerGyousaiInfo, False)

                                ' With these flags set, text in the other boxes can change when
                                ' this box changes, including when nothing was entered.
                                .ChangeOtherTextString = True
                                .ChangeOtherTextNotInputString = True

                                .LostFocusDataChange = True

                                ' Index 12 is the only entry this method adds to the header change
                                ' lists; Set_AddChangeGetTextBox reads these lists after the loop.
                                Array_ListTextBox(i1).Add(HeaderCtrlIndex)
                            End With
                            ' Resetting here makes the common header block skip field 12.
                            HeaderCtrlIndex = -1
                            'WritePg
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex), Cls_FKey.Int_Key_HELPList)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex), Cls_FKey.Int_Key_ShowWritePg)

                            ' Kept in a form field so other code of the form can reach this box
                            ' directly.
                            Cls_OtodokesakiCodeTextBox = ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex)
                        Case 13
                            HeaderCtrlIndex = 13
                        Case 14
                            HeaderCtrlIndex = 14
                        Case 15
                            HeaderCtrlIndex = 15
                        Case 19
                            HeaderCtrlIndex = 17
                        Case 20
                            HeaderCtrlIndex = 18
                        Case 17
                            HeaderCtrlIndex = 19
                        Case 18
                            HeaderCtrlIndex = 20
                        Case 16
                            HeaderCtrlIndex = 21
                        ' Field 7 is the third date box: it uses header panel 22 and is slot 1 of
                        ' the three-date list.
                        Case 7
                            HeaderCtrlIndex = 22
                            Set_DateButton(ClsRef_DKind, IntCls_NowTextIndex, H_DInfo.Ctrl_Button(2, 22))

                            ClsCYRIBEX_DIndex.IntCls_SetDay3_TextBoxIndex(1) = IntCls_NowTextIndex

                            If ClsCYRIBEX_DIndex.Int_SeikyuTaisyouDay = 2 Then ClsCYRIBEX_DIndex.Int_SeikyuCheckDayIndex = IntCls_NowTextIndex
                            If ClsCYRIBEX_DIndex.Int_TaxTaisyouDay = 2 Then ClsCYRIBEX_DIndex.Int_TaxCheckDayIndex = IntCls_NowTextIndex

                            SetFKey(ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex), Cls_FKey.Int_Key_HELPList)

                        Case 21
                            HeaderCtrlIndex = 23
                        Case 22
                            ' Field 22 takes header panel 16, which fields 16 to 21 do not use.
                            HeaderCtrlIndex = 16

                        ' From here on, fields go to the footer panel through FooterCtrlIndex.
                        Case 23
                            FooterCtrlIndex = 24
                        Case 24
                            FooterCtrlIndex = 25

                            ' B_Label is an extra label attached to the box after binding; fields
                            ' 24–27 pair with the detail column labels of the same meaning.
                            SetObjCtrol(B_Label, Me.Lbl_Gyousai_CaseSuu)
                        Case 25
                            FooterCtrlIndex = 26

                            SetObjCtrol(B_Label, Me.Lbl_Gyousai_Suu)
                        Case 26
                            FooterCtrlIndex = 27

                            SetObjCtrol(B_Label, Me.Lbl_Gyousai_NouhinSuu)

                        Case 27
                            FooterCtrlIndex = 28

                            ' "#,0" groups thousands with no decimals, e.g. 1234567 shows as
                            ' 1,234,567. Setting BlnMoneySetKanma also makes the footer block turn
                            ' on LostFocusDataChange.
                            BlnMoneySetKanma = True
                            StrMoneyChangeFormat = "#,0"

                            ' Slot of the header tax amount box, stored for later lookup.
                            ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_1 = IntCls_NowTextIndex

                            SetObjCtrol(B_Label, Me.Lbl_Gyousai_Kin)

                        Case 28
                            FooterCtrlIndex = 7
                            Set_DateButton(ClsRef_DKind, IntCls_NowTextIndex, F_DInfo.Ctrl_Button(2, 7))
                            ' Footer field 28 is the billing date box, and it is the tax check
                            ' date when Int_TaxTaisyouDay is 3.
                            ClsCYRIBEX_DIndex.Int_SeikyuDayIndex = IntCls_NowTextIndex

                            If ClsCYRIBEX_DIndex.Int_TaxTaisyouDay = 3 Then ClsCYRIBEX_DIndex.Int_TaxCheckDayIndex = IntCls_NowTextIndex

                            SetFKey(ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex), Cls_FKey.Int_Key_HELPList)
                        Case 29
                            FooterCtrlIndex = 29
                            ' Fields 29–34 store the slots of three cost-amount boxes and three
                            ' sale-amount boxes for later lookup.
                            ClsRef_DKind.IntCls_Header_TaxGenkaKin1_Index = IntCls_NowTextIndex
                        Case 30
                            FooterCtrlIndex = 30
                            ClsRef_DKind.IntCls_Header_TaxGenkaKin2_Index = IntCls_NowTextIndex
                        Case 31
                            FooterCtrlIndex = 31
                            ClsRef_DKind.IntCls_Header_TaxGenkaKin3_Index = IntCls_NowTextIndex
                        Case 32
                            FooterCtrlIndex = 32
                            ClsRef_DKind.IntCls_Header_TaxBaikaKin1_Index = IntCls_NowTextIndex
                        Case 33
                            FooterCtrlIndex = 33
                            ClsRef_DKind.IntCls_Header_TaxBaikaKin2_Index = IntCls_NowTextIndex
                        Case 34
                            FooterCtrlIndex = 34
                            ClsRef_DKind.IntCls_Header_TaxBaikaKin3_Index = IntCls_NowTextIndex
                        Case 35
                            FooterCtrlIndex = 35
                        Case 36
                            FooterCtrlIndex = 36
                        Case 37
                            FooterCtrlIndex = 37
                        Case 38
                            FooterCtrlIndex = 38
                        ' A text-box field above index 38 ends the whole header loop; later header
                        ' fields are not bound.
                        Case Else
                            Exit Do
                    End Select

                    ' Only one of the two indexes is set for any field, so only one block binds
                    ' the box. When both are -1 (fields 0–2, and 12 after its reset), both blocks
                    ' are skipped.
                    If HeaderCtrlIndex <> -1 Then
                        With ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex)
                            'Txtbox
                            .SetTextBox = H_DInfo.Ctrl_Txt(HeaderCtrlIndex)
                            'ComboBox
                            If Int_CmbRemoveIndex <> -1 Then
                                ' The combo branch runs only when Int_CmbRemoveIndex is not -1; it
                                ' is reset to -1 for each field above.
                                .SetComboBox = H_DInfo.Ctrl_Cmb(Int_CmbRemoveIndex)
                                .SelectKeyCodes = FnKeys
                            End If
                            .SetLabel = H_DInfo.Ctrl_Label(HeaderCtrlIndex)
                            .MoneySetKanma = BlnMoneySetKanma
                            .MoneyChangeFormat = StrMoneyChangeFormat
                            If BlnMoneySetKanma Then .LostFocusDataChange = True
                            SetObjCtrol(A_TextBox, Me.GB_Head_Gyousai)
                        End With
                    ElseIf FooterCtrlIndex <> -1 Then
                        With ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex)
                            'Txtbox
                            .SetTextBox = F_DInfo.Ctrl_Txt(FooterCtrlIndex)
                            'ComboBox
                            If Int_CmbRemoveIndex <> -1 Then
                                .SetComboBox = F_DInfo.Ctrl_Cmb(Int_CmbRemoveIndex)
                                .SelectKeyCodes = FnKeys
                            End If
                            .SetLabel = F_DInfo.Ctrl_Label(FooterCtrlIndex)
                            .MoneySetKanma = BlnMoneySetKanma
                            .MoneyChangeFormat = StrMoneyChangeFormat
                            If BlnMoneySetKanma Then .LostFocusDataChange = True
                            SetObjCtrol(A_TextBox, Me.GB_Footer_Gyousai)
                        End With
                    End If
                    ' Adds the group control and any extra label gathered above to the box, after
                    ' its main text box and label are set.
                    If A_TextBox Is Nothing = False Then ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex).AddLabelCtrl(A_TextBox, False)
                    If B_Label Is Nothing = False Then ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex).AddLabelCtrl(B_Label, False)
                    ' Applies the header table entry for field i1 to the box.
                    InitControl_OneTextBoxItem(ClsRef_DKind, IntCls_NowTextIndex, i1, HeaderTableInfo, StartRowIndexChecked)
                    ' Boxes are appended in creation order, header fields first and then detail
                    ' rows in row order.
                    ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex))
                    ' Runs after the box is in the list, with its controls and table info already
                    ' set.
                    InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(IntCls_NowTextIndex))

                    InitControl_SetCommonTextBoxInfo(ClsRef_DKind, BlnCtrl_DefFocus, IntCls_NowTextIndex)

                    ' Only the text-box path reaches this increment; the other path advanced i1
                    ' above.
                    i1 += 1
                End If
            Loop

            ' Passes the per-field change lists, with the header table's slot map, after every
            ' header box exists.
            Set_AddChangeGetTextBox(ClsRef_DKind, Array_ListTextBox, HeaderTableCtrlIndex)

            ' This must run after the header loop, because the date box indexes stored in
            ' ClsCYRIBEX_DIndex are only filled in while the header fields are walked.
            InitControl_SetDayPcDateInfo(ClsRef_DKind, ClsCYRIBEX_DIndex)

            ' Reset to -1 at column 0 of each row and passed to InitControl_SetTeiseiSuu after
            ' each detail box.
            Dim Int_IoOkuriStartTextIndex As Integer = -1
            Dim Int_IoOkuriEndTextIndex As Integer = -1

            ' The detail field counter continues on from the last header field number. Only the
            ' loop bound uses it; slots come from the row and column.
            Dim Int_MeisaiNowFieldIndex As Integer = Int_HeaderAllFieldCount + 1
            Dim Int_MeisaiColIndex As Integer = 0
            Dim Int_MeisaiGyou As Integer = 0

            Dim Int_TextBox_Kosuu As Integer
            ' The move-list index for detail rows starts from the header text box count, the same
            ' base the detail loop uses for the Cls_TextBox array.
            Int_TextBox_Kosuu = Int_HeaderFieldCount

            ' Runs before the detail loop, which writes per-row entries into
            ' Int_MeisaiTextIndexList and IntCls_MeisaiTaxMoneyIndex1_1.
            InitControl_MeisaiReDim(ClsRef_DKind, Me.IntCls_MaxMeisaiGyouCount(PrintRei_Style), Int_MeisaiAllFieldCount2)
            ClsRef_DKind.Cls_MeisaiInfo = New NSD_DenpyouMeisaiCtrlInfo(Me.IntCls_MaxMeisaiGyouCount(PrintRei_Style))

            Dim Int_MeisaiTextIndex As Integer
            Dim Int_MeisaiCtrlNo As Integer
            Dim MeisaiStartRowIndexChecked As Boolean
            Dim Bln_TextVisible As Boolean

            ' The loop runs (Int_MeisaiAllFieldCount2 + 1) times per row. For example, with last
            ' header field 38, last column 19 and 6 rows, the counter runs from 39 to 38 + 20 × 6
            ' = 158, which is 120 steps.
            Do While Int_MeisaiNowFieldIndex <= Int_HeaderAllFieldCount + (Int_MeisaiAllFieldCount2 + 1) * Me.IntCls_MaxMeisaiGyouCount(PrintRei_Style)
                ' After the last column, the column goes back to 0 and the row advances. This
                ' check comes before the control-kind test, so the wrap happens on both paths.
                If Int_MeisaiColIndex > Int_MeisaiAllFieldCount2 Then
                    Int_MeisaiColIndex = 0
                    Int_MeisaiGyou += 1
                End If

                ' Non-text columns only advance the counters. Their row control keeps its designer
                ' state, because the Enabled and Visible update below is skipped.
                If MeisaiTableInfo.Items(Int_MeisaiColIndex).Int_ControlKind <> CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    Int_MeisaiNowFieldIndex += 1
                    Int_MeisaiColIndex += 1
                Else
                    If Array_ListTextBox2(Int_MeisaiColIndex) Is Nothing Then Array_ListTextBox2(Int_MeisaiColIndex) = New ArrayList

                    ' Slot = column's control index + header text-box count + boxes per row × row.
                    ' For example, control index 0 in row 0 gets slot Int_HeaderFieldCount, the
                    ' first slot after the header boxes.
                    Int_MeisaiTextIndex = MeisaiTableCtrlIndex.Items(Int_MeisaiColIndex)
                    Int_MeisaiTextIndex = Int_MeisaiTextIndex + (Int_HeaderFieldCount + Int_MeisaiFieldCount * Int_MeisaiGyou)

                    MeisaiStartRowIndexChecked = False
                    ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex) = New NSDTextBox
                    InitControl_OneTextBox(ClsRef_DKind, Int_MeisaiTextIndex, Int_MeisaiColIndex, PrintRei_Style, CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai)

                    ' Column 0 of each row sets the row-start slot; every later box in the row
                    ' stores it as StdIndex. This relies on column 0 being a text box.
                    If Int_MeisaiColIndex = 0 Then IC_TextStart_StdIndex = Int_MeisaiTextIndex

                    Dim Tmp_MeisaiCtrlInfo As NSD_PG_TableInfo = New NSD_PG_TableInfo
                    Tmp_MeisaiCtrlInfo.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
                    Tmp_MeisaiCtrlInfo.TIndex = Int_MeisaiTextIndex
                    Tmp_MeisaiCtrlInfo.StdIndex = IC_TextStart_StdIndex

                    ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex).TableInfo = Tmp_MeisaiCtrlInfo

                    ' Maps (row, column) to slot, so later code can find any detail box.
                    ClsRef_DKind.Int_MeisaiTextIndexList(Int_MeisaiGyou, Int_MeisaiColIndex) = Int_MeisaiTextIndex

                    Int_MeisaiCtrlNo = -1

                    ' Detail column n binds to control n of the row's control set. Column 0 marks
                    ' the row start, column 1 the row number, column 2 the first input box and
                    ' column 19 the row end in Cls_MeisaiInfo.
                    Select Case Int_MeisaiColIndex
                        Case 0
                            Int_IoOkuriStartTextIndex = -1
                            Int_IoOkuriEndTextIndex = -1
                            Int_MeisaiCtrlNo = 0
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                            End With
                            ' Registers this slot and box as the start of row Int_MeisaiGyou in
                            ' the per-row info.
                            ClsRef_DKind.Cls_MeisaiInfo.SetStartText(Int_MeisaiGyou, Int_MeisaiTextIndex, ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex))
                        Case 1
                            Int_MeisaiCtrlNo = 1
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                            End With
                            ClsRef_DKind.Cls_MeisaiInfo.SetGyouNoText(Int_MeisaiGyou, ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex))
                        Case 2
                            Int_MeisaiCtrlNo = 2
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                                .SetLabel = Me.Lbl_Gyousai_GoodsNo
                            End With
                            SetObjCtrol(A_TextBox, Me.GB_Meisai_Gyousai)
                            ClsRef_DKind.Cls_MeisaiInfo.SetInputStartText(Int_MeisaiGyou, ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex))
                            ' Goods lookup with Tbl_Tanka as the second table, using the row's
                            ' help and write buttons at index 2; the goods column also gets the
                            ' insert, delete and second write keys.
                            Set_HelpList(ClsRef_DKind, Int_MeisaiTextIndex, CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo, CYRIBEXSystemTable.TableNo.Tbl_Tanka _
                           , M_DInfo(Int_MeisaiGyou).Ctrl_Button(1, 2) _
                           , M_DInfo(Int_MeisaiGyou).Ctrl_Button(3, 2) _
                           , True, True _
                           , CYRIBEXSystemTable.TableNo.Tbl_Unknown, False)
                            SetFKey(ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex), Cls_FKey.Int_Key_HELPList)
                            SetFKey(ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex), Cls_FKey.Int_Key_ShowWritePg)
                            SetFKey(ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex), Cls_FKey.Int_Key_ShowWritePg2)
                            SetFKey(ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex), Cls_FKey.Int_Key_Delete)
                            SetFKey(ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex), Cls_FKey.Int_Key_INSERT)
                        Case 3
                            Int_MeisaiCtrlNo = 3
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                                .SetLabel = Me.Lbl_Gyousai_HinName
                            End With
                            SetObjCtrol(A_TextBox, Me.GB_Meisai_Gyousai)
                        Case 4
                            Int_MeisaiCtrlNo = 4
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                                .SetLabel = Me.Lbl_Gyousai_IriSuu
                            End With
                            SetObjCtrol(A_TextBox, Me.GB_Meisai_Gyousai)
                        Case 5
                            Int_MeisaiCtrlNo = 5
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                                .SetLabel = Me.Lbl_Gyousai_CaseSuu
                            End With
                            SetObjCtrol(A_TextBox, Me.GB_Meisai_Gyousai)
                        Case 6
                            Int_MeisaiCtrlNo = 6
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                                .SetLabel = Me.Lbl_Gyousai_Suu
                            End With
                            SetObjCtrol(A_TextBox, Me.GB_Meisai_Gyousai)
                        Case 7
                            Int_MeisaiCtrlNo = 7
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                                .SetLabel = Me.Lbl_Gyousai_NouhinSuu
                            End With
                            SetObjCtrol(A_TextBox, Me.GB_Meisai_Gyousai)
                        Case 8
                            Int_MeisaiCtrlNo = 8
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                                .SetLabel = Me.Lbl_Gyousai_Hikiai
                            End With
                            SetObjCtrol(A_TextBox, Me.GB_Meisai_Gyousai)
                        Case 9
                            Int_MeisaiCtrlNo = 9
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                                ' "#,0.00" groups thousands and keeps two decimals, e.g. 1234.5
                                ' shows as 1,234.50.
                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                .MoneyChangeFormat = "#,0.00"
                                .SetLabel = Me.Lbl_Gyousai_Tanka
                            End With
                            SetObjCtrol(A_TextBox, Me.GB_Meisai_Gyousai)
                        Case 10
                            Int_MeisaiCtrlNo = 10
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                ' Amount column: whole numbers with grouping, e.g. 1234567 shows
                                ' as 1,234,567. Its slot is stored per row just below.
                                .MoneyChangeFormat = "#,0"
                                .SetLabel = Me.Lbl_Gyousai_Kin
                            End With
                            SetObjCtrol(A_TextBox, Me.GB_Meisai_Gyousai)
                            ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex1_1(Int_MeisaiGyou) = Int_MeisaiTextIndex
                        Case 11
                            Int_MeisaiCtrlNo = 11
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                                .SetLabel = Me.Lbl_Gyousai_Bikou
                            End With
                            SetObjCtrol(A_TextBox, Me.GB_Meisai_Gyousai)
                        Case 12
                            Int_MeisaiCtrlNo = 12
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                            End With
                        Case 13
                            Int_MeisaiCtrlNo = 13
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                            End With
                        Case 14
                            Int_MeisaiCtrlNo = 14
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                            End With
                        Case 15
                            Int_MeisaiCtrlNo = 15
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                            End With
                        Case 16
                            Int_MeisaiCtrlNo = 16
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                            End With
                        Case 17
                            Int_MeisaiCtrlNo = 17
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                            End With
                        Case 18
                            Int_MeisaiCtrlNo = 18
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                            End With
                        Case 19
                            Int_MeisaiCtrlNo = 19
                            With ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex)
                                .SetTextBox = M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                            End With
                            ' Registers this slot and box as the end of row Int_MeisaiGyou in the
                            ' per-row info.
                            ClsRef_DKind.Cls_MeisaiInfo.SetEndText(Int_MeisaiGyou, Int_MeisaiTextIndex, ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex))
                        ' A text-box column above 19 ends the detail loop entirely, leaving later
                        ' rows unbound.
                        Case Else
                            Exit Do
                    End Select

                    ' Reset before each call so visibility is decided per column.
                    ' IsDenpyouInputTextBox returns the Enabled value and can change the visible
                    ' flag.
                    Bln_TextVisible = True
                    With M_DInfo(Int_MeisaiGyou).Ctrl_Txt(Int_MeisaiCtrlNo)
                        ' The result is applied to the form control itself for every text-box
                        ' column and row.
                        .Enabled = ClsPub_SystemTableWrite.IsDenpyouInputTextBox(MeisaiTableNo, Int_MeisaiColIndex, 0, Bln_TextVisible, -1)
                        .Visible = Bln_TextVisible
                    End With

                    ' A_TextBox and B_Label keep whatever they last held; B_Label is not reset
                    ' anywhere in this loop.
                    If A_TextBox Is Nothing = False Then ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex).AddLabelCtrl(A_TextBox, False)
                    If B_Label Is Nothing = False Then ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex).AddLabelCtrl(B_Label, False)
                    ' Same per-box steps and order as the header loop, but using the detail table
                    ' entry for this column.
                    InitControl_OneTextBoxItem(ClsRef_DKind, Int_MeisaiTextIndex, Int_MeisaiColIndex, MeisaiTableInfo, MeisaiStartRowIndexChecked)
                    ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex))
                    InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(Int_MeisaiTextIndex))
                    InitControl_SetTeiseiSuu(ClsRef_DKind, Int_IoOkuriStartTextIndex, Int_IoOkuriEndTextIndex)

                    ' Both counters move together on the text-box path, so the bound check and the
                    ' column wrap stay in step.
                    Int_MeisaiNowFieldIndex += 1
                    Int_MeisaiColIndex += 1
                End If
            Loop

            ' Set_AddChangeGetTextBox for the detail columns; the slot map is the detail table's,
            ' so the column lists line up with it.
            Set_AddChangeGetTextBox(ClsRef_DKind, Array_ListTextBox2, MeisaiTableCtrlIndex)

            ' Created only when absent, so a repeated run keeps adding to the same move info and
            ' control list.
            If ClsRef_DKind.Cls_CtrlMoveInfo Is Nothing Then ClsRef_DKind.Cls_CtrlMoveInfo = New NSD_C_MoveInfo
            If ClsRef_DKind.Cls_CtrlList Is Nothing Then ClsRef_DKind.Cls_CtrlList = New ArrayList

            Dim ClsMeisaiMoveInfo As NSD_CM_MoveInfo_List = Nothing
            Dim ClsPgSettingInfo As NSD_PG_DenpyouCtrlSettingInfo = Nothing

            ClsPgSettingInfo = New NSD_PG_DenpyouCtrlSettingInfo
            ClsPgSettingInfo.Cls_DKind = ClsRef_DKind
            ' Move list for this slip kind in the sales style, chosen by SearchRei_Style; its
            ' entries decide the focus order built below.
            ClsMeisaiMoveInfo = ClsPub_SystemTableWrite.DenpyouMeisaiMoveInfo(NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai, CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, SearchRei_Style)

            ' One counter per detail control index, counting how often each column has appeared in
            ' the move list so far.
            Dim IntCls_MKosuu() As Integer = New Integer(Int_MeisaiAllFieldCount2) {}

            ' Entries are handled in list order. Each one is turned into a settings record and
            ' passed to InitControl_SetDenpyouCtrlInfo.
            For i As Integer = 0 To ClsMeisaiMoveInfo.List.Length - 1
                Dim Tmp_TableItem As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                Dim Tmp_MeiCMoveInfo As NSD_CM_MoveInfo = ClsMeisaiMoveInfo.List(i)

                Dim TableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_Unknown
                ' For header and footer entries this is the header field index; for detail entries
                ' it is the column index.
                Dim Int_TableNo As Integer = Tmp_MeiCMoveInfo.IntCls_IndexNo

                ' Footer entries look up the header table, since the footer fields are header
                ' table fields. An unknown style leaves Tbl_Unknown.
                Select Case Tmp_MeiCMoveInfo.IntCls_HeaderMeisaiStyle
                    Case NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                        TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
                    Case NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                        TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
                    Case NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
                End Select
                ' Fills Tmp_TableItem, whose control kind and skip group are read below.
                ClsPub_SystemTableWrite.GetTableFieldName(TableNo, Int_TableNo, Tmp_TableItem, PrintRei_Style)

                ' Stays 0 for header and footer entries; for detail entries it becomes the 1-based
                ' occurrence count.
                Dim IntCls_CtrlMeiNo As Integer = 0

                Dim Tmp_PgCtrlSetInfo As NSD_PG_DenpyouCtrlSettingInfo = ClsPgSettingInfo

                Dim Int_MeisaiCtrlIndex As Integer = 0

                Select Case Tmp_MeiCMoveInfo.IntCls_HeaderMeisaiStyle
                    Case NSD_CM_HEADER_MEISAI_STYLE.Style_Header, NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        ' Header and footer entries use the header slot map directly, with no row
                        ' offset.
                        Int_MeisaiCtrlIndex = HeaderTableCtrlIndex.Items(Int_TableNo)

                    Case NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                        Int_MeisaiCtrlIndex = MeisaiTableCtrlIndex.Items(Int_TableNo)

                        ' A column that appears more often than there are rows would give a slot
                        ' past the last row.
                        IntCls_MKosuu(Int_MeisaiCtrlIndex) += 1
                        IntCls_CtrlMeiNo = IntCls_MKosuu(Int_MeisaiCtrlIndex)

                        ' The n-th time a detail column appears in the move list, it is bound to
                        ' row n-1. The index is the column's control index plus the header box
                        ' count plus (n - 1) × Int_MeisaiFieldCount. For example, with
                        ' 30 header boxes, column index 5, the third occurrence and
                        ' Int_MeisaiFieldCount = 20: 5 + 30 + 2 × 20 = 75. The detail loop
                        ' above uses Int_HeaderFieldCount and Int_MeisaiFieldCount for the same
                        ' index, so keep the two formulas in step if either changes.
                        Int_MeisaiCtrlIndex = Int_MeisaiCtrlIndex + (Int_TextBox_Kosuu + (IntCls_MKosuu(Int_MeisaiCtrlIndex) - 1) * Int_MeisaiFieldCount)

                End Select

                ' Text boxes record the slot as a text-box index and check boxes as a check-box
                ' index. Other kinds set neither here.
                Select Case Tmp_TableItem.Int_ControlKind
                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        Tmp_PgCtrlSetInfo.Int_CStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                        Tmp_PgCtrlSetInfo.Int_TxtBoxIndex = Int_MeisaiCtrlIndex

                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        Tmp_PgCtrlSetInfo.Int_CStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                        Tmp_PgCtrlSetInfo.Int_CheckBoxIndex = Int_MeisaiCtrlIndex
                End Select

                ' No tab page; the skip group comes from the table entry, and the source index
                ' from the move entry.
                Tmp_PgCtrlSetInfo.Ctrl_TabPage = Nothing
                Tmp_PgCtrlSetInfo.Int_SkipGroupNo = Tmp_TableItem.Int_SkipGroupNo
                Tmp_PgCtrlSetInfo.Int_SIndex = Tmp_MeiCMoveInfo.IntCls_IndexNo

                ' Carries the entry's after-move count and the entry itself into the shared
                ' settings record before it is applied.
                ClsPgSettingInfo.Int_AfterMoveCount1 = Tmp_MeiCMoveInfo.IntCls_AfterMoveCount
                ClsPgSettingInfo.Cls_CM_MInfo = Tmp_MeiCMoveInfo
                ' The occurrence number tells the callee which detail row this entry belongs to.
                InitControl_SetDenpyouCtrlInfo(ClsPgSettingInfo, Tmp_TableItem, IntCls_CtrlMeiNo)
            Next

            ' Focus moving back from the first entry goes to Txt_Search01. Moving on from the last
            ' goes to P_End_Gyousai, with the move-and-return flag set.
            With ClsRef_DKind.Cls_CtrlMoveInfo
                .Cls_FirstBeforeCtrl = Txt_Search01
                .Cls_LastNextCtrl = Me.P_End_Gyousai
                .BlnCls_LastNextCtrl_MoveAndReturn = True
            End With

            ' Runs after every entry has been added, so the skip list covers the whole move list.
            ClsPgSettingInfo.Cls_DKind.Cls_CtrlMoveInfo.SetSkipList()

        Catch EXC As Exception
            ' The message box is shown with this form as owner, and the method then returns
            ' normally.
            Call NSDMsgBox(EXC.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub

#End Region

End Class
