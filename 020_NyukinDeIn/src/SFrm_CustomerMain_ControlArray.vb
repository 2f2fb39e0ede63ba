' Builds the customer maintenance form's bindings between screen controls and the fields of one
' system table. Combo boxes are filled first. One pass then walks the table's field indexes and
' wraps each text box field in an NSDTextBox, and a second pass does the same for check box fields
' with NSDCheckBox. A final pass records, for each field index, its control style, skip group and
' tab page, so cursor movement can be worked out. A temporary NSD_ControlToBuffer_Info carries the
' shared table context through the text box pass and is disposed in Finally, whether or not setup
' succeeds.
Imports NSDClass
Imports NSDControlMove
Imports NSD_DenpyoDataInfo
Imports NSDDataFile
Imports NSDSystemTable
Imports NSDSystemTableWrite

Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wires every customer-common field of the table chosen by IntVal_Index to its form control
    ''' and records how input moves between them. The order of steps matters. Combo boxes are filled
    ''' before text boxes bind to them. Text boxes are created before check boxes, and both exist
    ''' before Set_AddChangeGetTextBox links related fields and before the move-info pass runs
    ''' SetSkipList. Any exception is traced and shown in a message box rather than rethrown, so the
    ''' caller continues with whatever was already wired.
    ''' </summary>
    Private Sub Init_CustomerCommonInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)

        ' This is declared outside Try so that Finally can dispose it even when construction or a
        ' later step throws.
        Dim Cls_ControlToBufferInfo As NSD_ControlToBuffer_Info = Nothing
        Try

            Dim Bln_LabelCtrl As Boolean
            Dim ArList_Data() As ArrayList
            Dim Cls_OneTableInfo As NSD_OneTableCtrlInfo
            Dim Cls_CtrlSetInfo As NSD_PG_MaintenanceCtrlSettingInfo
            Dim Cls_TextBoxIndexInfo As NSDTableItemIndexInfo
            Dim Cls_TableFieldWriteInfo As NSDTableItemInputInfo

            ' These are filled by InitControl_GetMaxCount. IntVal_TextBoxLMaxCount sizes the text
            ' box array and IntVal_CheckBoxMaxCount sizes the check box array.
            Dim IntVal_CheckBoxMaxCount As Integer
            Dim IntVal_TextBoxLMaxCount As Integer
            Dim Cls_TextIndex As NSD_CustomerCommonInfo_TextIndex
            Dim Int_Maxcount As Integer

            Dim IntVal_TableIndex As TableNo
            Dim Ctrl_GBox As Object
            Dim Lbl_Help2 As Object

            Dim Int_PatternCnt As Integer

            Dim Arry_C_Work() As Object
            Dim Int_L_Count As Integer

            Dim Infty_HelpList_Kind As NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo

            Dim Bln_OtherStringFlashFlg As Boolean
            Dim Lbl_Help As System.Windows.Forms.Label

            Dim Int_MaxTextLIndex_Normal As Integer
            Dim Cls_Help_Label As NSDLabel
            Dim Int_CheckBoxGetIndex As Integer
            Dim Cls_TableFieldInfo As NSD_PG_TableFieldInfo
            Dim Cls_LastInputOrCopyControlStyle As NSDControlMove.NSD_CM_Ctrl_Style


#Region "コントロールの初期化"

            ' The table number is looked up from the control-table info, and every later table and
            ' index lookup uses it.
            IntVal_TableIndex = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            '内容の全てのコントロールをクリア
            InitControl_SetForeColorBlack(GB_Main)
            ' The buttons sit outside GB_Main, so each one is reset to a black fore color on its
            ' own.
            InitControl_SetForeColorBlack(Btn_Web)
            InitControl_SetForeColorBlack(Btn_Mail)
            InitControl_SetForeColorBlack(Btn_Memo)

