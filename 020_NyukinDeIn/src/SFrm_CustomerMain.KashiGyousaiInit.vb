' Builds the input controls of two customer sub-panels, NsdC_Kashi1 and NsdC_Gyousai1, from the
' field definitions of the table registered for the given control-info index. Both methods follow
' the same path. They read the table number and the control counts, then allocate the wrapper
' arrays. A first pass binds each textbox field to its panel textbox and label, and a second pass
' creates the checkbox wrappers. After that come the add/change/get registration, the movement
' settings and the maintenance-control entries, and SetSkipList runs once all entries exist.
' Shared form state is written along the way: Cls_MainCtrlInfo, Cls_HelpLabelList, the Lbl_Kashi_*
' fields and slots 4 and 5 of Cls_LastInputTextBoxCheck. Any exception is traced and swallowed,
' and the buffer helper is disposed in every case.
Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

#Region "変数宣言"

#End Region

#Region "画面初期化処理"
    ''-----------------------------------------------------------------------------------
    '' <summary>得意先情報貸出先情報コントロールの初期化処理</summary>
    '' <param name="IntVal_Index">対象のコントロール情報インデックス</param>
    '' <remarks></remarks>
    ''-----------------------------------------------------------------------------------
    Private Sub Init_CustomerKashiInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)
        ' Declared outside the Try so the Finally block can dispose it even when setup fails
        ' partway through.
        Dim ClsNCInfo As NSDClass.NSD_ControlToBuffer_Info = Nothing

        Try
            Dim Int_DataTableNo As NSDSystemTable.TableNo
            Dim Int_MaxTextCount As Integer
            Dim Int_MaxDateControlCount As Integer
            Dim Int_MaxCheckBoxCount As Integer
            Dim ClsControlIndex() As ArrayList
            Dim ClsOneCtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim ClsMCSettingInfo As NSD_PG_MaintenanceCtrlSettingInfo
            Dim ClsTableCtrlIndexInfo As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim ClsTableItemInfo As NSDSystemTableWrite.NSDTableItemInputInfo
            Dim Int_Count As Integer
            Dim Int_UCount As Integer
            Dim Int_ControlIndex As NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex
            Dim Int_FirstCtrlIndex As Integer
            Dim TmpPrevCtrl As Object
            Dim TmpPrevLabel As Object
            Dim IsTabOrderChange As Boolean
            Dim IsControlLineCount As Boolean
            Dim Int_ColumnSpan As Integer
            Dim Int_BeforeAddSpace As Integer
            Dim Int_TextInputStyle As NSDTextBox.NSD_TEXT_INPUT_STYLE
            Dim IsLastInputControl As Boolean
            Dim ClsTextBox As NSDTextBox
            Dim TmpLabel As Label
            Dim Int_CtrlIndex As Integer
            Dim TmpLabel2 As NSDLabel
            Dim I_DefaultValueInfo As Integer
            Dim ClsFieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo
            Dim WorkCtrlStyle As NSDControlMove.NSD_CM_Ctrl_Style
            Dim CtrlTabPage As TabPage

            ' Data style 0 is used for every table lookup below, so the count, item-info and
            ' control-index reads all refer to the same definition set.
            I_DefaultValueInfo = 0

            ' The table number comes from the main control info at the caller's index, and every
            ' later lookup in this method is keyed by it.
            Int_DataTableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)
            ' Fills the calculation-style combo before any field is bound, because the
            ' Txt_CalcStyle field attaches this same combo to its wrapper later in the loop.
            With Me.NsdC_Kashi1.Ctrl_Cmb(VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_11)
                .Items.Clear()
                .Items.Add("各単位別で計算")
                .Items.Add("バラ数で計算")

                ' Index 1 selects the second item, バラ数で計算, as the initial choice.
                .SelectedIndex = 1
            End With

            ' Applies the shared combo setup to the same combo, passing Tab_Customer as its tab
            ' page.
            Me.InitControl_ComboBox(Me.NsdC_Kashi1.Ctrl_Cmb(VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_11), Nothing, Me.Tab_Customer)
            '-------------------------------------------------------------
            '   TextBoxの数を設定
            '-------------------------------------------------------------
            Int_MaxTextCount = 0
            ' Only the counts present after the next call decide the array sizes below.
            Int_MaxDateControlCount = 0
            Int_MaxCheckBoxCount = 0
            ' The text count is used as an inclusive upper field index by every loop in this
            ' method, and the other two counts size the wrapper arrays.
            Call InitControl_GetMaxCount(CInt(Int_DataTableNo), I_DefaultValueInfo, Int_MaxTextCount, Int_MaxDateControlCount, Int_MaxCheckBoxCount)
            ' Gives Int_MaxTextCount + 1 slots, indices 0 through the count, matching the
            ' inclusive bound of the loops that index it by field.
            ReDim ClsControlIndex(Int_MaxTextCount)
            ' Per-field input definitions (control kind, read-only flag) that decide which pass
            ' handles a field.
            ClsTableItemInfo = ClsPub_SystemTableWrite(CInt(Int_DataTableNo), I_DefaultValueInfo)
            ' Maps a field index to the slot of its wrapper in Cls_TextBox or Cls_CheckBox, so
            ' field numbers and wrapper slots need not match.
            ClsTableCtrlIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(CInt(Int_DataTableNo), I_DefaultValueInfo)
            ' All wrappers created below are stored into this control-info entry taken from
            ' Cls_MainCtrlInfo.
            ClsOneCtrlInfo = Me.Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)

            ' ReDim without Preserve leaves every slot Nothing, so each run starts without earlier
            ' wrappers. Slot numbers from the control-index map must stay below the count used
            ' here.
            ReDim ClsOneCtrlInfo.Cls_TextBox(Int_MaxDateControlCount - 1)

            '   NSDControlToBufferInfoを初期化
            ClsNCInfo = New NSDClass.NSD_ControlToBuffer_Info()
            ' The helper carries the table, style, control info and shared resources that
            ' InitControl_OneTextBoxItem needs on each loop pass.
            With ClsNCInfo
                .SetTableNo = Int_DataTableNo
                .DataStyleNo = I_DefaultValueInfo
                .CtrlInfo = ClsOneCtrlInfo
                .SystemTableWrite = Me.Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                .DropDownComboButtonImage = Me.Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With

            '-------------------------------------------------------------
            '   テキストボックスを生成
            '-------------------------------------------------------------
            Int_ControlIndex = NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_No
            ' Int_FirstCtrlIndex holds the panel row (textbox and label index) that the Select
            ' below picks for the current field.
            Int_FirstCtrlIndex = 0
            TmpPrevCtrl = Nothing
            TmpPrevLabel = Nothing
            IsControlLineCount = True
            ' The first pass visits field indices from Txt_No to the text count inclusive and
            ' handles textbox fields only; checkbox fields are picked up by the second pass.
            Do Until Int_ControlIndex > Int_MaxTextCount
                ' Non-textbox fields are skipped here, and the index is advanced before Continue
                ' so the loop still moves forward.
                If ClsTableItemInfo.Items(Int_ControlIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    Int_ControlIndex += 1
                    Continue Do
                End If

                ' Per-field options are reset on every pass so one field's setting does not carry
                ' over. Without this, Txt_TName's span of 3 would also apply to Txt_MakerCode.
                Int_ColumnSpan = 0
                Int_BeforeAddSpace = 0
                Int_TextInputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NORMAL
                IsLastInputControl = False
                ' Resetting the help label means only the code fields that set it in the Select
                ' get a help label built below.
                TmpLabel = Nothing
                ' One list per field index is collected for Set_AddChangeGetTextBox; this method
                ' creates the lists but adds no entries to them.
                If ClsControlIndex(Int_ControlIndex) Is Nothing Then
                    'NSDControlIndexからインデックスへのマッピング格納用配列の生成
                    ClsControlIndex(Int_ControlIndex) = New ArrayList
                End If
                ' For example, a field whose map entry is 2 is stored in and bound through
                ' Cls_TextBox(2).
                Int_CtrlIndex = ClsTableCtrlIndexInfo.Items(Int_ControlIndex)

                ' Because of the ReDim above, the slot is normally empty here, so a fresh wrapper
                ' is created unless an earlier field mapped to the same slot.
                If ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex) Is Nothing Then
                    ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex) = New NSDTextBox
                End If

                ' Runs before the Select, so a field that reaches Case Else has already been
                ' initialized by the time the loop stops.
                Call InitControl_OneTextBox(ClsOneCtrlInfo, Int_CtrlIndex, Int_ControlIndex, Int_DataTableNo)

                IsControlLineCount = True
                IsTabOrderChange = False
                ' Links each known field to its panel row. The four code fields also get a help
                ' list driven by the row's NsdC_But_2 button against Tbl_CustomerCommonInfo.
                Select Case Int_ControlIndex
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_No
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_1
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_Name
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_2
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_ECode
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_3
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_1Code
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_4
                        ' Set_HelpList receives the wrapper slot, the lookup table, the row's help
                        ' button and two True flags. No second button is passed.
                        Call Set_HelpList(ClsOneCtrlInfo, Int_CtrlIndex, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, Me.NsdC_Kashi1.Ctrl_Button(VelveNex.NSDC_Kashi.NSDButtonKind.NsdC_But_2, Int_FirstCtrlIndex), Nothing, True, True, NSDSystemTable.TableNo.Tbl_Unknown)
                        ' TmpLabel is read again after this call and stored in Lbl_Kashi_1Code. If
                        ' it stays Nothing, no help label is built for this field.
                        Call Set_HelpList_CustomerHelp(ClsOneCtrlInfo, Int_CtrlIndex, TmpLabel, Int_FirstCtrlIndex)
                        Lbl_Kashi_1Code = TmpLabel
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_3Code
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_5
                        Call Set_HelpList(ClsOneCtrlInfo, Int_CtrlIndex, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, Me.NsdC_Kashi1.Ctrl_Button(VelveNex.NSDC_Kashi.NSDButtonKind.NsdC_But_2, Int_FirstCtrlIndex), Nothing, True, True, NSDSystemTable.TableNo.Tbl_Unknown)
                        Call Set_HelpList_CustomerHelp(ClsOneCtrlInfo, Int_CtrlIndex, TmpLabel, Int_FirstCtrlIndex)
                        Lbl_Kashi_3Code = TmpLabel
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_OtodokeCode
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_6
                        Call Set_HelpList(ClsOneCtrlInfo, Int_CtrlIndex, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, Me.NsdC_Kashi1.Ctrl_Button(VelveNex.NSDC_Kashi.NSDButtonKind.NsdC_But_2, Int_FirstCtrlIndex), Nothing, True, True, NSDSystemTable.TableNo.Tbl_Unknown)
                        Call Set_HelpList_CustomerHelp(ClsOneCtrlInfo, Int_CtrlIndex, TmpLabel, Int_FirstCtrlIndex)
                        Lbl_Kashi_OtodokeCode = TmpLabel
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_ChainCode
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_7
                        Call Set_HelpList(ClsOneCtrlInfo, Int_CtrlIndex, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, Me.NsdC_Kashi1.Ctrl_Button(VelveNex.NSDC_Kashi.NSDButtonKind.NsdC_But_2, Int_FirstCtrlIndex), Nothing, True, True, NSDSystemTable.TableNo.Tbl_Unknown)
                        Call Set_HelpList_CustomerHelp(ClsOneCtrlInfo, Int_CtrlIndex, TmpLabel, Int_FirstCtrlIndex)
                        Lbl_Kashi_ChainCode = TmpLabel
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_TCode
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_8
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_TName
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_9
                        ' The span of 3 is passed to InitControl_OneTextBoxItem further down in
                        ' this pass.
                        Int_ColumnSpan = 3
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_MakerCode
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_10
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_CalcStyle
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_11
                        ' Attaches the calculation-style combo filled at the top to this field's
                        ' wrapper.
                        ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex).SetComboBox = Me.NsdC_Kashi1.Ctrl_Cmb(VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_11)
                        ' Marks this field's textbox as the one recorded in slot 4 of
                        ' Cls_LastInputTextBoxCheck.
                        IsTabOrderChange = True
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_Memo
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_12
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_UseKind
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_13
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_LinkDataParentID
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_14
                    Case NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_DataInputLastDay
                        Int_FirstCtrlIndex = VelveNex.NSDC_Kashi.SyneLinIndex.NsdC_Txt_15
                    Case Else
                        ' Any textbox field index not listed ends the whole first pass, so the
                        ' fields after it are neither bound nor counted.
                        Exit Do
                End Select

                ' A local alias shortens the two assignments that bind the panel's textbox and
                ' label at the chosen row; it is cleared straight after.
                ClsTextBox = ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex)
                ClsTextBox.SetTextBox = Me.NsdC_Kashi1.Ctrl_Txt(Int_FirstCtrlIndex)
                ClsTextBox.SetLabel = Me.NsdC_Kashi1.Ctrl_Label(Int_FirstCtrlIndex)
                ClsTextBox = Nothing

                If IsTabOrderChange = True Then
                    ' Slot 4 belongs to this panel; the Gyousai method uses slot 5.
                    Me.Cls_LastInputTextBoxCheck(4) = ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex).SetTextBox
                End If


                If Not TmpPrevCtrl Is Nothing Then
                    ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex).AddLabelCtrl(TmpPrevCtrl, False)
                End If

                '-------------------------------------------------------------
                '   Helpコントロールの生成
                '-------------------------------------------------------------
                If Not TmpLabel Is Nothing Then
                    ' Wraps the help label returned for a code field with the arguments 1 and 2
                    ' and resizes it at once. The wrapper is kept in the form-wide
                    ' Cls_HelpLabelList.
                    TmpLabel2 = New NSDLabel(TmpLabel, 1, 2)
                    TmpLabel2.AutoSizeWHChange = True
                    TmpLabel2.AutoSizeRefresh()
                    Cls_HelpLabelList.Add(TmpLabel2)
                End If

                '   テキストボックスのその他情報を設定
                Call InitControl_TextBox_SetStdInfo(ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex))

                '   テキストボックスの内容を設定
                ClsNCInfo.InitControl_OneTextBoxItem(Int_CtrlIndex, Int_ControlIndex, IsControlLineCount, IsLastInputControl, Int_ColumnSpan)

                '-------------------------------------------------------------
                '   ボタンに必要な情報を設定
                '-------------------------------------------------------------
                Call InitControl_Button_SetStdInfo(ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex))
                ' The increment sits after all per-field work, so every path that does not exit
                ' the loop moves to the next field.
                Int_ControlIndex += 1
            Loop
            '-------------------------------------------------------------
            '   チェックボックスを生成
            '-------------------------------------------------------------
            If Int_MaxCheckBoxCount >= 1 Then
                ' The checkbox array is rebuilt only when at least one checkbox field exists;
                ' otherwise Cls_CheckBox is left as it was.
                ReDim ClsOneCtrlInfo.Cls_CheckBox(Int_MaxCheckBoxCount - 1)
                ' The second pass walks the same field range from Txt_No and handles checkbox
                ' fields only.
                Int_ControlIndex = NSDSystemTableWrite.NSD_CustomerKashiInfo_TextIndex.Txt_No
                Do Until Int_ControlIndex > Int_MaxTextCount
                    If ClsTableItemInfo.Items(Int_ControlIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        Int_ControlIndex += 1
                        Continue Do
                    End If
                    ' The checkbox slot comes from the same control-index map as the textboxes.
                    Int_UCount = ClsTableCtrlIndexInfo.Items(Int_ControlIndex)
                    ' A new wrapper is created on every pass, so anything attached by an earlier
                    ' initialization is dropped.
                    ClsOneCtrlInfo.Cls_CheckBox(Int_UCount) = New NSDCheckBox

                    Call InitControl_OneCheckBox(ClsOneCtrlInfo, Int_UCount, Int_ControlIndex)

                    ' The Select has only Case Else, so every checkbox gets the same rule: a
                    ' border width of 2 when its caption is empty.
                    Select Case Int_ControlIndex
                        Case Else
                            If String.IsNullOrEmpty(ClsOneCtrlInfo.Cls_CheckBox(Int_UCount).SetCheckBox.Text) = True Then
                                ClsOneCtrlInfo.Cls_CheckBox(Int_UCount).BorderWidth = 2
                            End If
                    End Select

                    If Not TmpPrevCtrl Is Nothing Then
                        ClsOneCtrlInfo.Cls_CheckBox(Int_UCount).AddLabelCtrl(TmpPrevCtrl)
                    End If
                    If Not TmpPrevLabel Is Nothing Then
                        ClsOneCtrlInfo.Cls_CheckBox(Int_UCount).AddLabelCtrl(TmpPrevLabel)
                    End If

                    With ClsOneCtrlInfo.Cls_CheckBox(Int_UCount)
                        ' The suffix is added only to a non-empty message, so a checkbox with no
                        ' custom message keeps none.
                        If NSDIsNullOrEmpty(.CustomMsg) = False Then
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If
                    End With

                    ' A field marked read-only in the table definition yields a disabled checkbox.
                    ClsOneCtrlInfo.Cls_CheckBox(Int_UCount).SetCheckBox.Enabled = Not ClsTableItemInfo.Items(Int_ControlIndex).Txt_ReadOnly

                    '   チェックボックスのその他の設定項目をセット
                    Call InitControl_CheckBox_SetStdInfo(ClsOneCtrlInfo.Cls_CheckBox(Int_UCount))

                    Int_ControlIndex += 1
                Loop
            End If
            '-------------------------------------------------------------
            '   コントロールの追加・変更・取得していくコントロールを追加
            '-------------------------------------------------------------
            Call Set_AddChangeGetTextBox(ClsOneCtrlInfo, ClsControlIndex, ClsTableCtrlIndexInfo)

            '-------------------------------------------------------------
            '   コントロールの移動設定を初期化
            '-------------------------------------------------------------
            If ClsOneCtrlInfo.Cls_CtrlMoveInfo Is Nothing Then
                ' Movement info is created only once. A second run keeps the existing object and
                ' its settings, and sets MultilineMoveUpDown only on creation.
                ClsOneCtrlInfo.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                With ClsOneCtrlInfo.Cls_CtrlMoveInfo
                    .MultilineMoveUpDown = True
                End With
            End If
            ' Ensures the control list exists before the maintenance registration below runs.
            If ClsOneCtrlInfo.Cls_CtrlList Is Nothing Then ClsOneCtrlInfo.Cls_CtrlList = New ArrayList

            '-------------------------------------------------------------
            '   メンテナンスコントロールの設定
            '-------------------------------------------------------------
            ClsMCSettingInfo = New NSD_PG_MaintenanceCtrlSettingInfo
            ' One settings object is reused for every field. Its fields are overwritten on each
            ' pass before it is handed to InitControl_SetMaintenanceCtrlInfo.
            ClsMCSettingInfo.Cls_DKind = ClsOneCtrlInfo
            ' These panels register no tab page, so Ctrl_TabPage is Nothing for every entry.
            CtrlTabPage = Nothing

            '   コントロールの種類に合わせて、PG_MaintenanceCtrlTableに設定
            Do Until ClsMCSettingInfo.Int_MIndex > Int_MaxTextCount
                ClsFieldInfo = Nothing
                ' ClsFieldInfo is cleared before the call and then read, so each pass uses the
                ' definition of the field at Int_MIndex.
                Call ClsPub_SystemTableWrite.GetTableFieldName(Int_DataTableNo, ClsMCSettingInfo.Int_MIndex, ClsFieldInfo)

                'コントロールインデックスからコントロールの種類を取得
                WorkCtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                ' Only the checkbox kind changes the style; any other kind, including textbox,
                ' keeps the textbox default set just above.
                Select Case ClsFieldInfo.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        WorkCtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        WorkCtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select
                CtrlTabPage = Nothing

                With ClsMCSettingInfo
                    .Int_CStyle = WorkCtrlStyle
                    .Int_SkipGroupNo = ClsFieldInfo.Int_SkipGroupNo
                    ' The source index always equals the current maintenance index here.
                    .Int_SIndex = ClsMCSettingInfo.Int_MIndex
                    Int_Count = .Int_MIndex
                    .Ctrl_TabPage = CtrlTabPage
                End With

                '   PG_MaintenanceCtrlTableに設定
                Call InitControl_SetMaintenanceCtrlInfo(ClsMCSettingInfo)
            Loop
            ' Runs after every field is registered, because the skip list is built from the skip
            ' group numbers stored by the loop above.
            ClsOneCtrlInfo.Cls_CtrlMoveInfo.SetSkipList()
        Catch ex As Exception
            ' The error is only traced and not rethrown, so the caller continues with whatever
            ' controls were initialized before the failure.
            System.Diagnostics.Trace.TraceError(ex.ToString())
        Finally
            ' Disposes the buffer helper on both the success and the error path.
            If ClsNCInfo Is Nothing = False Then
                ClsNCInfo.Dispose()
                ClsNCInfo = Nothing
            End If
        End Try
    End Sub

    ''-----------------------------------------------------------------------------------
    '' <summary>得意先情報行債情報コントロールの初期化処理</summary>
    '' <param name="IntVal_Index">対象のコントロール情報インデックス</param>
    '' <remarks></remarks>
    ''-----------------------------------------------------------------------------------
    Private Sub Init_CustomerGyousaiInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)
        ' The Gyousai panel uses the same flow as the Kashi method. There is no combo setup and no
        ' help labels. The address-lookup field gets linked textboxes, search keys and two help
        ' buttons.
        Dim ClsNCInfo As NSDClass.NSD_ControlToBuffer_Info = Nothing
        Try
            Dim Int_DataTableNo As NSDSystemTable.TableNo
            Dim Int_MaxTextCount As Integer
            Dim Int_MaxDateControlCount As Integer
            Dim Int_MaxCheckBoxCount As Integer
            Dim ClsControlIndex() As ArrayList
            Dim ClsOneCtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim ClsMCSettingInfo As NSD_PG_MaintenanceCtrlSettingInfo
            Dim ClsTableCtrlIndexInfo As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim ClsTableItemInfo As NSDSystemTableWrite.NSDTableItemInputInfo
            Dim Int_Count As Integer
            Dim Int_UCount As Integer
            Dim Int_ControlIndex As NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex
            Dim Int_FirstCtrlIndex As Integer
            Dim TmpPrevCtrl As Object
            Dim TmpPrevLabel As Object
            Dim IsTabOrderChange As Boolean
            Dim IsControlLineCount As Boolean
            Dim Int_ColumnSpan As Integer
            Dim Int_BeforeAddSpace As Integer
            Dim Int_TextInputStyle As NSDTextBox.NSD_TEXT_INPUT_STYLE
            Dim IsLastInputControl As Boolean
            Dim ClsTextBox As NSDTextBox
            Dim ClsSearchInfo() As NSDTextBox.NSDSearchInfo
            Dim Ctrl_OtherText() As TextBox
            Dim Int_CtrlIndex As Integer
            Dim I_DefaultValueInfo As Integer
            Dim ClsFieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo
            Dim WorkCtrlStyle As NSDControlMove.NSD_CM_Ctrl_Style
            Dim CtrlTabPage As TabPage

            I_DefaultValueInfo = 0

            ' The table number comes from the main control info at the caller's index and keys
            ' every later lookup in this method.
            Int_DataTableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)
            '-------------------------------------------------------------
            '   TextBoxの数を設定
            '-------------------------------------------------------------
            Int_MaxTextCount = 0
            Int_MaxDateControlCount = 0
            Int_MaxCheckBoxCount = 0

            ' The text count is used as an inclusive upper field index by every loop below, and
            ' the other two counts size the wrapper arrays.
            Call InitControl_GetMaxCount(CInt(Int_DataTableNo), I_DefaultValueInfo, Int_MaxTextCount, Int_MaxDateControlCount, Int_MaxCheckBoxCount)
            ' Gives Int_MaxTextCount + 1 slots, matching the inclusive field-index bound of the
            ' loops.
            ReDim ClsControlIndex(Int_MaxTextCount)
            ClsTableItemInfo = ClsPub_SystemTableWrite(CInt(Int_DataTableNo), I_DefaultValueInfo)
            ClsTableCtrlIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(CInt(Int_DataTableNo), I_DefaultValueInfo)
            ClsOneCtrlInfo = Me.Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)

            ' ReDim without Preserve empties all slots. Slot numbers from the control-index map
            ' must stay below the count used here.
            ReDim ClsOneCtrlInfo.Cls_TextBox(Int_MaxDateControlCount - 1)

            '   NSDControlToBufferInfoを初期化
            ClsNCInfo = New NSDClass.NSD_ControlToBuffer_Info()
            ' The helper is configured once and reused by InitControl_OneTextBoxItem on every
            ' textbox pass.
            With ClsNCInfo
                .SetTableNo = Int_DataTableNo
                .DataStyleNo = I_DefaultValueInfo
                .CtrlInfo = ClsOneCtrlInfo
                .SystemTableWrite = Me.Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                .DropDownComboButtonImage = Me.Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With

            '-------------------------------------------------------------
            '   テキストボックスを生成
            '-------------------------------------------------------------
            Int_ControlIndex = NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_No
            Int_FirstCtrlIndex = 0
            TmpPrevCtrl = Nothing
            TmpPrevLabel = Nothing
            IsControlLineCount = True
            ' The first pass handles textbox fields only, over the inclusive range from Txt_No to
            ' the text count.
            Do Until Int_ControlIndex > Int_MaxTextCount
                If ClsTableItemInfo.Items(Int_ControlIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    Int_ControlIndex += 1
                    Continue Do
                End If

                ' Per-field options are reset on every pass. Without this, Txt_Name's span of 2
                ' would carry into Txt_OtodokeCode.
                Int_ColumnSpan = 0
                Int_BeforeAddSpace = 0
                Int_TextInputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NORMAL
                IsLastInputControl = False
                ' Only the Txt_OtodokeCode field adds an entry to its list in this method; the
                ' lists are then passed to Set_AddChangeGetTextBox.
                If ClsControlIndex(Int_ControlIndex) Is Nothing Then
                    'NSDControlIndexからインデックスへのマッピング格納用配列の生成
                    ClsControlIndex(Int_ControlIndex) = New ArrayList
                End If
                Int_CtrlIndex = ClsTableCtrlIndexInfo.Items(Int_ControlIndex)

                If ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex) Is Nothing Then
                    ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex) = New NSDTextBox
                End If

                ' Runs before the Select, so a field that reaches Case Else is already initialized
                ' when the loop stops.
                Call InitControl_OneTextBox(ClsOneCtrlInfo, Int_CtrlIndex, Int_ControlIndex, Int_DataTableNo)
                IsControlLineCount = True
                IsTabOrderChange = False
                ' Links each known field to its row on NsdC_Gyousai1; Txt_OtodokeCode carries the
                ' extra lookup wiring.
                Select Case Int_ControlIndex
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_No
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_1
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_Name
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_2
                        Int_ColumnSpan = 2
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_OtodokeCode
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_3
                        ' Two entries, for the textboxes of rows 4 and 5, which are also the rows
                        ' bound to Txt_OtodokeName and Txt_OtodokeAddress.
                        ReDim Ctrl_OtherText(1)
                        Ctrl_OtherText(0) = NsdC_Gyousai1.Ctrl_Txt(VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_4)
                        Ctrl_OtherText(1) = NsdC_Gyousai1.Ctrl_Txt(VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_5)

                        ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex).SetOtherTextBoxs = Ctrl_OtherText

                        ' Two search keys: the first takes its value from the Tag of Txt_No, the
                        ' second from this field's own text.
                        ReDim ClsSearchInfo(1)
                        ClsSearchInfo(0) = New NSDTextBox.NSDSearchInfo
                        ClsSearchInfo(0).Cls_TextBox = Txt_No
                        ClsSearchInfo(0).IntValueInfo = NSDTextBox.NSDSearchInfo.NSDSearchTextValueInfo.Value_Tag
                        ClsSearchInfo(1) = New NSDTextBox.NSDSearchInfo
                        ClsSearchInfo(1).IntValueInfo = NSDTextBox.NSDSearchInfo.NSDSearchTextValueInfo.Value_MyTextBox_Text
                        ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex).SearchInfo = ClsSearchInfo

                        ' Sets a help list against Tbl_OtodokeInfo with both row-3 buttons,
                        ' NsdC_But_2 and NsdC_But_3, and passes Tbl_CustomerGyousaiInfo as the
                        ' last table argument.
                        Call Set_HelpList(ClsOneCtrlInfo, Int_CtrlIndex, NSDSystemTable.TableNo.Tbl_OtodokeInfo, Me.NsdC_Gyousai1.Ctrl_Button(VelveNex.NSDC_Gyousai.NSDButtonKind.NsdC_But_2, VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_3), Me.NsdC_Gyousai1.Ctrl_Button(VelveNex.NSDC_Gyousai.NSDButtonKind.NsdC_But_3, VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_3), True, True, NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo)
                        ' These flags and LostFocusDataChange are set after Set_HelpList, so they
                        ' hold whatever that call set before.
                        ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex).ChangeOtherTextString = True
                        ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex).ChangeOtherTextNotInputString = True
                        ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex).LostFocusDataChange = True
                        ' Records panel row 3 in this field's list, the only list entry that
                        ' Set_AddChangeGetTextBox receives from this method.
                        ClsControlIndex(Int_ControlIndex).Add(VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_3)
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_OtodokeName
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_4
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_OtodokeAddress
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_5
                        Int_ColumnSpan = 2
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_TName
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_6
                        ' The span of 3 reaches InitControl_OneTextBoxItem later in this pass.
                        Int_ColumnSpan = 3
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_TKbn
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_7
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_BunruiCode
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_8
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_DenpyouKbn
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_9
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_TCode
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_10
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_MeisaiBikou
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_11
                        ' Marks the detail-remark field as the textbox stored in slot 5 of
                        ' Cls_LastInputTextBoxCheck.
                        IsTabOrderChange = True
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_Memo
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_12
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_UseKind
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_13
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_LinkDataParentID
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_14
                    Case NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_DataInputLastDay
                        Int_FirstCtrlIndex = VelveNex.NSDC_Gyousai.SyneLinIndex.NsdC_Txt_15
                    Case Else
                        ' An unlisted textbox field ends the whole first pass; the fields after it
                        ' stay unbound.
                        Exit Do
                End Select

                ' A local alias binds the row's textbox and label to the wrapper and is cleared
                ' straight after.
                ClsTextBox = ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex)
                ClsTextBox.SetTextBox = Me.NsdC_Gyousai1.Ctrl_Txt(Int_FirstCtrlIndex)
                ClsTextBox.SetLabel = Me.NsdC_Gyousai1.Ctrl_Label(Int_FirstCtrlIndex)
                ClsTextBox = Nothing

                If IsTabOrderChange = True Then
                    Me.Cls_LastInputTextBoxCheck(5) = ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex).SetTextBox
                End If


                If Not TmpPrevCtrl Is Nothing Then
                    ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex).AddLabelCtrl(TmpPrevCtrl, False)
                End If

                '   テキストボックスのその他情報を設定
                Call InitControl_TextBox_SetStdInfo(ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex))

                '   テキストボックスの内容を設定
                ClsNCInfo.InitControl_OneTextBoxItem(Int_CtrlIndex, Int_ControlIndex, IsControlLineCount, IsLastInputControl, Int_ColumnSpan)

                '-------------------------------------------------------------
                '   ボタンに必要な情報を設定
                '-------------------------------------------------------------
                Call InitControl_Button_SetStdInfo(ClsOneCtrlInfo.Cls_TextBox(Int_CtrlIndex))
                ' The increment sits after all per-field work, so every pass that does not exit
                ' moves on.
                Int_ControlIndex += 1
            Loop
            '-------------------------------------------------------------
            '   チェックボックスを生成
            '-------------------------------------------------------------
            If Int_MaxCheckBoxCount >= 1 Then
                ' The checkbox array is rebuilt only when the table has checkbox fields.
                ReDim ClsOneCtrlInfo.Cls_CheckBox(Int_MaxCheckBoxCount - 1)
                Int_ControlIndex = NSDSystemTableWrite.NSD_CustomerGyousaiInfo_TextIndex.Txt_No
                Do Until Int_ControlIndex > Int_MaxTextCount
                    If ClsTableItemInfo.Items(Int_ControlIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        Int_ControlIndex += 1
                        Continue Do
                    End If
                    ' The checkbox slot comes from the control-index map; each wrapper is created
                    ' fresh below.
                    Int_UCount = ClsTableCtrlIndexInfo.Items(Int_ControlIndex)
                    ClsOneCtrlInfo.Cls_CheckBox(Int_UCount) = New NSDCheckBox

                    Call InitControl_OneCheckBox(ClsOneCtrlInfo, Int_UCount, Int_ControlIndex)

                    ' With only Case Else, every checkbox without a caption gets a border width of
                    ' 2.
                    Select Case Int_ControlIndex
                        Case Else
                            If String.IsNullOrEmpty(ClsOneCtrlInfo.Cls_CheckBox(Int_UCount).SetCheckBox.Text) = True Then
                                ClsOneCtrlInfo.Cls_CheckBox(Int_UCount).BorderWidth = 2
                            End If
                    End Select

                    If Not TmpPrevCtrl Is Nothing Then
                        ClsOneCtrlInfo.Cls_CheckBox(Int_UCount).AddLabelCtrl(TmpPrevCtrl)
                    End If
                    If Not TmpPrevLabel Is Nothing Then
                        ClsOneCtrlInfo.Cls_CheckBox(Int_UCount).AddLabelCtrl(TmpPrevLabel)
                    End If

                    With ClsOneCtrlInfo.Cls_CheckBox(Int_UCount)
                        ' The suffix is appended only when a custom message is present.
                        If NSDIsNullOrEmpty(.CustomMsg) = False Then
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If
                    End With

                    ' Read-only fields in the table definition produce disabled checkboxes.
                    ClsOneCtrlInfo.Cls_CheckBox(Int_UCount).SetCheckBox.Enabled = Not ClsTableItemInfo.Items(Int_ControlIndex).Txt_ReadOnly

                    '   チェックボックスのその他の設定項目をセット
                    Call InitControl_CheckBox_SetStdInfo(ClsOneCtrlInfo.Cls_CheckBox(Int_UCount))

                    Int_ControlIndex += 1
                Loop
            End If
            '-------------------------------------------------------------
            '   コントロールの追加・変更・取得していくコントロールを追加
            '-------------------------------------------------------------
            Call Set_AddChangeGetTextBox(ClsOneCtrlInfo, ClsControlIndex, ClsTableCtrlIndexInfo)

            '-------------------------------------------------------------
            '   コントロールの移動設定を初期化
            '-------------------------------------------------------------
            If ClsOneCtrlInfo.Cls_CtrlMoveInfo Is Nothing Then
                ' Movement info and its MultilineMoveUpDown setting are created only when none
                ' exists yet.
                ClsOneCtrlInfo.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                With ClsOneCtrlInfo.Cls_CtrlMoveInfo
                    .MultilineMoveUpDown = True
                End With
            End If
            If ClsOneCtrlInfo.Cls_CtrlList Is Nothing Then ClsOneCtrlInfo.Cls_CtrlList = New ArrayList

            '-------------------------------------------------------------
            '   メンテナンスコントロールの設定
            '-------------------------------------------------------------
            ClsMCSettingInfo = New NSD_PG_MaintenanceCtrlSettingInfo
            ' The same settings object is refilled for each field before registration.
            ClsMCSettingInfo.Cls_DKind = ClsOneCtrlInfo
            CtrlTabPage = Nothing

            '   コントロールの種類に合わせて、PG_MaintenanceCtrlTableに設定
            Do Until ClsMCSettingInfo.Int_MIndex > Int_MaxTextCount
                ClsFieldInfo = Nothing
                Call ClsPub_SystemTableWrite.GetTableFieldName(Int_DataTableNo, ClsMCSettingInfo.Int_MIndex, ClsFieldInfo)

                'コントロールインデックスからコントロールの種類を取得
                WorkCtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                ' Kinds other than checkbox keep the textbox style.
                Select Case ClsFieldInfo.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        WorkCtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        WorkCtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select
                CtrlTabPage = Nothing

                With ClsMCSettingInfo
                    .Int_CStyle = WorkCtrlStyle
                    .Int_SkipGroupNo = ClsFieldInfo.Int_SkipGroupNo
                    ' The source index is always the current maintenance index, and no tab page is
                    ' attached.
                    .Int_SIndex = ClsMCSettingInfo.Int_MIndex
                    Int_Count = .Int_MIndex
                    .Ctrl_TabPage = CtrlTabPage
                End With

                '   PG_MaintenanceCtrlTableに設定
                Call InitControl_SetMaintenanceCtrlInfo(ClsMCSettingInfo)
            Loop
            ' Builds the skip list only after all maintenance entries and their skip groups are
            ' registered.
            ClsOneCtrlInfo.Cls_CtrlMoveInfo.SetSkipList()
        Catch ex As Exception
            ' The error is traced and swallowed; initialization stops at the failing step.
            System.Diagnostics.Trace.TraceError(ex.ToString())
        Finally
            ' The helper is disposed whether or not an exception occurred.
            If ClsNCInfo Is Nothing = False Then
                ClsNCInfo.Dispose()
                ClsNCInfo = Nothing
            End If
        End Try
    End Sub
#End Region

End Class
