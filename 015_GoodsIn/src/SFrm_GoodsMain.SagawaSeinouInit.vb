' Sets up the input controls for two groups on the goods form, NsdG_Sagawa1 and NsdG_Seinou1. Each
' item of the group's system table is bound to a text box or check box wrapper stored in that
' table's Cls_MainCtrlInfo entry. Both methods run the same fixed order of steps. They read the
' item counts and the index map, size the wrapper arrays, bind text items by position to the
' group's text box, label and combo controls, and then create check box wrappers. After that they
' pass the per-item lists to Set_AddChangeGetTextBox, register every item for cursor movement, and
' build the skip list last. State comes from form members such as Cls_MainCtrlInfo and
' Cls_SystemTableWrite and from the shared Mdl_Common objects, and any exception ends setup
' without being reported.
Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

    'コントロール情報・管理
    'システムテーブル操作

    '最後に入力したテキストボックス項目チェック領域(横持ち)
    'この最後に入力したテキストボックスをチェックする場合は、該当するONにするチェックを該当するINDEXに入れておく。

    Private Sub Init_GoodsSagawaInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)
        ' Declared outside the Try so the Finally block can dispose it whether setup finishes or
        ' fails partway.
        Dim Cls_CtrlToBuffer As NSDClass.NSD_ControlToBuffer_Info = Nothing
        Try
            Dim Bln_InputCheck As Boolean
            Dim Arr_ChangeGetTextBox() As ArrayList
            Dim Cls_OneTable As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim Cls_MSetting As NSD_PG_MaintenanceCtrlSettingInfo
            Dim Cls_ItemIndex As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim Cls_ItemInput As NSDSystemTableWrite.NSDTableItemInputInfo
            Dim Int_CheckBoxCount, Int_CtrlIndex, Int_DataStyleNo As Integer
            Dim Int_Index As NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex
            Dim Int_MaxIndex As Integer
            Dim Int_SetTableNo As NSDSystemTable.TableNo
            Dim Int_TextBoxCount As Integer
            Dim Obj_Label1, Obj_Label2, Obj_TabPage As Object
            Dim Bln_Option, Bln_Enabled, Bln_LastInput As Boolean
            Dim Int_Option, Int_TxtIndex, Int_ChkIndex As Integer
            Dim Cls_FieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo
            Dim Int_CtrlStyle As NSDControlMove.NSD_CM_Ctrl_Style

            ' Data style 0 is used for every lookup below, so only the first style's item layout
            ' is ever set up here.
            Int_DataStyleNo = 0
            ' The caller's table slot is turned into the system table number that all later
            ' definition lookups use.
            Int_SetTableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            ' Combos 2 to 7 sit at the same positions as text items Txt_Waremono to
            ' Txt_YouryouKbn, so these lists appear beside those fields. Each list is cleared
            ' first so calling this method again does not duplicate entries.
            With NsdG_Sagawa1.Ctrl_Cmb(2)
                .Items.Clear()
                .Items.Add("なし")
                .Items.Add("あり")
            End With
            With NsdG_Sagawa1.Ctrl_Cmb(3)
                .Items.Clear()
                .Items.Add("なし")
                .Items.Add("あり")
            End With
            With NsdG_Sagawa1.Ctrl_Cmb(4)
                .Items.Clear()
                .Items.Add("なし")
                .Items.Add("あり")
            End With
            With NsdG_Sagawa1.Ctrl_Cmb(5)
                .Items.Clear()
                .Items.Add("なし")
                .Items.Add("あり")
            End With
            With NsdG_Sagawa1.Ctrl_Cmb(6)
                .Items.Clear()
                ' Unlike combos 2 to 5, which offer two choices, combos 6 and 7 offer three, with
                ' the "not specified" entry at index 0.
                .Items.Add("指定なし")
                .Items.Add("冷凍")
                .Items.Add("冷蔵")
            End With
            With NsdG_Sagawa1.Ctrl_Cmb(7)
                .Items.Clear()
                .Items.Add("指定なし")
                .Items.Add("重量・容積")
                .Items.Add("サイズ")
            End With

            ' The counters are zeroed before the call and then used only to size arrays, so they
            ' rely on InitControl_GetMaxCount to fill them for this table and style.
            Int_MaxIndex = 0
            Int_TextBoxCount = 0
            Int_CheckBoxCount = 0
            InitControl_GetMaxCount(Int_SetTableNo, Int_DataStyleNo, Int_MaxIndex, Int_TextBoxCount, Int_CheckBoxCount)
            ' This makes MaxIndex + 1 slots, numbered 0 to MaxIndex, so every item index the loops
            ' below can reach has a slot.
            ReDim Arr_ChangeGetTextBox(Int_MaxIndex)
            ' Cls_ItemInput gives each item's control kind and read-only flag. Cls_ItemIndex maps
            ' an item index to its slot in the text box or check box array.
            Cls_ItemInput = Mdl_Common.ClsPub_SystemTableWrite(Int_SetTableNo, Int_DataStyleNo)
            Cls_ItemIndex = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(Int_SetTableNo, Int_DataStyleNo)
            Cls_OneTable = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)
            ' This gives exactly TextBoxCount slots. With a count of 0 the array is empty, and the
            ' first text item access throws into the silent Catch.
            ReDim Cls_OneTable.Cls_TextBox(Int_TextBoxCount - 1)

            ' The buffer helper is tied to this table, style and wrapper set, so
            ' InitControl_OneTextBoxItem below registers each text item against them.
            Cls_CtrlToBuffer = New NSDClass.NSD_ControlToBuffer_Info()
            With Cls_CtrlToBuffer
                .SetTableNo = Int_SetTableNo
                .DataStyleNo = Int_DataStyleNo
                .CtrlInfo = Cls_OneTable
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = Mdl_Common.ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With

            Int_CtrlIndex = 0
            Obj_Label1 = Nothing
            Obj_Label2 = Nothing
            Bln_InputCheck = True
            ' The loop walks item indexes from Txt_No up to MaxIndex and only handles text box
            ' items. Check box items are handled in the second pass.
            For Int_Index = NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_No To Int_MaxIndex
                If Cls_ItemInput.Items(Int_Index).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    Continue For
                End If

                Int_Option = 0
                Bln_Enabled = True
                Bln_Option = False
                ' Each text item gets its own list, keyed by item index, and the whole array is
                ' later given to Set_AddChangeGetTextBox.
                If Arr_ChangeGetTextBox(Int_Index) Is Nothing Then
                    Arr_ChangeGetTextBox(Int_Index) = New ArrayList()
                End If
                ' Item index and wrapper slot are different numberings. The slot comes from the
                ' table's index map, so the text box array stays packed even when check box items
                ' sit between text items.
                Int_TxtIndex = Cls_ItemIndex.Items(Int_Index)
                ' An existing wrapper is reused rather than replaced, so re-running setup keeps
                ' the same wrapper object in that slot.
                If Cls_OneTable.Cls_TextBox(Int_TxtIndex) Is Nothing Then
                    Cls_OneTable.Cls_TextBox(Int_TxtIndex) = New NSDTextBox()
                End If
                InitControl_OneTextBox(Cls_OneTable, Int_TxtIndex, Int_Index, Int_SetTableNo)
                Bln_InputCheck = True
                Bln_LastInput = False

                ' This maps each item to its control position in the group. Example: Txt_Cool maps
                ' to position 6, so it is bound to Ctrl_Txt(6), Ctrl_Label(6) and the cool-type
                ' combo filled above. Txt_No and the items from Txt_Memo onward stay disabled.
                Select Case Int_Index
                    Case NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_No
                        Int_CtrlIndex = 0
                        Bln_Enabled = False
                    Case NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_HinName
                        Int_CtrlIndex = 1
                    Case NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Waremono
                        Int_CtrlIndex = 2
                    Case NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Seimitu
                        Int_CtrlIndex = 3
                    Case NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Syokuhin
                        Int_CtrlIndex = 4
                    Case NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Sonota
                        Int_CtrlIndex = 5
                    Case NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Cool
                        Int_CtrlIndex = 6
                    Case NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_YouryouKbn
                        Int_CtrlIndex = 7
                    Case NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Youryou
                        Int_CtrlIndex = 8
                    Case NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Memo
                        Int_CtrlIndex = 9
                        Bln_Enabled = False
                    Case NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_UseKind
                        Int_CtrlIndex = 10
                        Bln_Enabled = False
                    Case NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_LinkDataParentID
                        Int_CtrlIndex = 11
                        Bln_Enabled = False
                    Case NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_DataInputLastDay
                        Int_CtrlIndex = 12
                        Bln_Enabled = False
                    ' Any text item not listed here ends the whole loop, not just this item, so
                    ' that item and every later text item are left unbound.
                    Case Else
                        Exit For
                End Select

                ' The text box, label and combo are all taken from the same position. The Enabled
                ' flag is then applied to the bound text box, not to the wrapper.
                With Cls_OneTable.Cls_TextBox(Int_TxtIndex)
                    .SetTextBox = NsdG_Sagawa1.Ctrl_Txt(Int_CtrlIndex)
                    .SetLabel = NsdG_Sagawa1.Ctrl_Label(Int_CtrlIndex)
                    .SetComboBox = NsdG_Sagawa1.Ctrl_Cmb(Int_CtrlIndex)
                    .SetTextBox.Enabled = Bln_Enabled
                End With
                ' This only runs when the flag is set for the item. It records the table's text
                ' box in Cls_LastInputTextBoxCheck so the form can check the last-entered box for
                ' this table.
                If Bln_LastInput Then
                    Cls_LastInputTextBoxCheck(NSD_PG_CtrlTableInfo.Table_GoodsSagawaInfo) = Cls_OneTable.Cls_TextBox(Int_TxtIndex).SetTextBox
                End If
                If Obj_Label1 IsNot Nothing Then
                    Cls_OneTable.Cls_TextBox(Int_TxtIndex).AddLabelCtrl(Obj_Label1, False)
                End If
                ' The order is standard text box settings, then buffer registration with input
                ' check on and no option, then button settings. The wrapper is fully bound by this
                ' point.
                InitControl_TextBox_SetStdInfo(Cls_OneTable.Cls_TextBox(Int_TxtIndex))
                Cls_CtrlToBuffer.InitControl_OneTextBoxItem(Int_TxtIndex, Int_Index, Bln_InputCheck, Bln_Option, Int_Option)
                InitControl_Button_SetStdInfo(Cls_OneTable.Cls_TextBox(Int_TxtIndex))
            Next

            ' The check box pass runs only when the table has at least one check box item.
            ' Otherwise Cls_CheckBox is left as it was.
            If Int_CheckBoxCount >= 1 Then
                ReDim Cls_OneTable.Cls_CheckBox(Int_CheckBoxCount - 1)
                For Int_Index = NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_No To Int_MaxIndex
                    If Cls_ItemInput.Items(Int_Index).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        Continue For
                    End If

                    Int_ChkIndex = Cls_ItemIndex.Items(Int_Index)
                    ' Unlike text boxes, a new check box wrapper is always created, which replaces
                    ' any wrapper left in that slot.
                    Cls_OneTable.Cls_CheckBox(Int_ChkIndex) = New NSDCheckBox()
                    InitControl_OneCheckBox(Cls_OneTable, Int_ChkIndex, Int_Index)
                    ' A check box with no caption gets a wider border of 2.0, so it can still be
                    ' seen without text beside it.
                    If String.IsNullOrEmpty(Cls_OneTable.Cls_CheckBox(Int_ChkIndex).SetCheckBox.Text) Then
                        Cls_OneTable.Cls_CheckBox(Int_ChkIndex).BorderWidth = 2.0F
                    End If
                    If Obj_Label1 IsNot Nothing Then
                        Cls_OneTable.Cls_CheckBox(Int_ChkIndex).AddLabelCtrl(Obj_Label1)
                    End If
                    If Obj_Label2 IsNot Nothing Then
                        Cls_OneTable.Cls_CheckBox(Int_ChkIndex).AddLabelCtrl(Obj_Label2)
                    End If
                    With Cls_OneTable.Cls_CheckBox(Int_ChkIndex)
                        ' A non-empty custom message gets a suffix that reads "check this in that
                        ' case". An empty or null message is left unchanged.
                        If Not Mdl_Common.NSDIsNullOrEmpty(.CustomMsg) Then
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If
                    End With
                    ' A check box can be clicked only when its item definition is not read-only.
                    Cls_OneTable.Cls_CheckBox(Int_ChkIndex).SetCheckBox.Enabled = Not Cls_ItemInput.Items(Int_Index).Txt_ReadOnly
                    InitControl_CheckBox_SetStdInfo(Cls_OneTable.Cls_CheckBox(Int_ChkIndex))
                Next
            End If

            ' This runs after both passes, so every text and check box wrapper exists when the
            ' change lists are applied through the index map.
            Set_AddChangeGetTextBox(Cls_OneTable, Arr_ChangeGetTextBox, Cls_ItemIndex)

            ' Movement info and the control list are created only when missing, so earlier
            ' registrations survive a repeat call. MultilineMoveUpDown is set only on creation.
            If Cls_OneTable.Cls_CtrlMoveInfo Is Nothing Then
                Cls_OneTable.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo()
                Cls_OneTable.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If
            If Cls_OneTable.Cls_CtrlList Is Nothing Then
                Cls_OneTable.Cls_CtrlList = New ArrayList()
            End If

            ' Cls_MSetting carries the wrapper set and the current item index into
            ' InitControl_SetMaintenanceCtrlInfo for each item.
            Cls_MSetting = New NSD_PG_MaintenanceCtrlSettingInfo()
            Cls_MSetting.Cls_DKind = Cls_OneTable
            Obj_TabPage = Nothing
            ' Nothing in this loop changes Int_MIndex, so the loop ends only if
            ' InitControl_SetMaintenanceCtrlInfo moves it past MaxIndex.
            Do Until Cls_MSetting.Int_MIndex > Int_MaxIndex
                Cls_FieldInfo = Nothing
                ' Cls_FieldInfo is cleared first and then filled by the lookup for the current
                ' item index.
                Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldName(Int_SetTableNo, Cls_MSetting.Int_MIndex, Cls_FieldInfo)
                ' Text box style is the default, so any control kind other than check box is
                ' registered as a text box.
                Int_CtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                Select Case Cls_FieldInfo.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        Int_CtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        Int_CtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select
                ' No tab page is passed for these items, so each one is registered without a page.
                Obj_TabPage = Nothing
                With Cls_MSetting
                    .Int_CStyle = Int_CtrlStyle
                    .Int_SkipGroupNo = Cls_FieldInfo.Int_SkipGroupNo
                    .Int_SIndex = Cls_MSetting.Int_MIndex
                    .Ctrl_TabPage = Obj_TabPage
                End With
                InitControl_SetMaintenanceCtrlInfo(Cls_MSetting)
            Loop

            ' The skip list is built only after every item has been registered for movement.
            Cls_OneTable.Cls_CtrlMoveInfo.SetSkipList()
        Catch ex As Exception
        Finally
            ' The buffer helper is disposed on both the success path and the failure path. The
            ' variable is cleared afterwards.
            If Cls_CtrlToBuffer IsNot Nothing Then
                Cls_CtrlToBuffer.Dispose()
                Cls_CtrlToBuffer = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Seinou setup follows the same steps as the Sagawa method, but on the NsdG_Seinou1 group and
    ''' with its own item enum. It does not fill any combo lists.
    ''' </summary>
    Private Sub Init_GoodsSeinouInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)
        Dim Cls_CtrlToBuffer As NSDClass.NSD_ControlToBuffer_Info = Nothing
        Try
            Dim Bln_InputCheck As Boolean
            Dim Arr_ChangeGetTextBox() As ArrayList
            Dim Cls_OneTable As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim Cls_MSetting As NSD_PG_MaintenanceCtrlSettingInfo
            Dim Cls_ItemIndex As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim Cls_ItemInput As NSDSystemTableWrite.NSDTableItemInputInfo
            Dim Int_CheckBoxCount, Int_CtrlIndex, Int_DataStyleNo As Integer
            Dim Int_Index As NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex
            Dim Int_MaxIndex As Integer
            Dim Int_SetTableNo As NSDSystemTable.TableNo
            Dim Int_TextBoxCount As Integer
            Dim Obj_Label1, Obj_Label2, Obj_TabPage As Object
            Dim Bln_Option, Bln_Enabled, Bln_LastInput As Boolean
            Dim Int_Option, Int_TxtIndex, Int_ChkIndex As Integer
            Dim Cls_FieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo
            Dim Int_CtrlStyle As NSDControlMove.NSD_CM_Ctrl_Style

            ' As in the Sagawa method, only data style 0 of the table is set up.
            Int_DataStyleNo = 0
            Int_SetTableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            Int_MaxIndex = 0
            Int_TextBoxCount = 0
            Int_CheckBoxCount = 0
            ' The counts from this call decide the sizes of the change-list array and the text box
            ' wrapper array below.
            InitControl_GetMaxCount(Int_SetTableNo, Int_DataStyleNo, Int_MaxIndex, Int_TextBoxCount, Int_CheckBoxCount)
            ReDim Arr_ChangeGetTextBox(Int_MaxIndex)
            Cls_ItemInput = Mdl_Common.ClsPub_SystemTableWrite(Int_SetTableNo, Int_DataStyleNo)
            Cls_ItemIndex = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(Int_SetTableNo, Int_DataStyleNo)
            Cls_OneTable = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)
            ' The text box array gets TextBoxCount slots. A count of 0 leaves it empty, and setup
            ' then ends in the Catch.
            ReDim Cls_OneTable.Cls_TextBox(Int_TextBoxCount - 1)

            ' The buffer helper is built for this table's wrapper set and disposed in the Finally
            ' block.
            Cls_CtrlToBuffer = New NSDClass.NSD_ControlToBuffer_Info()
            With Cls_CtrlToBuffer
                .SetTableNo = Int_SetTableNo
                .DataStyleNo = Int_DataStyleNo
                .CtrlInfo = Cls_OneTable
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = Mdl_Common.ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With

            Int_CtrlIndex = 0
            Obj_Label1 = Nothing
            Obj_Label2 = Nothing
            Bln_InputCheck = True
            ' Only text box items are handled here. Check box items wait for the second pass.
            For Int_Index = NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_No To Int_MaxIndex
                If Cls_ItemInput.Items(Int_Index).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    Continue For
                End If

                Int_Option = 0
                Bln_Enabled = True
                Bln_Option = False
                If Arr_ChangeGetTextBox(Int_Index) Is Nothing Then
                    Arr_ChangeGetTextBox(Int_Index) = New ArrayList()
                End If
                ' The wrapper slot comes from the index map, not from the item index itself.
                Int_TxtIndex = Cls_ItemIndex.Items(Int_Index)
                If Cls_OneTable.Cls_TextBox(Int_TxtIndex) Is Nothing Then
                    Cls_OneTable.Cls_TextBox(Int_TxtIndex) = New NSDTextBox()
                End If
                InitControl_OneTextBox(Cls_OneTable, Int_TxtIndex, Int_Index, Int_SetTableNo)
                Bln_InputCheck = True
                Bln_LastInput = False

                ' Only six text items map to controls, at positions 0 to 5. Example: Txt_Memo goes
                ' to position 2 and is disabled, while only Txt_HinName at position 1 stays
                ' enabled.
                Select Case Int_Index
                    Case NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_No
                        Int_CtrlIndex = 0
                        Bln_Enabled = False
                    Case NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_HinName
                        Int_CtrlIndex = 1
                    Case NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_Memo
                        Int_CtrlIndex = 2
                        Bln_Enabled = False
                    Case NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_UseKind
                        Int_CtrlIndex = 3
                        Bln_Enabled = False
                    Case NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_LinkDataParentID
                        Int_CtrlIndex = 4
                        Bln_Enabled = False
                    Case NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_DataInputLastDay
                        Int_CtrlIndex = 5
                        Bln_Enabled = False
                    ' An unlisted text item ends the loop and leaves the remaining text items
                    ' unbound.
                    Case Else
                        Exit For
                End Select

                ' Ctrl_Cmb is read at the same position as the text box, but this method puts no
                ' items in the Seinou combos.
                With Cls_OneTable.Cls_TextBox(Int_TxtIndex)
                    .SetTextBox = NsdG_Seinou1.Ctrl_Txt(Int_CtrlIndex)
                    .SetLabel = NsdG_Seinou1.Ctrl_Label(Int_CtrlIndex)
                    .SetComboBox = NsdG_Seinou1.Ctrl_Cmb(Int_CtrlIndex)
                    .SetTextBox.Enabled = Bln_Enabled
                End With
                ' This runs only when the flag is set, and it records the box under the Seinou
                ' table's slot.
                If Bln_LastInput Then
                    Cls_LastInputTextBoxCheck(NSD_PG_CtrlTableInfo.Table_GoodsSeinouInfo) = Cls_OneTable.Cls_TextBox(Int_TxtIndex).SetTextBox
                End If
                If Obj_Label1 IsNot Nothing Then
                    Cls_OneTable.Cls_TextBox(Int_TxtIndex).AddLabelCtrl(Obj_Label1, False)
                End If
                ' The order is the same as in the Sagawa method: standard settings, then buffer
                ' registration, then button settings.
                InitControl_TextBox_SetStdInfo(Cls_OneTable.Cls_TextBox(Int_TxtIndex))
                Cls_CtrlToBuffer.InitControl_OneTextBoxItem(Int_TxtIndex, Int_Index, Bln_InputCheck, Bln_Option, Int_Option)
                InitControl_Button_SetStdInfo(Cls_OneTable.Cls_TextBox(Int_TxtIndex))
            Next

            If Int_CheckBoxCount >= 1 Then
                ' The check box array gets one slot per check box item, and every slot gets a new
                ' wrapper.
                ReDim Cls_OneTable.Cls_CheckBox(Int_CheckBoxCount - 1)
                For Int_Index = NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_No To Int_MaxIndex
                    If Cls_ItemInput.Items(Int_Index).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        Continue For
                    End If

                    Int_ChkIndex = Cls_ItemIndex.Items(Int_Index)
                    Cls_OneTable.Cls_CheckBox(Int_ChkIndex) = New NSDCheckBox()
                    InitControl_OneCheckBox(Cls_OneTable, Int_ChkIndex, Int_Index)
                    ' A check box without a caption gets a border width of 2.0.
                    If String.IsNullOrEmpty(Cls_OneTable.Cls_CheckBox(Int_ChkIndex).SetCheckBox.Text) Then
                        Cls_OneTable.Cls_CheckBox(Int_ChkIndex).BorderWidth = 2.0F
                    End If
                    If Obj_Label1 IsNot Nothing Then
                        Cls_OneTable.Cls_CheckBox(Int_ChkIndex).AddLabelCtrl(Obj_Label1)
                    End If
                    If Obj_Label2 IsNot Nothing Then
                        Cls_OneTable.Cls_CheckBox(Int_ChkIndex).AddLabelCtrl(Obj_Label2)
                    End If
                    With Cls_OneTable.Cls_CheckBox(Int_ChkIndex)
                        ' The suffix is appended only to non-empty custom messages.
                        If Not Mdl_Common.NSDIsNullOrEmpty(.CustomMsg) Then
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If
                    End With
                    ' Read-only items give disabled check boxes.
                    Cls_OneTable.Cls_CheckBox(Int_ChkIndex).SetCheckBox.Enabled = Not Cls_ItemInput.Items(Int_Index).Txt_ReadOnly
                    InitControl_CheckBox_SetStdInfo(Cls_OneTable.Cls_CheckBox(Int_ChkIndex))
                Next
            End If

            ' This runs after all wrappers exist, using the same index map as the binding loops.
            Set_AddChangeGetTextBox(Cls_OneTable, Arr_ChangeGetTextBox, Cls_ItemIndex)

            ' Existing movement info and control lists are kept. New ones are created only when
            ' missing.
            If Cls_OneTable.Cls_CtrlMoveInfo Is Nothing Then
                Cls_OneTable.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo()
                Cls_OneTable.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If
            If Cls_OneTable.Cls_CtrlList Is Nothing Then
                Cls_OneTable.Cls_CtrlList = New ArrayList()
            End If

            Cls_MSetting = New NSD_PG_MaintenanceCtrlSettingInfo()
            Cls_MSetting.Cls_DKind = Cls_OneTable
            Obj_TabPage = Nothing
            ' This loop relies on InitControl_SetMaintenanceCtrlInfo to advance Int_MIndex past
            ' MaxIndex.
            Do Until Cls_MSetting.Int_MIndex > Int_MaxIndex
                Cls_FieldInfo = Nothing
                Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldName(Int_SetTableNo, Cls_MSetting.Int_MIndex, Cls_FieldInfo)
                Int_CtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                ' Check box items get check box style, and every other kind stays at the text box
                ' default.
                Select Case Cls_FieldInfo.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        Int_CtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        Int_CtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select
                Obj_TabPage = Nothing
                With Cls_MSetting
                    .Int_CStyle = Int_CtrlStyle
                    .Int_SkipGroupNo = Cls_FieldInfo.Int_SkipGroupNo
                    .Int_SIndex = Cls_MSetting.Int_MIndex
                    .Ctrl_TabPage = Obj_TabPage
                End With
                InitControl_SetMaintenanceCtrlInfo(Cls_MSetting)
            Loop

            ' The skip list is built once, after every item has been registered.
            Cls_OneTable.Cls_CtrlMoveInfo.SetSkipList()
        Catch ex As Exception
        Finally
            ' The helper is released whether setup finished or failed.
            If Cls_CtrlToBuffer IsNot Nothing Then
                Cls_CtrlToBuffer.Dispose()
                Cls_CtrlToBuffer = Nothing
            End If
        End Try
    End Sub
End Class