#Region "コンボボックス"

            '消費税区分コンボボックス
            With Cmb_TaxKbn
                ' Each combo box is cleared before items are added, so calling this method again
                ' does not duplicate entries. The item positions 0, 1 and 2 are what the bound
                ' text box stores.
                .Items.Clear()
                .Items.Add("無し")
                .Items.Add("請求単位")
                .Items.Add("伝票単位")
            End With
            ' InitControl_ComboBox runs after the items exist, so any sizing or selection it does
            ' sees the final list.
            InitControl_ComboBox(Cmb_TaxKbn, Nothing, Tab_Customer)

            '消費税端数処理コンボボックス
            With Cmb_TaxHasuu
                .Items.Clear()
                .Items.Add("切り捨て")
                .Items.Add("四捨五入")
                .Items.Add("切り上げ")
            End With
            InitControl_ComboBox(Cmb_TaxHasuu, Nothing, Tab_Customer)

            '請求金額区分コンボボックス
            With Cmb_SeikyuMoneyKbn
                .Items.Clear()
                .Items.Add("原価金額")
                .Items.Add("売価金額")
            End With
            InitControl_ComboBox(Cmb_SeikyuMoneyKbn, Nothing, Tab_Customer)

            '請求書の種類コンボボックス
            With Cmb_SeikyuKind
                .Items.Clear()
                .Items.Add("基本請求書")
                .Items.Add("請求書(繰越なし)")
                .Items.Add("合計請求書")
                .Items.Add("発行しない")
            End With
            InitControl_ComboBox(Cmb_SeikyuKind, Nothing, Tab_Customer)

            '請求書伝票日付印刷コンボボックス
            With Cmb_SeikyuPrintHikae
                .Items.Clear()
                .Items.Add("印刷しない")
                .Items.Add("印刷する")
            End With
            InitControl_ComboBox(Cmb_SeikyuPrintHikae, Nothing, Tab_Customer)

            '伝票印刷パターンコンボボックス
            With Cmb_PPatern
                .Items.Clear()
                ' The printer layout object is disposed by Using once the names are read. Standard
                ' pattern numbers 0 through 10 give eleven items, added in pattern order so that
                ' the item index equals the pattern number.
                Using Cls_DenpyouPrintInfo As New NSD_PrinterInfo.NSD_PrinterLayoutStdInfo

                    For Int_PatternCnt = 0 To 10
                        .Items.Add(Cls_DenpyouPrintInfo.GetStdPattenName(Int_PatternCnt))
                    Next Int_PatternCnt

                End Using
                ' Selecting item 0 makes sure the combo box never starts with no selection.
                .SelectedIndex = 0
            End With
            InitControl_ComboBox(Cmb_PPatern, Nothing, Tab_Customer)

            '標準顧客用スタイルコンボボックス項目追加
            Cmb_StdCustomerStyle.Items.Clear()
            ' Each in-use company name contributes the list entry for its large slip style.
            ' Arry_C_Work is indexed by that style and acts as a seen-set, so a style shared by
            ' several company names is added only once.
            With ClsPub_Table.MyCompanyInfo

                Infty_HelpList_Kind = Nothing
                ' The array has one slot per large slip kind, up to MAX_Index. The style value
                ' itself is used as the index, so every DenpyouLargeStyle must lie in that range.
                ReDim Arry_C_Work(NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.MAX_Index)
                For Int_L_Count = 0 To .Cls_MyName.Length - 1

                    ' BlnCls_Used and Cls_MyName are walked in parallel, so BlnCls_Used must have
                    ' at least as many entries as Cls_MyName. An unused company name contributes
                    ' nothing.
                    If .BlnCls_Used(Int_L_Count) AndAlso Not Arry_C_Work(.Cls_MyName(Int_L_Count).DenpyouLargeStyle) Then

                        Infty_HelpList_Kind = Nothing

                        Select Case .Cls_MyName(Int_L_Count).DenpyouLargeStyle
                            ' The department store style is the only case that adds two entries.
                            ' The first is added here and the second by the shared Add after End
                            ' Select.
                            Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten 'D_Hyakaten
                                '2020/03/30 標準顧客スタイル追加
                                Infty_HelpList_Kind = New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("百貨店[仕入]", NSD_DATA_USE_KIND.USE_OK)
                                Cmb_StdCustomerStyle.Items.Add(Infty_HelpList_Kind)
                                Infty_HelpList_Kind = Nothing
                                Infty_HelpList_Kind = New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("百貨店[タイプ用Ⅱ型]", NSD_DATA_USE_KIND.Hyakaten2)
                            Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu 'D_Kagu
                                Infty_HelpList_Kind = New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("家具統一伝票", NSD_DATA_USE_KIND.USE_ALL)

                            Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi 'D_Kashi
                                Infty_HelpList_Kind = New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("菓子統一伝票", NSD_DATA_USE_KIND.Kashi)

                            Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai 'D_Gyousai
                                Infty_HelpList_Kind = New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("業際統一伝票", NSD_DATA_USE_KIND.Gyousai)

                            Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C 'D_Type_C
                                Infty_HelpList_Kind = New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("統一伝票C様式", NSD_DATA_USE_KIND.Type_C)
                            Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E 'D_Type_E
                                Infty_HelpList_Kind = New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("統一伝票E様式", NSD_DATA_USE_KIND.Type_E)
                            Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports 'D_Sports
                                Infty_HelpList_Kind = New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("スポーツ統一伝票", NSD_DATA_USE_KIND.Sports)
                            Case NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround 'D_Turnaround
                                Infty_HelpList_Kind = New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("ターンアラウンド用", NSD_DATA_USE_KIND.Turnaround)
                        End Select
                        ' This adds the entry chosen above. For D_Hyakaten it is the second of
                        ' that style's two entries.
                        Cmb_StdCustomerStyle.Items.Add(Infty_HelpList_Kind)
                        ' Marking the style as seen here stops a later company name with the same
                        ' style from passing the check above.
                        Arry_C_Work(.Cls_MyName(Int_L_Count).DenpyouLargeStyle) = True

                    End If

                Next Int_L_Count

            End With

            ' InitControl_ComboBox runs only after all style entries are in, so it sees the
            ' complete list.
            InitControl_ComboBox(Cmb_StdCustomerStyle, Nothing, Tab_Customer)

            Init_UseComboBox(Cmb_UseKind)

