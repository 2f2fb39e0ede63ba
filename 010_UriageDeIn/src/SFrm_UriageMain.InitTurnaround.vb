' Sets up the sales entry form for document kind 9 of the D_Turnaround large kind. It fills three
' header choice lists, then creates one NSDTextBox wrapper for each text field of the sales header
' and detail tables. Each wrapper is bound to a control on the form or to one in the
' NsdD_Head_Turnaround1, NsdD_Footer_Turnaround1 and per-row Cls_InputMeisai_Turnaround panels.
' Wrappers are stored in ClsRef_DKind.Cls_TextBox under a slot number derived from the table's
' control index, and are appended to Cls_TextBoxList in creation order, header items before detail
' rows. Date, tax and total slots found along the way are saved on ClsRef_DKind. Last, the system
' table's move list becomes focus-move settings, which refer to wrappers by slot and so must run
' after every wrapper exists.
Option Explicit On

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ClsRef_DKind is filled in place: its textbox array, textbox list, per-row detail info, date
    ''' and tax slot indexes and focus-move data are all written here. Existing Cls_TextBoxList,
    ''' Cls_CtrlMoveInfo and Cls_CtrlList objects are reused rather than replaced, so new entries
    ''' are appended after anything already in them.
    ''' </summary>
    Private Sub InitControl_Turnaround(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        '第二伝票日付用
        Dim Cls_SetDayPcDateInfo As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
        Dim Cls_DenpyouSettingInfo As NSD_PG_DenpyouCtrlSettingInfo
        ' Only allocated with a single element, because footer fields are handled through the
        ' header table in this kind.
        Dim List_TableMeisaiCtrlIndex_Footer() As ArrayList
        '伝票フッターのコントロールインデックス番号
        Dim Cls_TableIndex_DenFooter As NSDSystemTableWrite.NSDTableItemIndexInfo
        '伝票フッターのテーブル項目入力情報
        Dim Cls_TableItem_DenFooter As NSDSystemTableWrite.NSDTableItemInputInfo
        ' One entry per header item index from 0 to 47; an entry gets an ArrayList only when its
        ' item is a textbox, so entries for other control kinds stay Nothing when passed on.
        Dim List_TableMeisaiCtrlIndex_Header() As ArrayList
        '伝票ヘッダーのコントロールインデックス番号
        Dim Cls_TableIndex_Denpyou As NSDSystemTableWrite.NSDTableItemIndexInfo
        '伝票ヘッダーのテーブル項目入力情報
        Dim Cls_TableItem_Denpyou As NSDSystemTableWrite.NSDTableItemInputInfo
        '明細の各入力順序の配列(ArrayList)
        Dim List_TableMeisaiCtrlIndex() As ArrayList
        '伝票明細のコントロールインデックス番号
        Dim Cls_TableIndex_Meisai As NSDSystemTableWrite.NSDTableItemIndexInfo
        '伝票明細のテーブル項目入力情報
        Dim Cls_TableItem_Meisai As NSDSystemTableWrite.NSDTableItemInputInfo
        '枠移動情報(List)
        Dim Cls_SystemTableMeisaiMoveInfo As NSDControlMove.NSD_CM_MoveInfo_List
        '再建のコントロール情報(フッター)
        Dim Cls_Turnaround_FooterCtrl As RalmeLia.NSDD_Footer_Turnaround
        '再建のコントロール情報(ヘッダー)
        Dim Cls_Turnaround_HeadCtrl As RalmeLia.NSDD_Head_Turnaround
        '再建のコントロール情報(明細)
        Dim Cls_Turnaround_MeisaiCtrl() As RalmeLia.NSDD_Meisai_Turnaround
        '伝票種類番号
        Dim DenpyouKind_Turnaround As Integer
        '伝票のスタイル
        Dim DenpyouStyle As Integer
        ' Holds -1 unless the current header item belongs to the footer panel; -1 is the "not
        ' footer" marker tested after the Select.
        Dim FooterCtrlIndex As RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex
        '伝票フッターのテーブル番号
        Dim TableNo_Footer As NSDSystemTable.TableNo
        'フッター最大インデックス数
        Dim FooterMaxIndexNo As Integer
        'フッターのTextBox最大数
        Dim FooterTextBoxMaxCount As Integer
        ' Holds -1 unless the current header item belongs to the header panel; header binding is
        ' checked before footer binding, so a value here wins.
        Dim HeadCtrlIndex As RalmeLia.NSDD_Head_Turnaround.SyneLinIndex
        'ヘッダー最大インデックス数
        Dim IndexNo As Integer
        'TextBoxの最大数
        Dim TextBoxMaxCount As Integer
        '現在の処理
        Dim NowStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
        '伝票ヘッダーのテーブル番号
        Dim TableNo_Denpyou As NSDSystemTable.TableNo
        '初期化時点のTextBoxListの数
        Dim MaxDisplayGyouCount As Integer
        'インデックス番号
        Dim index As Integer
        '専用伝票大種類番号
        Dim LargeKindNo_Turnaround As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO
        '明細最大インデックス数
        Dim MeisaiMaxIndexNo As Integer
        '伝票明細のTextBox最大数
        Dim TextBoxMaxCnt As Integer
        '現在の行数
        Dim GyouNumber As Integer
        ' Counts, per detail control index, how many move-list entries have used it so far; the
        ' count picks the detail row for that entry.
        Dim TableFieldList() As Integer
        ' Column position inside one detail row; wraps back to 0 after MeisaiMaxIndexNo and moves
        ' GyouNumber to the next row.
        Dim DenpyouMeisaiColumn As Integer
        '伝票明細のテーブル番号
        Dim TableNo_Meisai As NSDSystemTable.TableNo
        ' Slot of column 0 in the current detail row, copied into every wrapper of that row;
        ' header wrappers all get 0.
        Dim StdIndex As Integer
        ' Slot of the current row's column 12 (quantity), or -1 until that column has been bound
        ' in the row.
        Dim HacyuuStartCntIndex As Integer
        ' Slot of the current row's column 11 (correction count), or -1 until that column has been
        ' bound in the row.
        Dim TorihikisakiStartCntIndex As Integer
        ' Total number of wrapper slots for header, all detail rows and footer together; sizes
        ' Cls_TextBox.
        Dim TextBoxMaxIndexNo As Integer
        ' Kept as Object and filled through SetObjCtrol; unlike DateLine it is reset only once
        ' before the loops, so its value can carry from one item to the next.
        Dim Msg As Object
        Dim DateLine As Object
        Dim CmbIndex As Integer
        Dim IsExecLostFocus As Boolean
        Dim IsCommonCtrl As Boolean
        Dim IsMoney As Boolean
        Dim SelectKeys() As Keys
        Dim CmbCtrlIndex As Integer
        Dim TextBoxTagValue As Integer
        Dim Cls_TableInfo As NSD_PG_CtrlInfo.NSD_PG_TableInfo
        Dim MoneyFormat As String
        ' Passed to InitControl_OneTextBoxItem for detail wrappers; it is set False for every
        ' column here.
        Dim MeisaiIsExecLostFocus As Boolean
        ' Set True before each visibility query; whatever it holds afterwards decides the detail
        ' textbox's Visible state.
        Dim BlnIsPgEj As Boolean
        Dim MoveIndex As Integer
        Dim CtrlItemIndexNo As Integer
        Dim Cls_MeisaiTableInfo As NSD_PG_CtrlInfo.NSD_PG_TableInfo
        Dim Cls_TableFieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo
        Dim MoveListIndex As Integer
        ' Stays 0 for header and footer move entries; for detail entries it becomes the 1-based
        ' appearance count of that control index.
        Dim CurrentLine As Integer
        Dim TableIndex As Integer
        Dim MoveTableNo As NSDSystemTable.TableNo
        Dim TableFieldInfo As NSDControlMove.NSD_CM_MoveInfo
        Dim CtrlIndex As Integer
        Dim Cls_TextBox_Info As NSDTextBox
        Dim Cls_DenpyouSettingInfo_Info As NSD_PG_DenpyouCtrlSettingInfo

        ' Every step runs inside this Try, and the Catch below shows the error. The first
        ' exception therefore ends set-up where it occurred and the remaining controls stay
        ' unbound. Examples are an empty choice list or an item number beyond the lists sized
        ' below.
        Try
            ' The large kind selects which company document entries feed the TyousaTao combo, and
            ' DenpyouKind_Turnaround selects the field layouts in every system table lookup below.
            LargeKindNo_Turnaround = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
            DenpyouKind_Turnaround = 9
            DenpyouStyle = 0
            TableNo_Denpyou = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            TableNo_Meisai = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' Footer counts and layouts are looked up against Tbl_Unknown; the footer controls
            ' themselves are bound from the header table items 23 to 47.
            TableNo_Footer = NSDSystemTable.TableNo.Tbl_Unknown
            Cls_Turnaround_HeadCtrl = NsdD_Head_Turnaround1
            Cls_Turnaround_MeisaiCtrl = Cls_InputMeisai_Turnaround
            ' The number of detail rows the form can show comes from the length of the row panel
            ' array, so adding or removing a row panel changes this count.
            ClsRef_DKind.Int_MaxMeisaiCount = Cls_Turnaround_MeisaiCtrl.Length
            Cls_Turnaround_FooterCtrl = NsdD_Footer_Turnaround1
            ' Default date settings object, kept when the header kind is D_Unknown; otherwise
            ' replaced by the system's object for that kind, so the slot writes below land on that
            ' shared object.
            Cls_SetDayPcDateInfo = New ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
            NowStyle = ClsRef_DKind.Get_DenpyouHeaderKind()
            If NowStyle <> NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown Then
                Cls_SetDayPcDateInfo = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(NowStyle)
            End If

            '一旦すべて色を黒にする
            InitCtrol_SetForeColorBlack(GB_Turnaround)
            InitCtrol_SetForeColorBlack(GB_Head_Turnaround)
            InitCtrol_SetForeColorBlack(GB_Meisai_Turnaround)
            InitCtrol_SetForeColorBlack(GB_Footer_Turnaround)

            ' Only entries whose UriageDenpyouHeaderStyle is D_Turnaround are listed, and each
            ' item keeps its position in the full company list, not its combo position. Example:
            ' if entries 0 and 2 match, the combo shows two items carrying 0 and 2.
            With Cls_Turnaround_HeadCtrl.Ctrl_Cmb(RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_TyousaTao)
                .Items.Clear()
                For CmbIndex = 0 To Cls_LargeDenpyouKind(LargeKindNo_Turnaround).Count - 1
                    Dim CPanyInfo As NSDSystemTable.NSDMyCompany_Info.CYRIBEXMyInfo_MyName = _
                         Cls_LargeDenpyouKind(LargeKindNo_Turnaround)(CmbIndex)
                    If CPanyInfo.UriageDenpyouHeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround Then
                        Cls_Turnaround_HeadCtrl.Ctrl_Cmb(RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_TyousaTao).Items.Add( _
                                    New NSD_PG_CtrlInfo.NSD_PG_Denpyou_StyleInfo(CPanyInfo.DenpyouName, CmbIndex))
                    End If
                    CPanyInfo = Nothing
                Next
                ' Selects the first listed item; with no matching entries the combo is empty and
                ' this assignment throws.
                .SelectedIndex = 0
            End With
            ' Called after the items and selection are in place, so the combo set-up sees its
            ' final list.
            InitControl_ComboBox(Cls_Turnaround_HeadCtrl.Ctrl_Cmb(RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_TyousaTao), GB_Head_Turnaround, Nothing)

            ' Two fixed choices carrying 0 and 1; the digit keys 0 and 1 registered for header
            ' item 18 match these values.
            With Cls_Turnaround_HeadCtrl.Ctrl_Cmb(RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HenpinUmu)
                .Items.Clear()
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_Denpyou_StyleInfo("なし", 0))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_Denpyou_StyleInfo("あり", 1))
                .SelectedIndex = 0
            End With
            InitControl_ComboBox(Cls_Turnaround_HeadCtrl.Ctrl_Cmb(RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HenpinUmu), GB_Head_Turnaround, Nothing)

            ' Same two fixed choices as the previous combo, matching the digit keys 0 and 1 given
            ' to header item 19.
            With Cls_Turnaround_HeadCtrl.Ctrl_Cmb(RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_SetIraiUmu)
                .Items.Clear()
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_Denpyou_StyleInfo("なし", 0))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_Denpyou_StyleInfo("あり", 1))
                .SelectedIndex = 0
            End With
            InitControl_ComboBox(Cls_Turnaround_HeadCtrl.Ctrl_Cmb(RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_SetIraiUmu), GB_Head_Turnaround, Nothing)

            ' Upper bounds 47 and 29 match the highest header item and detail column the Select
            ' blocks below handle.
            ReDim List_TableMeisaiCtrlIndex_Header(47)
            ReDim List_TableMeisaiCtrlIndex(29)
            ReDim List_TableMeisaiCtrlIndex_Footer(0)

            'TextBoxの最大数
            TextBoxMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Denpyou, DenpyouKind_Turnaround, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            TextBoxMaxCnt = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Meisai, DenpyouKind_Turnaround, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            FooterTextBoxMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Footer, DenpyouKind_Turnaround, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '伝票ヘッダー部
            IndexNo = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Denpyou, DenpyouKind_Turnaround, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '伝票明細部
            MeisaiMaxIndexNo = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Meisai, DenpyouKind_Turnaround, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '伝票フッター部
            FooterMaxIndexNo = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Footer, DenpyouKind_Turnaround, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '項目名
            Cls_TableItem_Denpyou = Mdl_Common.ClsPub_SystemTableWrite(TableNo_Denpyou, DenpyouKind_Turnaround)
            'コントロールインデックス番号
            Cls_TableIndex_Denpyou = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(TableNo_Denpyou, DenpyouKind_Turnaround)
            '項目名
            Cls_TableItem_Meisai = Mdl_Common.ClsPub_SystemTableWrite(TableNo_Meisai, DenpyouKind_Turnaround)
            'コントロールインデックス番号
            Cls_TableIndex_Meisai = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(TableNo_Meisai, DenpyouKind_Turnaround)
            '項目名
            Cls_TableItem_DenFooter = Mdl_Common.ClsPub_SystemTableWrite(TableNo_Footer, DenpyouKind_Turnaround)
            'コントロールインデックス番号
            Cls_TableIndex_DenFooter = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(TableNo_Footer, DenpyouKind_Turnaround)

            ' Example: 40 header slots, 30 slots per row, 10 rows and 0 footer slots give 40 + 30
            ' * 10 + 0 = 340, so Cls_TextBox gets indexes 0 to 339.
            TextBoxMaxIndexNo = TextBoxMaxCount + TextBoxMaxCnt * IntCls_MaxMeisaiGyouCount(DenpyouKind_Turnaround) + FooterTextBoxMaxCount
            ' Every slot starts as Nothing; the loops fill only slots that belong to textbox
            ' items.
            ReDim ClsRef_DKind.Cls_TextBox(TextBoxMaxIndexNo - 1)

            If ClsRef_DKind.Cls_TextBoxList Is Nothing Then
                ClsRef_DKind.Cls_TextBoxList = New ArrayList
            End If

            index = 0
            Msg = Nothing
            DateLine = Nothing
            StdIndex = 0
            ' Sized IndexNo + 1 so every index the header loop visits, including IndexNo itself,
            ' has an entry.
            ReDim ClsRef_DKind.Int_HeaderTextIndexList(IndexNo)
            ClsRef_DKind.IntCls_SetDay2_TextBoxIndex = New Integer(2) {}

            ' Runs before any header wrapper is created.
            Init_Calc_HeaderInfo(ClsRef_DKind, 0)

            '伝票ヘッダーTextBox
            While index <= IndexNo
                ' Items of other control kinds advance index without creating a wrapper, so their
                ' Int_HeaderTextIndexList entry is never written here.
                If Cls_TableItem_Denpyou.Items(index).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    index += 1
                    Continue While
                End If
                If List_TableMeisaiCtrlIndex_Header(index) Is Nothing Then
                    List_TableMeisaiCtrlIndex_Header(index) = New ArrayList
                End If
                'コントロールインデックス番号
                TextBoxTagValue = Cls_TableIndex_Denpyou.Items(index)
                IsExecLostFocus = False
                ' The wrapper must exist in its slot before InitControl_OneTextBox and the
                ' TableInfo assignment below use that slot.
                ClsRef_DKind.Cls_TextBox(TextBoxTagValue) = New NSDTextBox
                InitControl_OneTextBox(ClsRef_DKind, TextBoxTagValue, index, DenpyouKind_Turnaround, NSDSystemTable.TableNo.Tbl_UriageDenpyou)
                Cls_TableInfo = New NSD_PG_CtrlInfo.NSD_PG_TableInfo
                Cls_TableInfo.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                Cls_TableInfo.TIndex = TextBoxTagValue
                Cls_TableInfo.StdIndex = StdIndex
                ClsRef_DKind.Cls_TextBox(TextBoxTagValue).TableInfo = Cls_TableInfo
                ClsRef_DKind.Int_HeaderTextIndexList(index) = TextBoxTagValue
                ' Per-item values are cleared so a combo, money format or extra label chosen for
                ' the previous item cannot leak into this one; Msg is not among them.
                HeadCtrlIndex = -1
                FooterCtrlIndex = -1
                CmbCtrlIndex = -1
                SelectKeys = Nothing
                IsCommonCtrl = False
                IsMoney = False
                MoneyFormat = Nothing
                DateLine = Nothing

                ' Maps the table item index to a control. Items 0 to 2 bind form controls directly
                ' and count as common controls; others set a header or footer panel index that the
                ' shared binding after this Select uses. The mapping is not in order (item 5 goes
                ' to HeadItem12, item 9 to HeadItem08), so both numbers must be checked when
                ' adding a field.
                Select Case index
                    Case 0  '自社伝票番号
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(TextBoxTagValue)
                        Cls_TextBox_Info.SetTextBox = Txt_JisyaDenpyouNo
                        Cls_TextBox_Info.SetLabel = Lbl_DenpyouNo
                        SetObjCtrol(Msg, GB_Denpyou)
                        Cls_TextBox_Info.LostFocusDataChange = True
                        Cls_TextBox_Info = Nothing
                        ClsRef_DKind.IntCls_JisyaDenpyouNo_TextBoxIndex = TextBoxTagValue
                        IsCommonCtrl = True
                    Case 1  '得意先
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(TextBoxTagValue)
                        Cls_TextBox_Info.SetTextBox = Txt_Customer
                        Cls_TextBox_Info.SetLabel = Lbl_Customer
                        SetObjCtrol(Msg, GB_Customer)
                        Cls_TextBox_Info.LostFocusDataChange = True
                        ' The form-level flag lets only the first set-up register the customer
                        ' help list with its three function keys; later set-ups call Set_HelpList
                        ' with the last argument True and add no keys.
                        If Not BlnCls_SetCustomerHelpList Then
                            Set_HelpList(ClsRef_DKind, TextBoxTagValue, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, NSDSystemTable.TableNo.Tbl_Unknown, Btn_Help_Customer, Btn_Write_Customer, True, True, NSDSystemTable.TableNo.Tbl_Unknown, False)
                            SetFKey(ClsRef_DKind.Cls_TextBox(TextBoxTagValue), Cls_FKey.Int_Key_HELPList)
                            SetFKey(ClsRef_DKind.Cls_TextBox(TextBoxTagValue), Cls_FKey.Int_Key_ShowWritePg)
                            SetFKey(ClsRef_DKind.Cls_TextBox(TextBoxTagValue), Cls_FKey.Int_Key_Delete)
                            BlnCls_SetCustomerHelpList = True
                        Else
                            Set_HelpList(ClsRef_DKind, TextBoxTagValue, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, NSDSystemTable.TableNo.Tbl_Unknown, Btn_Help_Customer, Btn_Write_Customer, True, True, NSDSystemTable.TableNo.Tbl_Unknown, True)
                        End If
                        Cls_TextBox_Info = Nothing
                        IsCommonCtrl = True
                    Case 2  '得意先名
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(TextBoxTagValue)
                        Cls_TextBox_Info.SetTextBox = Txt_CustomerName
                        Cls_TextBox_Info.SetLabel = Lbl_Customer
                        SetObjCtrol(Msg, GB_Customer)
                        Cls_TextBox_Info = Nothing
                        IsCommonCtrl = True
                    Case 3
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_TyousaTao
                        CmbCtrlIndex = HeadCtrlIndex
                        ' Digit keys 0 to 4 are the selection keys for the TyousaTao combo,
                        ' whatever number of items the company list produced.
                        SelectKeys = New Keys() {Keys.D0, Keys.D1, Keys.D2, Keys.D3, Keys.D4}
                    Case 4
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem04
                    Case 6  '伝票日付
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_DenpyouDay
                        ' Each date field gets its own date button from the header panel, looked
                        ' up by the same panel index as its textbox.
                        Set_DateButton(ClsRef_DKind, TextBoxTagValue, Cls_Turnaround_HeadCtrl.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Kind_Date, RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_DenpyouDay))
                        Cls_SetDayPcDateInfo.IntCls_SetDay_TextBoxIndex = TextBoxTagValue
                        Cls_SetDayPcDateInfo.IntCls_SetDay2_TextBoxIndex(0) = TextBoxTagValue
                        ' Int_SeikyuTaisyouDay picks which date feeds the billing check: 0 this
                        ' date, 1 the second date, 2 the third. Example: with value 1 only item 7
                        ' writes Int_SeikyuCheckDayIndex, and a value outside 0 to 2 leaves it as
                        ' it was.
                        Select Case Cls_SetDayPcDateInfo.Int_SeikyuTaisyouDay
                            Case 0
                                Cls_SetDayPcDateInfo.Int_SeikyuCheckDayIndex = TextBoxTagValue
                        End Select
                        ' Int_TaxTaisyouDay works the same way for the tax check, with 3 meaning
                        ' the billing date of item 37.
                        Select Case Cls_SetDayPcDateInfo.Int_TaxTaisyouDay
                            Case 0
                                Cls_SetDayPcDateInfo.Int_TaxCheckDayIndex = TextBoxTagValue
                        End Select
                        SetFKey(ClsRef_DKind.Cls_TextBox(TextBoxTagValue), Cls_FKey.Int_Key_HELPList)
                    Case 7  '第二伝票日付
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_DenpyouDay2
                        Set_DateButton(ClsRef_DKind, TextBoxTagValue, Cls_Turnaround_HeadCtrl.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Kind_Date, RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_DenpyouDay2))
                        ' Only index 1 of the second-date array is written here; index 0 was
                        ' written by item 6.
                        Cls_SetDayPcDateInfo.IntCls_SetDay2_TextBoxIndex(1) = TextBoxTagValue
                        Select Case Cls_SetDayPcDateInfo.Int_SeikyuTaisyouDay
                            Case 1
                                Cls_SetDayPcDateInfo.Int_SeikyuCheckDayIndex = TextBoxTagValue
                        End Select
                        Select Case Cls_SetDayPcDateInfo.Int_TaxTaisyouDay
                            Case 1
                                Cls_SetDayPcDateInfo.Int_TaxCheckDayIndex = TextBoxTagValue
                        End Select
                        SetFKey(ClsRef_DKind.Cls_TextBox(TextBoxTagValue), Cls_FKey.Int_Key_HELPList)
                    Case 14
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem26
                    Case 15
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem27
                    Case 16
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem28
                    Case 17
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem29
                    Case 22
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem30
                    Case 9
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem08
                    Case 11
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem09
                    Case 10
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem10
                    Case 12
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem11
                    Case 5
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem12
                    Case 13
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem13
                    Case 21
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem14
                    Case 20  '第三伝票日付
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_DenpyouDay3
                        Set_DateButton(ClsRef_DKind, TextBoxTagValue, Cls_Turnaround_HeadCtrl.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Kind_Date, RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_DenpyouDay3))
                        Select Case Cls_SetDayPcDateInfo.Int_SeikyuTaisyouDay
                            Case 2
                                Cls_SetDayPcDateInfo.Int_SeikyuCheckDayIndex = TextBoxTagValue
                        End Select
                        Select Case Cls_SetDayPcDateInfo.Int_TaxTaisyouDay
                            Case 2
                                Cls_SetDayPcDateInfo.Int_TaxCheckDayIndex = TextBoxTagValue
                        End Select
                        SetFKey(ClsRef_DKind.Cls_TextBox(TextBoxTagValue), Cls_FKey.Int_Key_HELPList)
                    Case 18  '返品有無
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HenpinUmu
                        CmbCtrlIndex = HeadCtrlIndex
                        SelectKeys = New Keys() {Keys.D0, Keys.D1}
                        ' Items 18 and 19 share the same panel label as their extra label control.
                        SetObjCtrol(DateLine, NsdD_Head_Turnaround1.Ctrl_Label(RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_UmuLabel))
                    Case 19
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_SetIraiUmu
                        CmbCtrlIndex = HeadCtrlIndex
                        SelectKeys = New Keys() {Keys.D0, Keys.D1}
                        SetObjCtrol(DateLine, NsdD_Head_Turnaround1.Ctrl_Label(RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_UmuLabel))
                    Case 8
                        HeadCtrlIndex = RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Index_HeadItem18
                    ' Footer totals 31 and 32 are counts shown with one decimal; the money totals
                    ' 33 to 36 use thousands separators without decimals.
                    Case 31  '合計数量
                        IsMoney = True
                        MoneyFormat = "0.0"
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_TotalSuu
                    Case 30  '合計ケース
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_TotalCase
                        SetObjCtrol(DateLine, Lbl_Turnaround_Case)
                    Case 33  '合計原価金額
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_TotalGenkaKin
                        IsMoney = True
                        MoneyFormat = "#,0"
                        ' The four total money slots are recorded on ClsRef_DKind for later tax
                        ' calculations.
                        ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_1 = TextBoxTagValue
                        SetObjCtrol(DateLine, Lbl_Turnaround_GenkaKin)
                    Case 35  '合計売上金額
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_TotalBaikaKin
                        IsMoney = True
                        MoneyFormat = "#,0"
                        ClsRef_DKind.IntCls_HeaderTaxMoneyIndex2_1 = TextBoxTagValue
                        SetObjCtrol(DateLine, Lbl_Turnaround_BaikaKin)
                    Case 32  '合計訂正数
                        IsMoney = True
                        MoneyFormat = "0.0"
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_TotalTeiseiSuu
                        SetObjCtrol(DateLine, Lbl_Turnaround_TeiseiSuu)
                    Case 34  '合計原価金額(訂正)
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_TotalTeiseiGenkaKin
                        IsMoney = True
                        MoneyFormat = "#,0"
                        ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_2 = TextBoxTagValue
                        SetObjCtrol(DateLine, Lbl_Turnaround_TeiseiGenkaKin)
                    Case 36  '合計売上金額(訂正)
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_TotalTeiseiBaikaKin
                        IsMoney = True
                        MoneyFormat = "#,0"
                        ClsRef_DKind.IntCls_HeaderTaxMoneyIndex2_2 = TextBoxTagValue
                        SetObjCtrol(DateLine, Lbl_Turnaround_TeiseiBaikaKin)
                    Case 23
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_FooterItem31
                    Case 24
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_FooterItem32
                    Case 28
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_FooterItem33
                    Case 25
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_FooterItem34
                    Case 26
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_FooterItem35
                    Case 27
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_FooterItem36
                    Case 29
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_FooterItem37
                    Case 37  '請求日付
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_SeikyuDay
                        Set_DateButton(ClsRef_DKind, TextBoxTagValue, Cls_Turnaround_FooterCtrl.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Kind_Date, RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_SeikyuDay))
                        Cls_SetDayPcDateInfo.Int_SeikyuDayIndex = TextBoxTagValue
                        Select Case Cls_SetDayPcDateInfo.Int_TaxTaisyouDay
                            Case 3
                                Cls_SetDayPcDateInfo.Int_TaxCheckDayIndex = TextBoxTagValue
                        End Select
                        SetFKey(ClsRef_DKind.Cls_TextBox(TextBoxTagValue), Cls_FKey.Int_Key_HELPList)
                    ' Items 38 to 43 record the slots of the three cost and three sales tax
                    ' amounts.
                    Case 38  'TAX関連
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_TaxGenkaKin1
                        ClsRef_DKind.IntCls_Header_TaxGenkaKin1_Index = TextBoxTagValue
                    Case 39
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_TaxGenkaKin2
                        ClsRef_DKind.IntCls_Header_TaxGenkaKin2_Index = TextBoxTagValue
                    Case 40
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_TaxGenkaKin3
                        ClsRef_DKind.IntCls_Header_TaxGenkaKin3_Index = TextBoxTagValue
                    Case 41
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_TaxBaikaKin1
                        ClsRef_DKind.IntCls_Header_TaxBaikaKin1_Index = TextBoxTagValue
                    Case 42
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_TaxBaikaKin2
                        ClsRef_DKind.IntCls_Header_TaxBaikaKin2_Index = TextBoxTagValue
                    Case 43
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_TaxBaikaKin3
                        ClsRef_DKind.IntCls_Header_TaxBaikaKin3_Index = TextBoxTagValue
                    Case 44
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_FooterItem44
                    Case 45
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_FooterItem45
                    Case 46
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_FooterItem46
                    Case 47
                        FooterCtrlIndex = RalmeLia.NSDD_Footer_Turnaround.SyneLinIndex.Index_FooterItem47
                    ' An item index not listed above ends the header loop at once: its wrapper was
                    ' created but is never bound or added to Cls_TextBoxList, and no later header
                    ' item is processed.
                    Case Else
                        Exit While
                End Select

                ' Items 0 to 2 leave both panel indexes at -1 and skip this block, since they were
                ' bound to form controls above.
                If HeadCtrlIndex <> -1 Then
                    'ヘッダー部のテキスト
                    Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(TextBoxTagValue)
                    Cls_TextBox_Info.SetTextBox = Cls_Turnaround_HeadCtrl.Ctrl_Txt(HeadCtrlIndex)
                    If CmbCtrlIndex <> -1 Then
                        Cls_TextBox_Info.SetComboBox = Cls_Turnaround_HeadCtrl.Ctrl_Cmb(CmbCtrlIndex)
                        Cls_TextBox_Info.SelectKeyCodes = SelectKeys
                    End If
                    Cls_TextBox_Info.SetLabel = Cls_Turnaround_HeadCtrl.Ctrl_Label(HeadCtrlIndex)
                    Cls_TextBox_Info.MoneySetKanma = IsMoney
                    Cls_TextBox_Info.MoneyChangeFormat = MoneyFormat
                    ' Money fields always convert their text when focus leaves, in addition to the
                    ' comma format.
                    If IsMoney Then
                        Cls_TextBox_Info.LostFocusDataChange = True
                    End If
                    SetObjCtrol(Msg, GB_Head_Turnaround)
                    Cls_TextBox_Info = Nothing
                ElseIf FooterCtrlIndex <> -1 Then
                    'フッター部のテキスト
                    Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(TextBoxTagValue)
                    Cls_TextBox_Info.SetTextBox = Cls_Turnaround_FooterCtrl.Ctrl_Txt(FooterCtrlIndex)
                    If CmbCtrlIndex <> -1 Then
                        Cls_TextBox_Info.SetComboBox = Cls_Turnaround_FooterCtrl.Ctrl_Cmb(CmbCtrlIndex)
                        Cls_TextBox_Info.SelectKeyCodes = SelectKeys
                    End If
                    Cls_TextBox_Info.SetLabel = Cls_Turnaround_FooterCtrl.Ctrl_Label(FooterCtrlIndex)
                    Cls_TextBox_Info.MoneySetKanma = IsMoney
                    Cls_TextBox_Info.MoneyChangeFormat = MoneyFormat
                    If IsMoney Then
                        Cls_TextBox_Info.LostFocusDataChange = True
                    End If
                    SetObjCtrol(Msg, GB_Footer_Turnaround)
                    Cls_TextBox_Info = Nothing
                End If

                If Msg IsNot Nothing Then
                    ClsRef_DKind.Cls_TextBox(TextBoxTagValue).AddLabelCtrl(Msg, False)
                End If
                If DateLine IsNot Nothing Then
                    ClsRef_DKind.Cls_TextBox(TextBoxTagValue).AddLabelCtrl(DateLine, False)
                End If
                'Textのコントロールの共通情報を設定します
                InitControl_OneTextBoxItem(ClsRef_DKind, TextBoxTagValue, index, Cls_TableItem_Denpyou, IsExecLostFocus)
                ' Header wrappers enter the list in item order, before any detail wrapper.
                ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(TextBoxTagValue))
                InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(TextBoxTagValue))
                InitControl_SetCommonTextBoxInfo(ClsRef_DKind, IsCommonCtrl, TextBoxTagValue)
                index += 1
            End While

            ' Called once the header loop is done, with the header entries.
            Set_AddChangeGetTextBox(ClsRef_DKind, List_TableMeisaiCtrlIndex_Header, Cls_TableIndex_Denpyou)

            '第二伝票日付設定
            InitControl_SetDayPcDateInfo(ClsRef_DKind, Cls_SetDayPcDateInfo)

            TorihikisakiStartCntIndex = -1
            HacyuuStartCntIndex = -1
            ' index keeps counting from where the header items end and serves only to bound the
            ' detail loop.
            index = IndexNo + 1
            DenpyouMeisaiColumn = 0
            GyouNumber = 0
            '初期化時点のTextBoxListの数
            MaxDisplayGyouCount = ClsRef_DKind.Cls_TextBoxList.Count
            '初期化
            InitControl_MeisaiReDim(ClsRef_DKind, IntCls_MaxMeisaiGyouCount(DenpyouKind_Turnaround), MeisaiMaxIndexNo)

            '明細項目情報のInit()
            ClsRef_DKind.Cls_MeisaiInfo = New NSD_DenpyoDataInfo.NSD_DenpyouMeisaiCtrlInfo(IntCls_MaxMeisaiGyouCount(DenpyouKind_Turnaround))

            '伝票明細部の表示
            While index <= IndexNo + (MeisaiMaxIndexNo + 1) * IntCls_MaxMeisaiGyouCount(DenpyouKind_Turnaround)
                ' When the column passes the highest index the next row starts. Example: after
                ' column 29 the column becomes 30, so it resets to 0 and GyouNumber goes from 0 to
                ' 1.
                If DenpyouMeisaiColumn > MeisaiMaxIndexNo Then
                    DenpyouMeisaiColumn = 0
                    GyouNumber += 1
                End If
                ' Non-textbox columns still advance both index and column, which keeps the row
                ' wrap at the same point for every row.
                If Cls_TableItem_Meisai.Items(DenpyouMeisaiColumn).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    index += 1
                    DenpyouMeisaiColumn += 1
                    Continue While
                End If
                If List_TableMeisaiCtrlIndex(DenpyouMeisaiColumn) Is Nothing Then
                    List_TableMeisaiCtrlIndex(DenpyouMeisaiColumn) = New ArrayList
                End If
                'コントロールインデックス番号
                CtrlItemIndexNo = Cls_TableIndex_Meisai.Items(DenpyouMeisaiColumn)
                ' Detail slot is control index + header block + row * row block. Example: control
                ' index 3, TextBoxMaxCount 40, TextBoxMaxCnt 30, row 2 gives 3 + 40 + 60 = 103.
                ' The move-list step later computes the same slot.
                CtrlItemIndexNo += TextBoxMaxCount + TextBoxMaxCnt * GyouNumber
                MeisaiIsExecLostFocus = False
                ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo) = New NSDTextBox()
                InitControl_OneTextBox(ClsRef_DKind, CtrlItemIndexNo, DenpyouMeisaiColumn, DenpyouKind_Turnaround, NSDSystemTable.TableNo.Tbl_UriageMeisai)
                ' Column 0 is the row's reference wrapper; if it is not a textbox, StdIndex keeps
                ' the previous row's value.
                Select Case DenpyouMeisaiColumn
                    Case 0
                        StdIndex = CtrlItemIndexNo
                End Select
                Cls_MeisaiTableInfo = New NSD_PG_CtrlInfo.NSD_PG_TableInfo
                Cls_MeisaiTableInfo.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
                Cls_MeisaiTableInfo.TIndex = CtrlItemIndexNo
                Cls_MeisaiTableInfo.StdIndex = StdIndex
                ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo).TableInfo = Cls_MeisaiTableInfo
                ' Records the slot for each row and column pair.
                ClsRef_DKind.Int_MeisaiTextIndexList(GyouNumber, DenpyouMeisaiColumn) = CtrlItemIndexNo
                MoveIndex = -1

                Select Case DenpyouMeisaiColumn
                    Case 0  '明細の先頭
                        ' Resetting at the row start means later columns in the row see -1 until
                        ' columns 11 and 12 have been bound.
                        TorihikisakiStartCntIndex = -1
                        HacyuuStartCntIndex = -1
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_HeadBango
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info = Nothing
                        '伝票明細の入力開始時のコントロールIndexを取得
                        ClsRef_DKind.Cls_MeisaiInfo.SetStartText(GyouNumber, CtrlItemIndexNo, ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo))
                    Case 1  '明細行
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_GyouNo
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info = Nothing
                        ClsRef_DKind.Cls_MeisaiInfo.SetGyouNoText(GyouNumber, ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo))
                    Case 2  '商品番号
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_SyouhinNo
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_GoodsNo
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                        ClsRef_DKind.Cls_MeisaiInfo.SetInputStartText(GyouNumber, ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo))
                        ' Goods lookups use the goods table with the unit price table, and each
                        ' row uses its own help and write buttons; unlike the customer field, the
                        ' function keys are registered for every row.
                        Set_HelpList(ClsRef_DKind, CtrlItemIndexNo, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, NSDSystemTable.TableNo.Tbl_Tanka, Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Kind_Help, RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_SyouhinNo), Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Kind_Write, RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_SyouhinNo), True, True, NSDSystemTable.TableNo.Tbl_Unknown, False)
                        SetFKey(ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo), Cls_FKey.Int_Key_HELPList)
                        SetFKey(ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo), Cls_FKey.Int_Key_ShowWritePg)
                        SetFKey(ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo), Cls_FKey.Int_Key_ShowWritePg2)
                        SetFKey(ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo), Cls_FKey.Int_Key_Delete)
                        SetFKey(ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo), Cls_FKey.Int_Key_INSERT)
                    Case 3  '品名
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_GoodsName
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_HinName
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                    Case 4  '規格
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_Kikaku
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_Kikaku
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                    Case 5  '商品
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_Syouhin
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_SyouhinCode
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                    Case 6  '色
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_Color
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_Color
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                    Case 7  '入数
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_iriSuu
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_Irisuu
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                    Case 8  'サイズ
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_Size
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_Size
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                    Case 9  'ケース
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_CaseInfo
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_Case
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                    Case 10  '単位
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_UnitSuu
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_Unit
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                    Case 11  '訂正数
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_TeiseiSuu
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.MoneySetKanma = True
                        Cls_TextBox_Info.LostFocusDataChange = True
                        Cls_TextBox_Info.MoneyChangeFormat = "0.0"
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_TeiseiSuu
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                        TorihikisakiStartCntIndex = CtrlItemIndexNo
                    Case 12  '数量
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_Suu
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.MoneySetKanma = True
                        Cls_TextBox_Info.LostFocusDataChange = True
                        Cls_TextBox_Info.MoneyChangeFormat = "0.0"
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_Suu
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                        HacyuuStartCntIndex = CtrlItemIndexNo
                    Case 13  '引き当て数
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_HikiateSuu
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_Hikiai
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                    Case 14  '区分
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_KbunCode
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_Kbun
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                    Case 15  '単価
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_GenkaTanka
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.MoneySetKanma = True
                        Cls_TextBox_Info.LostFocusDataChange = True
                        ' Cost unit price keeps two decimals; the sales unit price and all amounts
                        ' below are whole numbers.
                        Cls_TextBox_Info.MoneyChangeFormat = "#,0.00"
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_GenkaTanka
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                    Case 16  '原価金額
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_GenkaKin
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.MoneySetKanma = True
                        Cls_TextBox_Info.LostFocusDataChange = True
                        Cls_TextBox_Info.MoneyChangeFormat = "#,0"
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_GenkaKin
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                        ' The four amount columns store their slots per row for the tax
                        ' calculations, alongside the header totals recorded earlier.
                        ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex1_1(GyouNumber) = CtrlItemIndexNo
                    Case 17  '原価金額(訂正)
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_TeiseiGenkaKin
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.MoneySetKanma = True
                        Cls_TextBox_Info.LostFocusDataChange = True
                        Cls_TextBox_Info.MoneyChangeFormat = "#,0"
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_TeiseiGenkaKin
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                        ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex1_2(GyouNumber) = CtrlItemIndexNo
                    Case 18  '売上単価
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_BaikaTanka
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.MoneySetKanma = True
                        Cls_TextBox_Info.LostFocusDataChange = True
                        Cls_TextBox_Info.MoneyChangeFormat = "#,0"
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_BaikaTanka
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                    Case 19  '売上金額
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_BaikaKin
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.MoneySetKanma = True
                        Cls_TextBox_Info.LostFocusDataChange = True
                        Cls_TextBox_Info.MoneyChangeFormat = "#,0"
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_BaikaKin
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                        ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex2_1(GyouNumber) = CtrlItemIndexNo
                    Case 20  '売上金額(訂正)
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_TeiseiBaikaKin
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.MoneySetKanma = True
                        Cls_TextBox_Info.LostFocusDataChange = True
                        Cls_TextBox_Info.MoneyChangeFormat = "#,0"
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_TeiseiBaikaKin
                        Cls_TextBox_Info = Nothing
                        SetObjCtrol(Msg, GB_Meisai_Turnaround)
                        ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex2_2(GyouNumber) = CtrlItemIndexNo
                    Case 21  '備考
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_Bikou
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info.SetLabel = Lbl_Turnaround_Bikou
                        Cls_TextBox_Info = Nothing
                    Case 22 '商品区分
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_Syouhinkbun
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info = Nothing
                    Case 23 '課税
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_KazeiCode
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info = Nothing
                    Case 24 '相殺元区分
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_SousaKbunCode
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info = Nothing
                    Case 25 '相殺元課税
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_SousaKazeiCode
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info = Nothing
                    Case 26 '相殺元数量
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_SouSuu
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info = Nothing
                    Case 27 '相殺元単位
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_SouUnit
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info = Nothing
                    Case 28 '相殺区分
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_SousaKbun
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info = Nothing
                    Case 29  '処理製番
                        MoveIndex = RalmeLia.NSDD_Meisai_Turnaround.SyneLinIndex.Index_SyoriNo
                        Cls_TextBox_Info = ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo)
                        Cls_TextBox_Info.SetTextBox = Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                        Cls_TextBox_Info = Nothing
                        ' The last column marks where a row's input ends; with column 0 it bounds
                        ' the row's wrappers.
                        ClsRef_DKind.Cls_MeisaiInfo.SetEndText(GyouNumber, CtrlItemIndexNo, ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo))
                    ' A column above 29 ends the detail loop, leaving that wrapper and all later
                    ' rows unbound.
                    Case Else
                        Exit While
                End Select

                ' Enabled comes from the system table query for the column, and Visible from the
                ' flag value after the query.
                BlnIsPgEj = True
                'コントロールの入力可能状態
                With Cls_Turnaround_MeisaiCtrl(GyouNumber).Ctrl_Txt(MoveIndex)
                    .Enabled = Mdl_Common.ClsPub_SystemTableWrite.IsDenpyouInputTextBox(TableNo_Meisai, DenpyouMeisaiColumn, 0, BlnIsPgEj, -1)
                    .Visible = BlnIsPgEj
                End With
                If Msg IsNot Nothing Then
                    ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo).AddLabelCtrl(Msg, False)
                End If
                If DateLine IsNot Nothing Then
                    ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo).AddLabelCtrl(DateLine, False)
                End If
                'Textのコントロールの共通情報を設定します
                InitControl_OneTextBoxItem(ClsRef_DKind, CtrlItemIndexNo, DenpyouMeisaiColumn, Cls_TableItem_Meisai, MeisaiIsExecLostFocus)
                ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo))
                InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(CtrlItemIndexNo))
                ' Called for every column, so the row's correction and quantity slots are passed
                ' on as soon as each is known.
                InitControl_SetTeiseiSuu(ClsRef_DKind, TorihikisakiStartCntIndex, HacyuuStartCntIndex)
                index += 1
                DenpyouMeisaiColumn += 1
            End While
            ' Called once with the detail column lists after all rows are bound.
            Set_AddChangeGetTextBox(ClsRef_DKind, List_TableMeisaiCtrlIndex, Cls_TableIndex_Meisai)

            '伝票枠移動情報
            If ClsRef_DKind.Cls_CtrlMoveInfo Is Nothing Then
                '枠移動情報
                ClsRef_DKind.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
            End If
            '枠移動情報(List)
            If ClsRef_DKind.Cls_CtrlList Is Nothing Then
                ClsRef_DKind.Cls_CtrlList = New ArrayList
            End If

            ' One settings object carries ClsRef_DKind and is refilled for every move entry before
            ' it is passed to InitControl_SetDenpyouCtrlInfo.
            Cls_DenpyouSettingInfo = New NSD_PG_DenpyouCtrlSettingInfo
            Cls_DenpyouSettingInfo.Cls_DKind = ClsRef_DKind
            '枠移動情報
            Cls_SystemTableMeisaiMoveInfo = Mdl_Common.ClsPub_SystemTableWrite.DenpyouMeisaiMoveInfo(NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, DenpyouStyle)
            ' One counter per detail control index, from 0 to MeisaiMaxIndexNo, all starting at 0.
            TableFieldList = New Integer(MeisaiMaxIndexNo) {}
            For MoveListIndex = 0 To Cls_SystemTableMeisaiMoveInfo.List.Length - 1
                Cls_TableFieldInfo = Nothing
                TableFieldInfo = Cls_SystemTableMeisaiMoveInfo.List(MoveListIndex)
                MoveTableNo = NSDSystemTable.TableNo.Tbl_Unknown
                'Tableのindex番号
                TableIndex = TableFieldInfo.IntCls_IndexNo
                ' Footer entries use the sales header table, because the footer fields are items
                ' of that table, as in the header loop.
                Select Case TableFieldInfo.IntCls_HeaderMeisaiStyle
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                        MoveTableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                        MoveTableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        MoveTableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                End Select
                ' Cls_TableFieldInfo was reset to Nothing just above, so each entry uses only the
                ' field info this lookup gives it.
                Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldName(MoveTableNo, TableIndex, Cls_TableFieldInfo, DenpyouKind_Turnaround)
                CurrentLine = 0
                Cls_DenpyouSettingInfo_Info = Cls_DenpyouSettingInfo
                CtrlIndex = 0
                Select Case TableFieldInfo.IntCls_HeaderMeisaiStyle
                    ' Header and footer entries use the control index directly as the slot, the
                    ' same rule the header loop used.
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header, NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        CtrlIndex = Cls_TableIndex_Denpyou.Items(TableIndex)
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                        CtrlIndex = Cls_TableIndex_Meisai.Items(TableIndex)
                        TableFieldList(CtrlIndex) += 1
                        CurrentLine = TableFieldList(CtrlIndex)
                        ' Turns a detail field's control index into its textbox slot. The slot
                        ' is the header textbox count (TextBoxMaxCount) plus one block of
                        ' TextBoxMaxCnt for each earlier row. Example: control index 12
                        ' on its third appearance, with TextBoxMaxCount 40 and
                        ' TextBoxMaxCnt 30, gives 12 + 40 + 2 * 30 = 112. The right side
                        ' reads TableFieldList(CtrlIndex) before CtrlIndex is reassigned. This
                        ' matches the slot the detail loop gave the textbox, so the two
                        ' formulas have to change together.
                        CtrlIndex += TextBoxMaxCount + (TableFieldList(CtrlIndex) - 1) * TextBoxMaxCnt
                End Select
                ' The control kind decides whether the slot is stored as a textbox or a checkbox
                ' index.
                Select Case Cls_TableFieldInfo.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        Cls_DenpyouSettingInfo_Info.Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                        Cls_DenpyouSettingInfo_Info.Int_TxtBoxIndex = CtrlIndex
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        Cls_DenpyouSettingInfo_Info.Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                        Cls_DenpyouSettingInfo_Info.Int_CheckBoxIndex = CtrlIndex
                End Select
                Cls_DenpyouSettingInfo_Info.Ctrl_TabPage = Nothing
                Cls_DenpyouSettingInfo_Info.Int_SkipGroupNo = Cls_TableFieldInfo.Int_SkipGroupNo
                Cls_DenpyouSettingInfo_Info.Int_SIndex = TableFieldInfo.IntCls_IndexNo
                Cls_DenpyouSettingInfo_Info = Nothing
                ' The after-move count and the move entry itself are set on the shared settings
                ' object just before it is passed on with the entry's row number.
                Cls_DenpyouSettingInfo.Int_AfterMoveCount1 = TableFieldInfo.IntCls_AfterMoveCount
                Cls_DenpyouSettingInfo.Cls_CM_MInfo = TableFieldInfo

                InitControl_SetDenpyouCtrlInfo(Cls_DenpyouSettingInfo, Cls_TableFieldInfo, CurrentLine)
            Next

            ' Focus leaving the first field goes back to Txt_Search01, and leaving the last goes
            ' to P_End_Turnaround, with the move-and-return flag set.
            With ClsRef_DKind.Cls_CtrlMoveInfo
                .Cls_FirstBeforeCtrl = Txt_Search01
                .Cls_LastNextCtrl = P_End_Turnaround
                .BlnCls_LastNextCtrl_MoveAndReturn = True
            End With

            'SkipGroup
            Cls_DenpyouSettingInfo.Cls_DKind.Cls_CtrlMoveInfo.SetSkipList()
        Catch ex As System.Exception
            ' The error is only shown, with the form as owner, and is not rethrown, so the caller
            ' carries on as if set-up had finished.
            Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try

    End Sub
End Class
