' Sets up the unit-price entry dialog for table Tbl_Tanka, data style 0. It positions the input
' group box, fills the tax-kind and basis-selection combo boxes, then binds each table item to a
' form control through the wrapper objects in Cls_MainTableCtrlInfo. Table metadata drives the
' binding: for each item index up to Int_GIndex, the item's control kind sends it to the text-box
' pass or the check-box pass, and Cls_TableIndex maps it to a slot in that kind's wrapper array.
' IntCls_SetTextBoxIndexList records each slot by item index, so the closing help-message block
' can find text boxes. Any exception ends setup quietly after the shared buffer helper is
' disposed.
Imports System.Math
Imports SyneLin

Partial Public Class Dialog_TankaWrite
    Inherits System.Windows.Forms.Form

    Private Sub Init_ControlTankaWrite()

        Dim ClsStc_ControlToBuffer As NSDClass.NSD_ControlToBuffer_Info = Nothing

        Dim BlnData_Add_Change As Boolean
        Dim ArrList_DetailKeyIndex() As ArrayList
        Dim Cls_OneTableCtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo

        Dim ClsStc_MaintenanceCtrlInfo As NSD_PG_MaintenanceCtrlSettingInfo

        Dim Cls_TableIndex As NSDSystemTableWrite.NSDTableItemIndexInfo
        Dim ClsStc_TableInput As NSDSystemTableWrite.NSDTableItemInputInfo

        Dim Int_LoopCount As Integer
        Dim Int_DataStyleNo As Integer

        ' Int_GIndex is the highest item index visited by all three loops; Int_TIndex is the slot
        ' of the current item within the wrapper array of its own control kind.
        Dim Int_GIndex As Integer
        Dim Int_TIndex As Integer

        Dim Int_DControlStyle As NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex

        Dim Int_Left As Integer
        Dim Int_Top As Integer
        Dim Int_Width As Integer
        Dim Int_Height As Integer

        Dim Int_SetTableNo As NSDSystemTable.TableNo

        Dim Int_SetTextBoxCount As Integer
        Dim Int_SetCheckBoxCount As Integer

        Try

            Int_DataStyleNo = 0

            ' All control metadata below is read for the unit-price table with data style 0, and
            ' the same pair is passed to every metadata lookup and to the buffer helper.
            Int_SetTableNo = NSDSystemTable.TableNo.Tbl_Tanka

            '機能ボタン欄の座標取得
            Int_Top = 0
            Int_Left = 0
            Int_Width = 0
            Int_Height = 0

            ' The input group box takes exactly the position and size of GB_Search, so the two
            ' occupy the same place on the form.
            With GB_Search

                Int_Top = .Top
                Int_Left = .Left
                Int_Width = .Width
                Int_Height = .Height

            End With

            '入力コントロール欄の座標設定
            With GB_CustomerGp

                .Top = Int_Top
                .Left = Int_Left
                .Width = Int_Width
                .Height = Int_Height

            End With

            ' Item 0 is the tax-included unit price and item 1 the tax-excluded one. Selecting
            ' index 1 and disabling the box fixes the choice at tax-excluded, and the Txt_TaxKbn
            ' case below fixes its bound text box in the same way.
            With Cmb_TaxKbn

                .Items.Clear()

                .Items.Add("税込単価")
                .Items.Add("税抜単価")
                .Enabled = False
                .SelectedIndex = 1

            End With

            '利用先コンボボックスの初期化
            Init_UseComboBox(Cmb_UseKind)

            '規準選択コンボボックスの初期化
            With Cmb_SelectStd

                ' The list is cleared before filling so that repeated setup does not duplicate
                ' entries. For a source basis other than the three styles handled here, the box
                ' stays empty and its Enabled state is left as it was.
                .Items.Clear()

                Select Case IntCls_SourceStd

                    Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods

                        ' When the source is goods, both bases are offered: Int_Style 0 is the
                        ' customer-group entry and 1 is the customer entry, and the box is enabled
                        ' so the user can choose.
                        For Int_LoopCount = 0 To 1

                            Dim ClsStc_SelectInputInfo As SFrm_Tanka.NSD_PG_SELECT_STD_INFO
                            ClsStc_SelectInputInfo = New SFrm_Tanka.NSD_PG_SELECT_STD_INFO

                            ClsStc_SelectInputInfo.Int_Style = Int_LoopCount

                            Select Case Int_LoopCount

                                Case 1
                                    ClsStc_SelectInputInfo.Str_Name = "取引先"

                                Case 0
                                    ClsStc_SelectInputInfo.Str_Name = "取引先グループ"

                            End Select

                            .Items.Add(ClsStc_SelectInputInfo)

                        Next

                        .Enabled = True

                    ' When the source is a customer group or a customer, one entry is offered. It
                    ' is named after the source basis but carries the goods style value, and the
                    ' box is disabled so the choice cannot change.
                    Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup, NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer

                        Dim ClsStc_SelectInputInfo As SFrm_Tanka.NSD_PG_SELECT_STD_INFO
                        ClsStc_SelectInputInfo = New SFrm_Tanka.NSD_PG_SELECT_STD_INFO

                        ClsStc_SelectInputInfo.Int_Style = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods

                        Select Case IntCls_SourceStd

                            Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                                ClsStc_SelectInputInfo.Str_Name = "取引先グループ"

                            Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                                ClsStc_SelectInputInfo.Str_Name = "取引先"

                        End Select

                        .Items.Add(ClsStc_SelectInputInfo)

                        .Enabled = False

                End Select

            End With

            ' The counts start at zero before InitControl_GetMaxCount, and its results size the
            ' arrays. The detail-key array is then redimensioned with upper bound Int_GIndex, so
            ' it has Int_GIndex + 1 entries and every visited item index is valid; a highest index
            ' of 28, for example, gives 29 entries numbered 0 to 28.
            Int_GIndex = 0
            Int_SetTextBoxCount = 0
            Int_SetCheckBoxCount = 0

            '指定テーブルのコントロール数を取得
            InitControl_GetMaxCount(Int_SetTableNo, Int_DataStyleNo, Int_GIndex, Int_SetTextBoxCount, Int_SetCheckBoxCount)

            'リストボックスの明細情報の配列を初期化
            ReDim ArrList_DetailKeyIndex(Int_GIndex)

            ' This holds the per-item input metadata, such as control kind and read-only flag,
            ' that both passes consult. Cls_TableIndex supplies the item-to-slot map.
            ClsStc_TableInput = ClsPub_SystemTableWrite(Int_SetTableNo, Int_DataStyleNo)

            Cls_TableIndex = ClsPub_SystemTableWrite.TableCtrlIndex(Int_SetTableNo, Int_DataStyleNo)

            Cls_OneTableCtrlInfo = Cls_MainTableCtrlInfo

            With Cls_OneTableCtrlInfo

                ' With no Preserve, this discards any earlier text-box wrappers and leaves exactly
                ' Int_SetTextBoxCount empty slots, numbered 0 to count − 1; a count of 0 gives an
                ' empty array. Every slot read from Cls_TableIndex for a text-box item must fall
                ' in that range.
                ReDim .Cls_TextBox(Int_SetTextBoxCount - 1)

                ' One buffer helper is shared by all text-box items. It carries the table, the
                ' style, the control info and the shared resources used by
                ' InitControl_OneTextBoxItem, and it is disposed only in the exception handler.
                ClsStc_ControlToBuffer = New NSDClass.NSD_ControlToBuffer_Info

                '変数に情報を設定
                With ClsStc_ControlToBuffer

                    .SetTableNo = Int_SetTableNo
                    .DataStyleNo = Int_DataStyleNo

                    .CtrlInfo = Cls_OneTableCtrlInfo

                    .SystemTableWrite = Cls_SystemTableWrite
                    .DataFile = ClsPub_DataFile

                    .DropDownComboButtonImage = Cls_DropDownComboButtonImage

                    .SpeciallyIndexInfo = Cls_SpeciallyIndexInfo

                End With

                ' Both passes walk item indexes upward from Txt_No, using the enum value as a
                ' plain integer index.
                Int_DControlStyle = NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_No

                ' LastGB keeps its value across iterations. Once a price case sets it to GB_Tanka,
                ' every later text-box item also gets GB_Tanka attached until the Txt_Bunrui3ID
                ' case clears it, and whatever value is left is attached to every check box in the
                ' second pass.
                Dim LastGB As Object = Nothing
                Dim LastContorol As Object = Nothing

                BlnData_Add_Change = True

                'コントロール情報設定
                Do While Int_DControlStyle <= Int_GIndex

                    ' Items of other kinds are skipped in this pass; check-box items are handled
                    ' in the pass below.
                    If ClsStc_TableInput.Items(Int_DControlStyle).Int_ControlKind = NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then

                        Dim Int_LastTextAlignmentSet As Integer
                        Dim BlnLabel_SizeChange As Boolean
                        Dim ClsLabel As Label

                        Int_LastTextAlignmentSet = 0
                        BlnLabel_SizeChange = False
                        ClsLabel = Nothing

                        ' Only text-box items get a list in the detail-key array; the entries for
                        ' other items are still Nothing when the array reaches
                        ' Set_AddChangeGetTextBox.
                        If ArrList_DetailKeyIndex(Int_DControlStyle) Is Nothing Then
                            ArrList_DetailKeyIndex(Int_DControlStyle) = New ArrayList
                        End If

                        Int_TIndex = Cls_TableIndex.Items(Int_DControlStyle)

                        ' A wrapper is created only for an empty slot, so two items mapped to the
                        ' same slot would share one wrapper.
                        If .Cls_TextBox(Int_TIndex) Is Nothing Then
                            .Cls_TextBox(Int_TIndex) = New NSDTextBox
                        End If

                        Call InitControl_OneTextBox(Cls_OneTableCtrlInfo,
                                                    Int_TIndex,
                                                    Int_DControlStyle,
                                                    Int_SetTableNo)

                        BlnData_Add_Change = True

                        Dim BlnFormatSet As Boolean
                        BlnFormatSet = False

                        ' The slot is recorded by item index so that later code can reach this
                        ' item's wrapper, as the help-message block at the end does.
                        IntCls_SetTextBoxIndexList(Int_DControlStyle) = Int_TIndex

                        ' Each case binds the wrapper to a form control chosen by item index, so
                        ' the binding follows the index rather than the control's name: the
                        ' Txt_RName item binds Txt_CustomerID, and Txt_GenkaTanka1 binds
                        ' Txt_GoodsID.
                        Select Case Int_DControlStyle

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_No
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_DataKbn

                                End With

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_RName
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_CustomerID

                                End With

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka1
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_GoodsID

                                End With

                            ' These five price fields use the format "#,#.00", which in .NET
                            ' formatting turns 1234.5 into "1,234.50". Each one also sets LastGB,
                            ' so the price group box is attached to it and to the items that
                            ' follow.
                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka3
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_GenTanka1

                                    .SetLabel = Lbl_GenTanka1

                                    .MoneyChangeFormat = "#,#.00"

                                End With
                                LastGB = GB_Tanka
                                BlnFormatSet = True
                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka4
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_GenTanka2

                                    .SetLabel = Lbl_GenTanka2

                                    .MoneyChangeFormat = "#,#.00"

                                End With
                                LastGB = GB_Tanka
                                BlnFormatSet = True
                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka5
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_GenTanka3

                                    .SetLabel = Lbl_GenTanka3

                                    .MoneyChangeFormat = "#,#.00"

                                End With
                                LastGB = GB_Tanka
                                BlnFormatSet = True
                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka1
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_GenTanka4
                                    .SetLabel = Lbl_GenTanka4

                                    .MoneyChangeFormat = "#,#.00"

                                End With

                                LastGB = GB_Tanka
                                BlnFormatSet = True
                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu1
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_GenTanka5
                                    .SetLabel = Lbl_GenTanka5

                                    .MoneyChangeFormat = "#,#.00"

                                End With
                                LastGB = GB_Tanka
                                BlnFormatSet = True
                            ' From here, rows 1 to 5 each bind a price field, a quantity field and
                            ' a price-per-quantity field. A row's price and quantity share a
                            ' number label (Lbl_1 to Lbl_5) plus a shared header label, and only
                            ' the price fields get the money format. All of them set BlnFormatSet.
                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu1
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_Tanka1
                                    .SetLabel = Lbl_1
                                    .AddLabelCtrl(Lbl_Tanka, False)

                                    .MoneyChangeFormat = "#,#.00"

                                End With

                                BlnFormatSet = True

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka2
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_Irisuu1
                                    .SetLabel = Lbl_1
                                    .AddLabelCtrl(Lbl_Irisuu, False)

                                End With

                                BlnFormatSet = True

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu2
                                With .Cls_TextBox(Int_TIndex)

                                    ' This item sets no label and leaves BlnFormatSet False, so it
                                    ' gets neither comma insertion nor conversion on losing focus.
                                    .SetTextBox = Txt_TankaIrisuu1

                                End With

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu2
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_Tanka2
                                    .SetLabel = Lbl_2
                                    .AddLabelCtrl(Lbl_Tanka, False)

                                    .MoneyChangeFormat = "#,#.00"

                                End With
                                BlnFormatSet = True

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka3
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_Irisuu2
                                    .SetLabel = Lbl_2
                                    .AddLabelCtrl(Lbl_Irisuu, False)

                                End With

                                BlnFormatSet = True

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu3
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_TankaIrisuu2
                                    .SetLabel = Lbl_TankaIrisuu2
                                    .AddLabelCtrl(Lbl_TankaIrisuu, False)

                                End With

                                BlnFormatSet = True

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu3
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_Tanka3
                                    .SetLabel = Lbl_3
                                    .AddLabelCtrl(Lbl_Tanka, False)

                                    .MoneyChangeFormat = "#,#.00"

                                End With

                                BlnFormatSet = True

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka4
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_Irisuu3
                                    .SetLabel = Lbl_3
                                    .AddLabelCtrl(Lbl_Irisuu, False)

                                End With

                                BlnFormatSet = True

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu4
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_TankaIrisuu3
                                    .SetLabel = Lbl_TankaIrisuu3
                                    .AddLabelCtrl(Lbl_TankaIrisuu, False)

                                End With

                                BlnFormatSet = True

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu4
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_Tanka4
                                    .SetLabel = Lbl_4
                                    .AddLabelCtrl(Lbl_Tanka, False)

                                    .MoneyChangeFormat = "#,#.00"

                                End With

                                BlnFormatSet = True

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Tanka5
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_Irisuu4
                                    .SetLabel = Lbl_4
                                    .AddLabelCtrl(Lbl_Irisuu, False)

                                End With

                                BlnFormatSet = True

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Irisuu5
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_TankaIrisuu4
                                    .SetLabel = Lbl_TankaIrisuu4
                                    .AddLabelCtrl(Lbl_TankaIrisuu, False)

                                End With

                                BlnFormatSet = True

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TankaIrisuu5
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_Tanka5
                                    .SetLabel = Lbl_5
                                    .AddLabelCtrl(Lbl_Tanka, False)

                                    .MoneyChangeFormat = "#,#.00"

                                End With

                                BlnFormatSet = True

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_TaxKind
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_Irisuu5
                                    .SetLabel = Lbl_5
                                    .AddLabelCtrl(Lbl_Irisuu, False)

                                End With

                                BlnFormatSet = True

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Bunrui1ID
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_TankaIrisuu5
                                    .SetLabel = Lbl_TankaIrisuu5
                                    .AddLabelCtrl(Lbl_TankaIrisuu, False)

                                End With
                                BlnFormatSet = True
                                ' Txt_TankaIrisuu5 is marked as the form's last input text box.
                                Cls_LastInputTextBox = Txt_TankaIrisuu5

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Bunrui2ID
                                With .Cls_TextBox(Int_TIndex)

                                    ' The tax-kind text box is tied to the fixed tax combo, keeps
                                    ' its width, is set to "1" and is disabled, so the tax kind
                                    ' cannot be edited here.
                                    .SetTextBox = Txt_TaxKbn
                                    .SetLabel = Lbl_TaxKbn
                                    .SetComboBox = Cmb_TaxKbn

                                    .InputTextChangeWidth = False

                                    Txt_TaxKbn.Text = "1"

                                    Txt_TaxKbn.Enabled = False

                                End With

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Bunrui3ID
                                With .Cls_TextBox(Int_TIndex)
                                    .SetTextBox = Txt_Rate
                                End With
                                ' LastGB is cleared before the attach step below, so Txt_Rate and
                                ' the items after it get no group box.
                                LastGB = Nothing

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_Memo
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_Memo

                                End With
                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_UseKind

                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_UseKind
                                    .SetComboBox = Cmb_UseKind

                                End With

                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_LinkDataID

                                '最終受入日
                                With .Cls_TextBox(Int_TIndex)

                                    .SetTextBox = Txt_LastWriteDay

                                End With
                            ' Txt_GenkaTanka2 is expected as a check box in the second pass. If
                            ' it, or any unlisted item, arrives here as a text box, Exit Do ends
                            ' the whole first pass, so no later text-box item is configured and
                            ' processing moves on to the check-box pass.
                            Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka2
                                Exit Do
                            Case Else
                                Exit Do
                        End Select

                        ' The current LastGB group box is attached to this text box as an extra
                        ' label control.
                        If LastGB IsNot Nothing Then
                            .Cls_TextBox(Int_TIndex).AddLabelCtrl(LastGB, False)
                        End If

                        If ClsLabel IsNot Nothing Then
                            Dim ClsHelpLabel As NSDLabel

                            ClsHelpLabel = New NSDLabel(ClsLabel, 1, 2)
                            ClsHelpLabel.AutoSizeWHChange = True
                            ClsHelpLabel.AutoSizeRefresh()

                            Cls_HelpLabelList.Add(ClsHelpLabel)

                        End If

                        ' Every configured text box checks its data when it loses focus. Boxes
                        ' with BlnFormatSet also convert the value on losing focus and insert
                        ' thousands separators.
                        .Cls_TextBox(Int_TIndex).LostFocusChangeDataCheck = True

                        If BlnFormatSet Then
                            .Cls_TextBox(Int_TIndex).LostFocusDataChange = True

                            .Cls_TextBox(Int_TIndex).MoneySetKanma = True
                        End If

                        ' The standard settings are applied after the bindings above. The shared
                        ' buffer helper then sets up this item, receiving True, False and 0 for
                        ' its add-change, label-size and alignment arguments.
                        InitControl_TextBox_SetStdInfo(.Cls_TextBox(Int_TIndex))

                        ClsStc_ControlToBuffer.InitControl_OneTextBoxItem(Int_TIndex, Int_DControlStyle, BlnData_Add_Change, BlnLabel_SizeChange, Int_LastTextAlignmentSet)

                        InitControl_Button_SetStdInfo(.Cls_TextBox(Int_TIndex))

                    End If

                    ' The index advances for every item, text box or not, so each item index is
                    ' visited once per pass.
                    Int_DControlStyle = Int_DControlStyle + 1
                Loop


                ' The check-box array is created only when the table has at least one check-box
                ' item; otherwise .Cls_CheckBox is left unchanged.
                If 1 <= Int_SetCheckBoxCount Then

                    ReDim .Cls_CheckBox(Int_SetCheckBoxCount - 1)

                    Int_DControlStyle = NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_No

                    'コントロール情報設定
                    Do While Int_DControlStyle <= Int_GIndex

                        If ClsStc_TableInput.Items(Int_DControlStyle).Int_ControlKind = NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then

                            ' Unlike in the text-box pass, a new wrapper is always created for the
                            ' slot.
                            Int_TIndex = Cls_TableIndex.Items(Int_DControlStyle)

                            .Cls_CheckBox(Int_TIndex) = New NSDCheckBox

                            Call InitControl_OneCheckBox(Cls_OneTableCtrlInfo,
                                                         Int_TIndex,
                                                         Int_DControlStyle)

                            ' Check-box slots go into the same per-item list as text-box slots, so
                            ' the entry for a check-box item holds a check-box slot and must not
                            ' be used to index Cls_TextBox.
                            IntCls_SetTextBoxIndexList(Int_DControlStyle) = Int_TIndex

                            Select Case Int_DControlStyle

                                ' Only Txt_GenkaTanka2 is bound to a form check box here, with the
                                ' price group box attached; any other check-box item keeps
                                ' whatever InitControl_OneCheckBox assigned.
                                Case NSDSystemTableWrite.CYRIBEX_GoodsCommonInfo_TextIndex.Txt_GenkaTanka2
                                    .Cls_CheckBox(Int_TIndex).SetCheckBox = Chk_GenTanka
                                    .Cls_CheckBox(Int_TIndex).AddLabelCtrl(GB_Tanka)
                            End Select

                            ' A check box with no caption gets a border width of 2.
                            If String.IsNullOrEmpty(.Cls_CheckBox(Int_TIndex).SetCheckBox.Text) Then
                                .Cls_CheckBox(Int_TIndex).BorderWidth = 2
                            End If

                            If LastGB IsNot Nothing Then
                                .Cls_CheckBox(Int_TIndex).AddLabelCtrl(LastGB)
                            End If

                            If LastContorol IsNot Nothing Then
                                .Cls_CheckBox(Int_TIndex).AddLabelCtrl(LastContorol)
                            End If

                            With .Cls_CheckBox(Int_TIndex)

                                ' A non-empty custom message gets a suffix meaning "tick this when
                                ' …", so the stored text reads as the condition followed by that
                                ' instruction.
                                If NSDIsNullOrEmpty(.CustomMsg) = False Then
                                    .CustomMsg = .CustomMsg & "のときはチェックを付けます。"
                                End If

                            End With

                            ' The check box is enabled only when the item's metadata is not
                            ' read-only.
                            .Cls_CheckBox(Int_TIndex).SetCheckBox.Enabled = Not ClsStc_TableInput.Items(Int_DControlStyle).Txt_ReadOnly

                            InitControl_CheckBox_SetStdInfo(.Cls_CheckBox(Int_TIndex))

                        End If

                        Int_DControlStyle = Int_DControlStyle + 1
                    Loop

                End If

                ' This runs after both passes, receiving the detail-key lists built in the
                ' text-box pass together with the table index map.
                Set_AddChangeGetTextBox(Cls_OneTableCtrlInfo, ArrList_DetailKeyIndex, Cls_TableIndex)

                ' The move info and the control list are created only if absent.
                ' MultilineMoveUpDown is therefore set only on first creation, and an existing
                ' move info keeps its settings.
                If .Cls_CtrlMoveInfo Is Nothing Then
                    .Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo

                    .Cls_CtrlMoveInfo.MultilineMoveUpDown = True

                End If

                If .Cls_CtrlList Is Nothing Then
                    .Cls_CtrlList = New ArrayList
                End If

                ' One settings object is reused for every item. Nothing in the loop body changes
                ' Int_MIndex except the calls made there, so the loop depends on
                ' InitControl_SetMaintenanceCtrlInfo moving it past Int_GIndex in order to end.
                ClsStc_MaintenanceCtrlInfo = New NSD_PG_MaintenanceCtrlSettingInfo

                ClsStc_MaintenanceCtrlInfo.Cls_DKind = Cls_OneTableCtrlInfo

                Dim Obj_Control As Object

                Obj_Control = Nothing

                Do While ClsStc_MaintenanceCtrlInfo.Int_MIndex <= Int_GIndex

                    Dim Cls_TableItem As NSDSystemTableWrite.NSD_PG_TableFieldInfo
                    Cls_TableItem = Nothing

                    ' Cls_TableItem starts as Nothing and is read right after this call, so the
                    ' lookup must fill it for the current item index.
                    Call ClsPub_SystemTableWrite.GetTableFieldName(Int_SetTableNo, ClsStc_MaintenanceCtrlInfo.Int_MIndex, Cls_TableItem)

                    Dim Int_CtrlStyle As NSDControlMove.NSD_CM_Ctrl_Style
                    ' The style defaults to text box, so any control kind other than check box is
                    ' registered as a text box.
                    Int_CtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Select Case Cls_TableItem.Int_ControlKind

                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox

                            Int_CtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox

                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox

                            Int_CtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                    End Select
                    Obj_Control = Nothing

                    With ClsStc_MaintenanceCtrlInfo

                        .Int_CStyle = Int_CtrlStyle
                        .Int_SkipGroupNo = Cls_TableItem.Int_SkipGroupNo

                        ' Each entry starts with its scan index equal to its item index, and no
                        ' tab page is attached.
                        .Int_SIndex = .Int_MIndex

                        .Ctrl_TabPage = Obj_Control

                    End With


                    InitControl_SetMaintenanceCtrlInfo(ClsStc_MaintenanceCtrlInfo)

                Loop

                ' If either BlnCls_Found_GenTanka flag is False, only the generic selling-price
                ' and quantity messages are placed on items 9 and 10, and no move order is set.
                ' Only when both flags are True do the messages name price tiers ① to ③ and the
                ' custom order apply. All numbers here are item indexes resolved through
                ' IntCls_SetTextBoxIndexList.
                If BlnCls_Found_GenTanka(0) = False Then
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(9)).InputCustomMsg = "売単価を入力します。"
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(10)).InputCustomMsg = "入数を入力します。"
                ElseIf BlnCls_Found_GenTanka(1) = False Then
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(9)).InputCustomMsg = "売単価を入力します。"
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(10)).InputCustomMsg = "入数を入力します。"
                Else
                    '単価①
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(4)).InputCustomMsg = "単価①の原単価を入力します。"
                    ' These are the tier ① messages for selling price and quantity, which follow
                    ' the cost-price message on item 4.
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(9)).InputCustomMsg = "単価①の売単価を入力します。"
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(10)).InputCustomMsg = "単価①の入数を入力します。"
                    '単価②
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(5)).InputCustomMsg = "単価②の原単価を入力します。"
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(12)).InputCustomMsg = "単価②の売単価を入力します。"
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(13)).InputCustomMsg = "単価②の入数を入力します。"
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(14)).InputCustomMsg = "①の入数を入力します。"
                    '単価③
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(6)).InputCustomMsg = "単価③の原単価を入力します。"
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(15)).InputCustomMsg = "単価③の売単価を入力します。"
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(16)).InputCustomMsg = "単価③の入数を入力します。"
                    .Cls_TextBox(IntCls_SetTextBoxIndexList(17)).InputCustomMsg = "②の入数を入力します。"

                    ' This lists item indexes 0 to 28, each once, in the order given to the move
                    ' info: 0–4, then 9, 10, 11, then 5, then 12–14, 6, 15–17, 7, 18–20, 8, then
                    ' 21–28 unchanged. As a result, each of items 5 to 8 comes right after a group
                    ' of three higher items instead of right after the item before it.
                    Dim intIndex(28) As Integer
                    intIndex(0) = 0
                    intIndex(1) = 1
                    intIndex(2) = 2
                    intIndex(3) = 3
                    intIndex(4) = 4
                    intIndex(5) = 9
                    intIndex(6) = 10
                    intIndex(7) = 11
                    intIndex(8) = 5
                    intIndex(9) = 12
                    intIndex(10) = 13
                    intIndex(11) = 14
                    intIndex(12) = 6
                    intIndex(13) = 15
                    intIndex(14) = 16
                    intIndex(15) = 17
                    intIndex(16) = 7
                    intIndex(17) = 18
                    intIndex(18) = 19
                    intIndex(19) = 20
                    intIndex(20) = 8
                    intIndex(21) = 21
                    intIndex(22) = 22
                    intIndex(23) = 23
                    intIndex(24) = 24
                    intIndex(25) = 25
                    intIndex(26) = 26
                    intIndex(27) = 27
                    intIndex(28) = 28

                    ClsStc_MaintenanceCtrlInfo.Cls_DKind.Cls_CtrlMoveInfo.SetMoveIndex(intIndex)
                End If

                ' The skip list is built in both branches, after every maintenance entry and any
                ' custom move order have been set.
                .Cls_CtrlMoveInfo.SetSkipList()

            End With

            Dim ClsHelp_SelectName As NSDLabel

            'ヘルプラベル設定
            ClsHelp_SelectName = New NSDLabel(Lbl_SelectNameValue, 1, 2)
            ' The selection-name label is wrapped as an auto-sizing help label and added to
            ' Cls_HelpLabelList.
            ClsHelp_SelectName.AutoSizeWHChange = True
            ClsHelp_SelectName.AutoSizeRefresh()

            Cls_HelpLabelList.Add(ClsHelp_SelectName)

        Catch ex As Exception

            ' The exception is not rethrown, so the caller returns normally with setup possibly
            ' incomplete. Only the buffer helper is released, and only if it was created before
            ' the failure.
            If ClsStc_ControlToBuffer IsNot Nothing Then
                ClsStc_ControlToBuffer.Dispose()
                ClsStc_ControlToBuffer = Nothing
            End If

        End Try

    End Sub

End Class