#End Region

            Int_Maxcount = 0

            IntVal_TextBoxLMaxCount = 0 : IntVal_CheckBoxMaxCount = 0
            ' This gets, for data style 0 of the table, the highest field index and the counts of
            ' text box and check box fields. All three were zeroed just above, so if the call sets
            ' nothing the later loops see a maximum index of 0 and no controls.
            Call InitControl_GetMaxCount(IntVal_TableIndex, 0, Int_Maxcount, IntVal_TextBoxLMaxCount, IntVal_CheckBoxMaxCount)
            ' The VB array bound is inclusive, so this holds Int_Maxcount + 1 entries. For
            ' example, a maximum index of 40 gives slots 0 to 40, which matches both loops running
            ' until the index passes Int_Maxcount.
            ArList_Data = New ArrayList(Int_Maxcount) {}

            Cls_TableFieldWriteInfo = ClsPub_SystemTableWrite.TableInfo(IntVal_TableIndex, 0)
            ' Cls_TextBoxIndexInfo maps a table field index to a slot in the text box or check box
            ' array. Those slots are counted per control kind, so they differ from the field index
            ' itself.
            Cls_TextBoxIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(IntVal_TableIndex, 0)
            Cls_OneTableInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)
            ' The array is resized to exactly the text box count. Every slot that
            ' Cls_TextBoxIndexInfo returns for a text box field must be below
            ' IntVal_TextBoxLMaxCount. A count of 0 gives ReDim(-1), which is an empty array.
            ReDim Cls_OneTableInfo.Cls_TextBox(IntVal_TextBoxLMaxCount - 1)

#End Region

#Region "ヘルプテーブルNo(コード)と検索フォーカスを持っていく場所の設定"

            ' This helper gives InitControl_OneTextBoxItem the table number, data style 0, the
            ' control holder and the data sources it needs. It lives only for this method and is
            ' disposed in Finally.
            Cls_ControlToBufferInfo = New NSD_ControlToBuffer_Info
            With Cls_ControlToBufferInfo
                .SetTableNo = IntVal_TableIndex
                .DataStyleNo = 0
                .CtrlInfo = Cls_OneTableInfo
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Cls_SpeciallyIndexInfo
            End With

            ' Both passes begin at the first field index and read fields in ascending index order.
            Cls_TextIndex = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_No

            ' Ctrl_GBox carries over between iterations. Once Txt_No sets it to GB_Main, each
            ' later text box field handled before Txt_ZipCode clears it also gets GB_Main attached
            ' as a label control.
            Ctrl_GBox = Nothing : Lbl_Help2 = Nothing

            Bln_LabelCtrl = True

            ' The text box pass. Fields of other control kinds are skipped. Reaching any check box
            ' index, or any index with no Case below, ends the whole pass, so text box fields
            ' placed after such an index are not wired here.
            Do Until Cls_TextIndex > Int_Maxcount

                If Not (Cls_TableFieldWriteInfo.Items(Cls_TextIndex).Int_ControlKind = NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox) Then
                    'TextBox以外はスキップ
                    Cls_TextIndex += 1
                    Continue Do
                End If
                ' These per-field settings are reset on every iteration, so only the Case that
                ' sets them changes what InitControl_OneTextBoxItem receives. For example, Address
                ' gets 3 and Okurijyou_Name gets 2, and all other fields keep 0.
                Int_MaxTextLIndex_Normal = 0 : Bln_OtherStringFlashFlg = False
                Lbl_Help = Nothing
                ' Each text box field gets its own list of related field indexes.
                ' Set_AddChangeGetTextBox reads these lists after both passes.
                If ArList_Data(Cls_TextIndex) Is Nothing Then ArList_Data(Cls_TextIndex) = New ArrayList

                Int_CheckBoxGetIndex = (Cls_TextBoxIndexInfo.Items(Cls_TextIndex))

                ' An existing wrapper is reused, so a repeat call rebinds the same NSDTextBox
                ' instead of replacing it.
                If Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex) Is Nothing Then Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex) = New NSDTextBox
                ' Common initialization for this slot runs before the Case assigns the actual
                ' TextBox, label and buttons.
                InitControl_OneTextBox(Cls_OneTableInfo, Int_CheckBoxGetIndex, Cls_TextIndex, IntVal_TableIndex)

                ' Every field counts as having a label control by default. Only the
                ' last-update-date field turns this off below.
                Bln_LabelCtrl = True
                Select Case Cls_TextIndex

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_No
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_No
                            .SetLabel = Lbl_No
                        End With

                        ' The menu caption is set while the number field is wired, and the number
                        ' field's group box becomes the carried label control for the fields that
                        ' follow.
                        TSMI_ChangeNo.Text = "取引先№の変更(&C)"
                        Ctrl_GBox = GB_Main

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_RName
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_RName
                            .SetLabel = Lbl_RName
                            ' Typing the registered name fills Txt_KanaName with a converted
                            ' reading, including when the reading has not been typed yet. The
                            ' conversion runs when focus leaves the field.
                            .SetOtherTextBox = Txt_KanaName
                            .ChangeOtherTextString = True
                            .ChangeOtherTextNotInputString = True
                            .OtherTextChangeStyle = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_CorporationToFurigana
                            .LostFocusDataChange = True
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_Furigana
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_KanaName
                            ' Btn_KanaName is both a label control and the run button. Pressing it
                            ' converts the name to the reading, which is why this field's
                            ' related-field list points at Txt_RName.
                            .AddLabelCtrl(Btn_KanaName, True)
                            .SetButton = Btn_KanaName
                            .RunButton = NSDTextBox.NSD_TEXT_BUTTON.RUN_CHANGE_NAME_TO_FURIGANA
                            .RunButtonHelpOnOff = False
                            ArList_Data(Cls_TextIndex).Add(NSD_CustomerCommonInfo_TextIndex.Txt_RName)
                            .InputCustomMsg = "フリガナ"
                        End With
                        Bln_OtherStringFlashFlg = True

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_ZipCode
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_ZipCode
                            ' The zip code drives the address text box. Set_HelpList attaches a
                            ' zip lookup list with Btn_ZipCode_Help. RUN_CHANGE_ZIP_TO_ADDRESS2
                            ' then writes the address on button press or lost focus.
                            .SetOtherTextBoxs = {Txt_Address}
                            .SetLabel = Lbl_ZipCode
                            Call Set_HelpList(Cls_OneTableInfo, Int_CheckBoxGetIndex, TableNo.Tbl_ZipCode, Btn_ZipCode_Help, Nothing, True, True, TableNo.Tbl_CustomerCommonInfo)
                            .RunButton = NSDTextBox.NSD_TEXT_BUTTON.RUN_CHANGE_ZIP_TO_ADDRESS2
                            .RunButtonHelpOnOff = True
                            .ChangeOtherTextString = True
                            .ChangeOtherTextNotInputString = True
                            .LostFocusDataChange = True
                            ArList_Data(Cls_TextIndex).Add(NSD_CustomerCommonInfo_TextIndex.Txt_ZipCode)
                            .InputCustomMsg = "郵便番号"
                        End With
                        ' Clearing the carried group box here stops GB_Main from being attached to
                        ' the zip code field or any field after it.
                        Ctrl_GBox = Nothing

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_Address
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_Address
                            .SetLabel = Lbl_Address
                            ArList_Data(Cls_TextIndex).Add(NSD_CustomerCommonInfo_TextIndex.Txt_Address)
                        End With
                        ' The address field passes 3 as its normal maximum text index, and its
                        ' related-field list contains only itself.
                        Int_MaxTextLIndex_Normal = 3

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_Tel_1
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_TelNo1
                            .SetLabel = Lbl_TelNo1
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_Tel_2
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_TelNo2
                            .SetLabel = Lbl_TelNo2
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_Tel_3
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_FaxNo
                            .SetLabel = Lbl_FaxNo
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_Okurijyou_Name
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            ' The delivery-slip name field is bound but both the text box and its
                            ' label are hidden and disabled, so it takes no input on this form.
                            .SetTextBox = Txt_OName
                            .SetTextBox.Enabled = False
                            .SetTextBox.Visible = False
                            .SetLabel = Lbl_OName
                            .SetLabel.Enabled = False
                            .SetLabel.Visible = False
                        End With
                        Int_MaxTextLIndex_Normal = 2

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_Name
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_SeikyuName
                            .SetLabel = Lbl_SeikyuName
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_SimeDay1
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_SimeDay1
                            .SetLabel = Lbl_SimeDay1
                            ' The closing-day and billing-day prompts tell the user that 31 means
                            ' month end. Billing-month fields accept 0, 1 or 2 for this month,
                            ' next month or the month after.
                            .InputCustomMsg = "〆日①を入力します。（月末=31）"
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuMonth1
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_SeikyuMonth1
                            .SetLabel = Lbl_SeikyuMonth1
                            .InputCustomMsg = "請求月①を入力します。[0:当月 1:翌月 2:翌々月]"
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuDay1
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_SeikyuDay1
                            .SetLabel = Lbl_SeikyuDay1
                            .InputCustomMsg = "請求日①を入力します。（月末=31）"
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_SimeDay2
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_SimeDay2
                            .SetLabel = Lbl_SimeDay2
                            .InputCustomMsg = "〆日②を入力します。（月末=31）"
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuMonth2
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_SeikyuMonth2
                            .SetLabel = Lbl_SeikyuMonth2
                            .InputCustomMsg = "請求月②を入力します。[0:当月 1:翌月 2:翌々月]"
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuDay2
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_SeikyuDay2
                            .SetLabel = Lbl_SeikyuDay2
                            .InputCustomMsg = "請求日②を入力します。（月末=31）"
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_SimeDay3
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_SimeDay3
                            .SetLabel = Lbl_SimeDay3
                            .InputCustomMsg = "〆日③を入力します。（月末=31）"
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuMonth3
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_SeikyuMonth3
                            .SetLabel = Lbl_SeikyuMonth3
                            .InputCustomMsg = "請求月③を入力します。[0:当月 1:翌月 2:翌々月]"
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuDay3
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_SeikyuDay3
                            .SetLabel = Lbl_SeikyuDay3
                            .InputCustomMsg = "請求日③を入力します。（月末=31）"
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_TaxKbn
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_TaxKbn
                            .SetLabel = Lbl_TaxKbn
                            ' Fields that have a SetComboBox show the bound combo box's choices.
                            ' The stored value follows the item order added at the top of this
                            ' method. InputTextChangeWidth is False so the text box keeps its
                            ' width.
                            .SetComboBox = Cmb_TaxKbn
                            .InputTextChangeWidth = False
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_TaxRitu
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_TaxRitu
                            .SetLabel = Lbl_TaxRitu
                        End With
                        ' The tax-rate help label becomes an auto-sizing NSDLabel after the Select
                        ' block.
                        Lbl_Help = Lbl_TaxRitu_Help

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_TaxHasuu
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_TaxHasuu
                            .SetLabel = Lbl_TaxHasuu
                            .SetComboBox = Cmb_TaxHasuu
                            .InputTextChangeWidth = False
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuMoneyKbn
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_SeikyuMoneyKbn
                            .SetLabel = Lbl_SeikyuMoneyKbn
                            .SetComboBox = Cmb_SeikyuMoneyKbn
                            .InputTextChangeWidth = False
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuKind
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_SeikyuKind
                            .SetLabel = Lbl_SeikyuKind
                            .SetComboBox = Cmb_SeikyuKind
                            .InputTextChangeWidth = False
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_SeikyuPrintHikae
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_SeikyuPrintHikae
                            .SetLabel = Lbl_SeikyuPrintHikae
                            .SetComboBox = Cmb_SeikyuPrintHikae
                            .InputTextChangeWidth = False
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_GroupNo
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_GroupNo
                            .SetLabel = Lbl_GroupNo
                            ' The group number uses both a help list and the group dialog.
                            ' Cls_CustomerGroupList is then handed this NSDTextBox and the help
                            ' label, so a selection made in the dialog writes back into this
                            ' field.
                            Call Set_HelpList(Cls_OneTableInfo, Int_CheckBoxGetIndex, TableNo.Tbl_CustomerGroup, Btn_GroupNo_Help, Btn_GroupNo_Write, True, True, TableNo.Tbl_CustomerCommonInfo)
                            .SetDialogForm = Cls_CustomerGroupList
                            .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList
                            .RunButtonHelpOnOff = True
                            .LostFocusDataChange = True
                        End With
                        Lbl_Help = Lbl_GroupNo_Help

                        Cls_CustomerGroupList.GroupNoCodeTextBox = Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                        Cls_CustomerGroupList.GroupNameLabel = Lbl_GroupNo_Help

                        ' The dialog is opened in select mode, so from this field it picks an
                        ' existing group rather than editing one.
                        Cls_CustomerGroupList.EditStyle = Dialog_GroupInfo.NSD_DGroupInfo_EditStyle.Style_Select

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_DataTrikomiCode
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_DataGetCode
                            .SetLabel = Lbl_DataGetCode
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_PrintPatternNo
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_PPatern
                            .SetLabel = Lbl_PPatern
                            .SetComboBox = Cmb_PPatern
                            .InputTextChangeWidth = False
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_StdCustomerStyle
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_StdCustomerStyle
                            .SetLabel = Lbl_StdCustomerStyle
                            .SetComboBox = Cmb_StdCustomerStyle
                            .InputTextChangeWidth = False
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_Bikou1
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_Bikou1
                            .SetLabel = Lbl_Bikou1
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_Bikou2
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_Bikou2
                            .SetLabel = Lbl_Bikou2
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_URL
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_URL
                            .SetLabel = Lbl_URL
                            .SetButton = Btn_Web
                            ' The URL, e-mail and memo fields each get a side button with its own
                            ' action (web browser, mail, or none), and each sets the flash flag
                            ' for InitControl_OneTextBoxItem.
                            .RunButton = NSDTextBox.NSD_TEXT_BUTTON.RUN_WebBrowser
                            .RunButtonHelpOnOff = False
                            .InputTextChangeWidth = False
                        End With
                        Bln_OtherStringFlashFlg = True

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_EMail
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_EMail
                            .SetLabel = Lbl_EMail
                            .SetButton = Btn_Mail
                            .RunButton = NSDTextBox.NSD_TEXT_BUTTON.RUN_MAIL
                            .RunButtonHelpOnOff = False
                            .InputTextChangeWidth = False
                        End With
                        Bln_OtherStringFlashFlg = True

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_Memo
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_Memo
                            .SetLabel = Lbl_Memo
                            .SetButton = Btn_Memo
                            .RunButton = NSDTextBox.NSD_TEXT_BUTTON.RUN_NOTHING
                            .RunButtonHelpOnOff = False
                            .InputTextChangeWidth = False
                        End With
                        Bln_OtherStringFlashFlg = True

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_UseKind
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_UseKind
                            .SetLabel = Lbl_UseKind
                            .SetComboBox = Cmb_UseKind
                            .InputTextChangeWidth = False
                        End With
                        ' Slot 0 of Cls_LastInputTextBoxCheck is set to the use-kind text box so
                        ' other code can recognize this field.
                        Cls_LastInputTextBoxCheck(0) = Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex).SetTextBox

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_LinkDataID
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            ' The link data ID is bound without a label.
                            .SetTextBox = Txt_LinkDataID
                        End With

                    Case NSD_CustomerCommonInfo_TextIndex.Txt_DataInputLastDay
                        With Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex)
                            .SetTextBox = Txt_LastWriteDay
                            .SetLabel = Lbl_LastWriteDay
                            .InputCustomMsg = "更新日を表示します。"
                        End With
                        ' The update date has no label control, so InitControl_OneTextBoxItem is
                        ' told to treat it differently from the other fields.
                        Bln_LabelCtrl = False

                    Case NSD_CustomerCommonInfo_TextIndex.Chk_Okurijyou_Otodokesaki, _
                         NSD_CustomerCommonInfo_TextIndex.Chk_Okurijyou_Irainushi, _
                         NSD_CustomerCommonInfo_TextIndex.Chk_Okurijyou_Triatukai
                        ' A check box index is never reached with the text box kind in normal
                        ' tables, and exiting here leaves check box wiring to the second pass.
                        Exit Do
                    Case Else
                        Exit Do

                End Select

                ' This attaches the group box carried from Txt_No, when it is still set, as an
                ' extra label control for this field.
                If Not Ctrl_GBox Is Nothing Then
                    Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex).AddLabelCtrl(Ctrl_GBox, False)
                End If

                If Not Lbl_Help Is Nothing Then
                    ' Each help label is wrapped as an NSDLabel with auto size on, refreshed at
                    ' once, and kept in Cls_HelpLabelList so the list holds it for the life of the
                    ' form.
                    Cls_Help_Label = New NSDLabel(Lbl_Help, 1, 2)
                    Cls_Help_Label.AutoSizeWHChange = True
                    Cls_Help_Label.AutoSizeRefresh()
                    Cls_HelpLabelList.Add(Cls_Help_Label)

                End If

                'デフォルト設定
                InitControl_TextBox_SetStdInfo(Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex))

                '入力運用時に使うItemの設定
                Call Cls_ControlToBufferInfo.InitControl_OneTextBoxItem(Int_CheckBoxGetIndex, Cls_TextIndex, Bln_LabelCtrl,
                                                                        Bln_OtherStringFlashFlg, Int_MaxTextLIndex_Normal)

                'ボタンが付随していれば、ボタン表示のための初期化を行う
                InitControl_Button_SetStdInfo(Cls_OneTableInfo.Cls_TextBox(Int_CheckBoxGetIndex))

                ' The index is advanced only here and at the skip above. Exit Do cases leave
                ' without advancing.
                Cls_TextIndex += 1
            Loop

#End Region

            ' The check box pass runs only when the table has at least one check box field.
            ' Otherwise Cls_CheckBox is left as it was.
            If IntVal_CheckBoxMaxCount >= 1 Then

                ReDim Cls_OneTableInfo.Cls_CheckBox(IntVal_CheckBoxMaxCount - 1)

                ' This pass restarts from the first field index and handles only check box fields,
                ' so text box fields are skipped here.
                Cls_TextIndex = CInt(NSD_CustomerCommonInfo_TextIndex.Txt_No)

                Do Until Cls_TextIndex > Int_Maxcount

                    If Not (Cls_TableFieldWriteInfo.Items(Cls_TextIndex).Int_ControlKind = NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox) Then
                        'CheckBox以外はスキップ
                        Cls_TextIndex += 1
                        Continue Do
                    End If

                    Int_CheckBoxGetIndex = Cls_TextBoxIndexInfo.Items(Cls_TextIndex)

                    ' Unlike text boxes, a new NSDCheckBox always replaces whatever was in the
                    ' slot.
                    Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxGetIndex) = New NSDCheckBox

                    InitControl_OneCheckBox(Cls_OneTableInfo, Int_CheckBoxGetIndex, Cls_TextIndex)

                    Select Case Cls_TextIndex
                        Case NSD_CustomerCommonInfo_TextIndex.Chk_Okurijyou_Otodokesaki
                            Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxGetIndex).SetCheckBox = Chk_Okurijyou_Otodokesaki
                            Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxGetIndex).CustomMsg = "お届け先"
                        Case NSD_CustomerCommonInfo_TextIndex.Chk_Okurijyou_Irainushi
                            Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxGetIndex).SetCheckBox = Chk_Okurijyou_Irainushi
                            Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxGetIndex).CustomMsg = "依頼主"
                        Case NSD_CustomerCommonInfo_TextIndex.Chk_Okurijyou_Triatukai
                            Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxGetIndex).SetCheckBox = Chk_Okurijyou_Triatukai
                            Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxGetIndex).CustomMsg = "取扱先"
                    End Select

                    With Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxGetIndex)
                        ' Each check box is hidden. Enabled is set here only so the settings below
                        ' are applied to a disabled box, and the read-only flag decides its final
                        ' state further down.
                        .SetCheckBox.Enabled = False
                        .SetCheckBox.Visible = False

                        ' A check box with no caption gets a border width of 2.
                        If String.IsNullOrEmpty(.SetCheckBox.Text) Then
                            .BorderWidth = 2
                        End If

                        ' Ctrl_GBox still holds whatever the text box pass left in it, so check
                        ' boxes get it as a label control only if that pass ended with it set.
                        If Ctrl_GBox IsNot Nothing Then
                            .AddLabelCtrl(Ctrl_GBox)
                        End If
                        If Lbl_Help2 IsNot Nothing Then
                            .AddLabelCtrl(Lbl_Help2)
                        End If

                        ' The prompt becomes the field name followed by the text saying to tick it
                        ' in that case. A box with no custom message gets no suffix.
                        If Not NSDIsNullOrEmpty(.CustomMsg) Then
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If

                        ' A field marked read-only in the table definition stays disabled. Any
                        ' other check box is enabled but remains hidden.
                        .SetCheckBox.Enabled = Not Cls_TableFieldWriteInfo.Items(Cls_TextIndex).Txt_ReadOnly
                    End With

                    'デフォルト設定
                    InitControl_CheckBox_SetStdInfo(Cls_OneTableInfo.Cls_CheckBox(Int_CheckBoxGetIndex))

                    Cls_TextIndex += 1
                Loop

            End If

            ' This runs after both passes, so every slot named in ArList_Data already has its
            ' NSDTextBox. Each list tells which fields are refreshed from, or refresh, the field
            ' at that index.
            Call Set_AddChangeGetTextBox(Cls_OneTableInfo, ArList_Data, Cls_TextBoxIndexInfo)

            ' Move info and the control list are created only on first use. A repeat call keeps
            ' the existing objects, and MultilineMoveUpDown is set only when the move info is new.
            If Cls_OneTableInfo.Cls_CtrlMoveInfo Is Nothing Then
                Cls_OneTableInfo.Cls_CtrlMoveInfo = New NSD_C_MoveInfo
                Cls_OneTableInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If

            If Cls_OneTableInfo.Cls_CtrlList Is Nothing Then Cls_OneTableInfo.Cls_CtrlList = New ArrayList

#Region "コントロール制御情報の設定"

            'アドレスソース用スタイル情報設定（汎用顧客全項目制御情報）
            Cls_CtrlSetInfo = New NSD_PG_MaintenanceCtrlSettingInfo
            ' The maintenance-settings object holds the control holder and the running field index
            ' Int_MIndex. InitControl_SetMaintenanceCtrlInfo reads both.
            Cls_CtrlSetInfo.Cls_DKind = Cls_OneTableInfo

            Ctrl_GBox = Nothing
            ' Builds one move-info entry per field index up to Int_Maxcount, using each field's
            ' control kind and skip group from the system table definition.
            Do Until Cls_CtrlSetInfo.Int_MIndex > Int_Maxcount

                ' The style defaults to text box, so a control kind that is neither text box nor
                ' check box is treated as a text box.
                Cls_TableFieldInfo = Nothing : Cls_LastInputOrCopyControlStyle = NSD_CM_Ctrl_Style.Style_TextBox
                Call ClsPub_SystemTableWrite.GetTableFieldName(IntVal_TableIndex, Cls_CtrlSetInfo.Int_MIndex, Cls_TableFieldInfo)

                Select Case Cls_TableFieldInfo.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        Cls_LastInputOrCopyControlStyle = NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        Cls_LastInputOrCopyControlStyle = NSD_CM_Ctrl_Style.Style_CheckBox
                End Select

                Ctrl_GBox = Nothing
                With Cls_CtrlSetInfo
                    .Int_CStyle = Cls_LastInputOrCopyControlStyle
                    .Int_SkipGroupNo = Cls_TableFieldInfo.Int_SkipGroupNo
                    ' The start index matches the current field index, so each entry stands for a
                    ' single field.
                    .Int_SIndex = .Int_MIndex

                    ' Field indexes are grouped into tab pages. Indexes 0–2 have no tab page, 3–11
                    ' are on TabAddress, 12–27 on TabSeikyu and 28–39 on TabOther. Any index above
                    ' 39 gets Nothing because Ctrl_GBox was cleared just above.
                    Select Case .Int_MIndex
                        Case 0 To 2

                        Case 3 To 11
                            Ctrl_GBox = TabAddress

                        Case 12 To 27
                            Ctrl_GBox = TabSeikyu

                        Case 28 To 39
                            Ctrl_GBox = TabOther

                    End Select
                    .Ctrl_TabPage = Ctrl_GBox
                End With

                'コントロール情報変数に情報を格納する
                InitControl_SetMaintenanceCtrlInfo(Cls_CtrlSetInfo)

            Loop

            '配列設定終了時にスキップするコントロールを見つけ出す
            Cls_OneTableInfo.Cls_CtrlMoveInfo.SetSkipList()

#End Region

        Catch ex As Exception
            ' The full exception is written to the trace output, and only the message is shown to
            ' the user, with this form as owner.
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            NSDMsgBox(ex.Message, System.Windows.Forms.MessageBoxButtons.OK, Me.Text, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1, Me)

        Finally
            ' Disposing here releases the buffer helper on both success and failure. Nothing
            ' outside this method keeps a reference to it.
            If Cls_ControlToBufferInfo IsNot Nothing Then
                Cls_ControlToBufferInfo.Dispose()
                Cls_ControlToBufferInfo = Nothing
            End If
        End Try

    End Sub

End Class
