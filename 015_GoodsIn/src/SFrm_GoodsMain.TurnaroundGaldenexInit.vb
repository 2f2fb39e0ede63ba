' Partial form code that builds the input wrappers for two table panels, one bound to
' NsdG_Turnaround1 and one to NsdG_GALDENEX1, using the same sequence of steps for each. Each
' method looks up the table number, item counts, item settings and the item-to-slot map, then
' creates text box wrappers and binds them to fixed grid positions, then creates the check box
' wrappers. After that it hands the per-item lists to Set_AddChangeGetTextBox and registers every
' item for keyboard movement, ending with SetSkipList. Both methods write into the per-table entry
' of Cls_MainCtrlInfo, and the turnaround method also stores its final-check control in
' Cls_LastInputTextBoxCheck.
Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

    '最終入力チェックでフォーカスのあたるコントロールの内部情報


    ''' <summary>
    ''' Builds the text box and check box wrappers for the turnaround table, binds them to the fixed
    ''' positions in NsdG_Turnaround1, and registers every item for keyboard movement.
    ''' </summary>
    Private Sub Init_GoodsTurnaroundInfoControl(ByVal IntVal_Index As CYRIBEX_PG_CtrlTableInfo)
        ' Declared outside the Try so the Finally can dispose whatever was created, even when a
        ' later step throws.
        Dim Cls_CToBuffer As CYRIBEXClass.NSD_ControlToBuffer_Info = Nothing

        Try

            Dim IntDataStyleNo As Integer
            Dim IsMainTable As Boolean

            ' Data style 0 is used for the settings lookup, the control index lookup and the
            ' buffer helper, so all three read the same table layout.
            IntDataStyleNo = 0

            Dim _TableNo As CYRIBEXSystemTable.TableNo
            ' The table number for this panel comes from Cls_MainCtrlInfo by the given index, and
            ' every lookup below is keyed on it.
            _TableNo = Me.Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            Dim IntMaxCount As Integer
            Dim IntMaxControlCount As Integer
            Dim IntMaxCheckBoxCount As Integer
            ' Yields the highest item number, which bounds both item loops and the movement loop,
            ' plus the text box and check box counts, which size the wrapper arrays.
            InitControl_GetMaxCount(_TableNo, IntDataStyleNo, IntMaxCount, IntMaxControlCount, IntMaxCheckBoxCount)

            ' An upper bound of IntMaxCount gives one slot for each item number from 0 to
            ' IntMaxCount, the range the loops walk; only text box items get a list, so check box
            ' slots stay Nothing.
            Dim Cls_AddChangeGetTextBox(IntMaxCount) As ArrayList

            Dim Cls_TableWrite As CYRIBEXSystemTableWrite.NSDTableItemInputInfo
            Cls_TableWrite = Mdl_Common.ClsPub_SystemTableWrite(_TableNo, IntDataStyleNo)

            Dim Cls_TableCtrlIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            ' Maps each item number to its slot in the text box or check box array, so an item
            ' number and its array position are not the same value.
            Cls_TableCtrlIndex = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(_TableNo, IntDataStyleNo)

            Dim Cls_OneTableInfo As CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Cls_OneTableInfo = Me.Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)

            '-----------------------------------------------------------------------------------------------
            'コントロールのインスタンスを作成
            ReDim Cls_OneTableInfo.Cls_TextBox(IntMaxControlCount - 1)

            ' The helper is given the table, style, wrapper arrays and shared resources once, then
            ' called for each text box item in the loop; it lives only for the length of this
            ' method.
            Cls_CToBuffer = New CYRIBEXClass.NSD_ControlToBuffer_Info()

            With Cls_CToBuffer
                .SetTableNo = _TableNo
                .DataStyleNo = IntDataStyleNo
                .CtrlInfo = Cls_OneTableInfo
                .SystemTableWrite = Me.Cls_SystemTableWrite
                .DataFile = Mdl_Common.ClsPub_DataFile
                .DropDownComboButtonImage = Me.Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With

            Dim Cmd_Index As CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex
            Const Key_Index = CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_No
            Dim IntIndex As Integer

            Dim Ctrl_NewTabOrder As Object
            Dim Ctrl_OldTabOrder As Object

            Dim Bln_TextBoxEnabled As Boolean

            Dim IsTopCtrl As Boolean

            'タブオーダーの設定
            IsTopCtrl = True

            Dim IntOnePositionIndex As Integer

            ' Items whose kind is not a text box are skipped here and handled by the check box
            ' loop further down.
            For Cmd_Index = Key_Index To IntMaxCount
                'TextBox以外は除外
                If Cls_TableWrite.Items(Cmd_Index).Int_ControlKind <> CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    Continue For
                End If

                Dim IntTextBoxIndex As Integer

                IntTextBoxIndex = 0

                ' Editable is the default for each item; the Select Case below turns it off for
                ' display-only items.
                Bln_TextBoxEnabled = True

                Dim IsWavePercent As Boolean

                IsWavePercent = False

                ' Each text box item gets an empty list in the slot of its item number, and the
                ' whole array is passed to Set_AddChangeGetTextBox after both loops.
                If Cls_AddChangeGetTextBox(Cmd_Index) Is Nothing Then
                    Cls_AddChangeGetTextBox(Cmd_Index) = New ArrayList
                End If

                IntIndex = Cls_TableCtrlIndex.Items(Cmd_Index)

                ' The array was just cleared by the ReDim, so a new wrapper is created here unless
                ' an earlier item mapped to the same slot.
                If Cls_OneTableInfo.Cls_TextBox(IntIndex) Is Nothing Then
                    Cls_OneTableInfo.Cls_TextBox(IntIndex) = New NSDTextBox
                End If

                ' The per-item setup runs before the grid controls are attached below, so it sees
                ' a wrapper that has no text box, label or combo yet.
                Call InitControl_OneTextBox(Cls_OneTableInfo, IntIndex, Cmd_Index, _TableNo)

                'タブオーダーの設定
                IsTopCtrl = True

                ' Reset on every pass so that only the item that sets it is stored as the
                ' final-check control.
                IsMainTable = False

                ' Each known item gets a fixed grid position; for example Txt_SCode gets position
                ' 3 and IntTextBoxIndex 2, so it binds Ctrl_Txt(3), Ctrl_Label(3) and Ctrl_Cmb(3)
                ' and passes 2 to the buffer helper, while all other items pass 0.
                Select Case Cmd_Index
                    '返品No
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_No
                        IntOnePositionIndex = 0
                        Bln_TextBoxEnabled = False

                        '品名
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_HinName
                        IntOnePositionIndex = 1

                        '規格
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Kikaku
                        IntOnePositionIndex = 2

                        '商品コード
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_SCode
                        IntOnePositionIndex = 3
                        IntTextBoxIndex = 2

                        '色
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Color
                        IntOnePositionIndex = 4

                        'サイズ
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Size
                        IntOnePositionIndex = 5

                        '単位
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Tani
                        IntOnePositionIndex = 6

                        '明細備考
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_MeisaiBikou
                        IntOnePositionIndex = 7

                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_DGetCode
                        IntOnePositionIndex = 8
                        ' DGetCode is the one item that sets this flag, so its text box is the one
                        ' stored for the final input check below.
                        IsMainTable = True

                        'メモ
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_Memo
                        IntOnePositionIndex = 9
                        Bln_TextBoxEnabled = False

                        '使用区分
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_UseKind
                        IntOnePositionIndex = 10
                        Bln_TextBoxEnabled = False

                        '紐付連番
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_LinkDataParentID
                        IntOnePositionIndex = 11
                        Bln_TextBoxEnabled = False

                        '最終入荷日
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_DataInputLastDay
                        IntOnePositionIndex = 12
                        Bln_TextBoxEnabled = False

                    Case Else
                        ' Exit For rather than Continue For: the first text box item with no
                        ' listed position ends the loop, so no later text box item is bound or set
                        ' up.
                        Exit For
                End Select

                With Cls_OneTableInfo.Cls_TextBox(IntIndex)
                    ' Text box, label and combo are all taken from the same grid position, so
                    ' IntOnePositionIndex must match the layout of NsdG_Turnaround1.
                    .SetTextBox = Me.NsdG_Turnaround1.Ctrl_Txt(IntOnePositionIndex)
                    .SetLabel = Me.NsdG_Turnaround1.Ctrl_Label(IntOnePositionIndex)
                    .SetComboBox = Me.NsdG_Turnaround1.Ctrl_Cmb(IntOnePositionIndex)

                    ' Only items left with Bln_TextBoxEnabled True stay editable: HinName through
                    ' DGetCode. No, Memo, UseKind, LinkDataParentID and DataInputLastDay are
                    ' display-only.
                    .SetTextBox.Enabled = Bln_TextBoxEnabled
                End With

                If IsMainTable = True Then
                    ' Per the class note, this is the control that receives focus when the final
                    ' input check stops on this table.
                    Cls_LastInputTextBoxCheck(CYRIBEX_PG_CtrlTableInfo.Table_GoodsTurnaroundInfo) = Cls_OneTableInfo.Cls_TextBox(IntIndex).SetTextBox
                End If

                If Not (Ctrl_NewTabOrder Is Nothing) Then
                    Cls_OneTableInfo.Cls_TextBox(IntIndex).AddLabelCtrl(Ctrl_NewTabOrder, False)
                End If

                ' Standard text box settings, then the buffer helper, then button settings; all
                ' three work on the wrapper, which by now holds its grid controls.
                Call Me.InitControl_TextBox_SetStdInfo(Cls_OneTableInfo.Cls_TextBox(IntIndex))
                Cls_CToBuffer.InitControl_OneTextBoxItem(IntIndex, Cmd_Index, IsTopCtrl, IsWavePercent, IntTextBoxIndex)
                Call Me.InitControl_Button_SetStdInfo(Cls_OneTableInfo.Cls_TextBox(IntIndex))
            Next

            ' With no check box items the check box array is not resized and the loop is skipped.
            If IntMaxCheckBoxCount >= 1 Then
                'CheckBoxのインスタンスを作成
                ReDim Cls_OneTableInfo.Cls_CheckBox(IntMaxCheckBoxCount - 1)

                For Cmd_Index = Key_Index To IntMaxCount
                    If Cls_TableWrite.Items(Cmd_Index).Int_ControlKind <> CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        Continue For
                    End If

                    IntIndex = Cls_TableCtrlIndex.Items(Cmd_Index)
                    ' Check box slots come from the same item-to-slot map as text boxes, and each
                    ' item gets a fresh wrapper.
                    Cls_OneTableInfo.Cls_CheckBox(IntIndex) = New CYRIBEXCheckBox

                    Call InitControl_OneCheckBox(Cls_OneTableInfo, IntIndex, Cmd_Index)

                    Select Case Cmd_Index
                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsTurnaroundInfo_TextIndex.Txt_No

                    End Select

                    ' A check box without caption text is given a border width of 2.
                    If String.IsNullOrEmpty(Cls_OneTableInfo.Cls_CheckBox(IntIndex).SetCheckBox.Text) = True Then
                        Cls_OneTableInfo.Cls_CheckBox(IntIndex).BorderWidth = 2
                    End If

                    If Not (Ctrl_NewTabOrder Is Nothing) Then
                        Cls_OneTableInfo.Cls_CheckBox(IntIndex).AddLabelCtrl(Ctrl_NewTabOrder)
                    End If

                    If Not (Ctrl_OldTabOrder Is Nothing) Then
                        Cls_OneTableInfo.Cls_CheckBox(IntIndex).AddLabelCtrl(Ctrl_OldTabOrder)
                    End If

                    With Cls_OneTableInfo.Cls_CheckBox(IntIndex)
                        ' A non-empty custom message gets a fixed Japanese suffix so it reads as
                        ' an instruction to tick the box in that case; an empty message is left
                        ' empty.
                        If NSDIsNullOrEmpty(.CustomMsg) = False Then
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If
                    End With

                    ' Unlike text boxes, whose editability is fixed in the Select Case above,
                    ' check boxes take it from the item's read-only setting.
                    Cls_OneTableInfo.Cls_CheckBox(IntIndex).SetCheckBox.Enabled = Not Cls_TableWrite.Items(Cmd_Index).Txt_ReadOnly

                    Call InitControl_CheckBox_SetStdInfo(Cls_OneTableInfo.Cls_CheckBox(IntIndex))

                Next
            End If
            '-----------------------------------------------------------------------------------------------

            Call Me.Set_AddChangeGetTextBox(Cls_OneTableInfo, Cls_AddChangeGetTextBox, Cls_TableCtrlIndex)

            '---------------------------------------------------------------------------------------------------------------------

            '-----------------------------------------------------------------------------------------------
            '該当するスレッドにジャンプできるコントロールを作成
            If Cls_OneTableInfo.Cls_CtrlMoveInfo Is Nothing Then
                ' Created only when missing, so a repeated call keeps the existing movement info
                ' and whatever settings it already holds.
                Cls_OneTableInfo.Cls_CtrlMoveInfo = New CYRIBEXControlMove.NSD_C_MoveInfo()
                Cls_OneTableInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If

            If Cls_OneTableInfo.Cls_CtrlList Is Nothing Then
                ' Likewise kept when it already exists, so items from an earlier call are not
                ' dropped here.
                Cls_OneTableInfo.Cls_CtrlList = New ArrayList
            End If

            'コントロール設定用のインターフェース
            Dim Cls_ControlSetting As CYRIBEX_PG_MaintenanceCtrlSettingInfo
            ' A single settings object is reused for every item, and Cls_DKind ties it to this
            ' table's wrappers.
            Cls_ControlSetting = New CYRIBEX_PG_MaintenanceCtrlSettingInfo
            Cls_ControlSetting.Cls_DKind = Cls_OneTableInfo

            ' This method never changes Int_MIndex, so the loop ends only once
            ' InitControl_SetMaintenanceCtrlInfo has moved it past IntMaxCount.
            Do While Cls_ControlSetting.Int_MIndex <= IntMaxCount
                Dim Cls_CtrlFieldInfo As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                ' Reads the settings of item Int_MIndex; its control kind picks the movement style
                ' and its skip group is passed on.
                Call Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldName(_TableNo, Cls_ControlSetting.Int_MIndex, Cls_CtrlFieldInfo)

                ' Kinds other than text box and check box keep this text box style.
                Dim _CtrlStyle As CYRIBEXControlMove.NSD_CM_Ctrl_Style = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                Select Case Cls_CtrlFieldInfo.Int_ControlKind
                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        _CtrlStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        _CtrlStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_CheckBox

                End Select

                ' No tab page is given for any item of this table.
                Dim Ctrl_Tab As Object = Nothing                 'TabPage

                With Cls_ControlSetting
                    .Int_CStyle = _CtrlStyle
                    .Int_SkipGroupNo = Cls_CtrlFieldInfo.Int_SkipGroupNo

                    ' The source index is set to the current item number before each registration.
                    .Int_SIndex = .Int_MIndex

                    .Ctrl_TabPage = Ctrl_Tab
                End With

                Call InitControl_SetMaintenanceCtrlInfo(Cls_ControlSetting)
            Loop

            ' Runs once, after every item has been registered, so the skip list is built from the
            ' full set.
            Cls_OneTableInfo.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception

        Finally
            If Not (Cls_CToBuffer Is Nothing) Then
                ' Runs on success and after a caught exception alike, so the helper never outlives
                ' the method.
                Cls_CToBuffer.Dispose()
                Cls_CToBuffer = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as Init_GoodsTurnaroundInfoControl, but for the Galdenex table bound to
    ''' NsdG_GALDENEX1. The Cool combo is filled first.
    ''' </summary>
    Private Sub Init_GoodsGaldenexInfoControl(ByVal IntVal_Index As CYRIBEX_PG_CtrlTableInfo)
        ' As in the turnaround method, declared outside the Try so the Finally can dispose it.
        Dim Cls_CToBuffer As CYRIBEXClass.NSD_ControlToBuffer_Info = Nothing

        Try
            Dim IntDataStyleNo As Integer
            Dim IsMainTable As Boolean

            IntDataStyleNo = 0

            Dim _TableNo As CYRIBEXSystemTable.TableNo
            _TableNo = Me.Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            Dim C_Cmb As ComboBox
            ' Position 2 of NsdG_GALDENEX1 is the combo later bound to Txt_Cool; clearing first
            ' keeps a repeated call from adding the three choices twice.
            C_Cmb = Me.NsdG_GALDENEX1.Ctrl_Cmb(2)
            C_Cmb.Items.Clear()
            ' The first entry means no choice, followed by frozen and refrigerated, so index 0 is
            ' the neutral value.
            C_Cmb.Items.Add("指定なし")
            C_Cmb.Items.Add("冷凍")
            C_Cmb.Items.Add("冷蔵")

            Dim IntMaxCount As Integer
            Dim IntMaxControlCount As Integer
            Dim IntMaxCheckBoxCount As Integer
            InitControl_GetMaxCount(_TableNo, IntDataStyleNo, IntMaxCount, IntMaxControlCount, IntMaxCheckBoxCount)

            ' One list slot for each item number from 0 to IntMaxCount, filled only for text box
            ' items.
            Dim Cls_AddChangeGetTextBox(IntMaxCount) As ArrayList

            '項目設定情報の取得
            Dim Cls_TableWrite As CYRIBEXSystemTableWrite.NSDTableItemInputInfo
            Cls_TableWrite = Mdl_Common.ClsPub_SystemTableWrite(_TableNo, IntDataStyleNo)

            Dim Cls_TableCtrlIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            Cls_TableCtrlIndex = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(_TableNo, IntDataStyleNo)


            Dim Cls_OneTableInfo As CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Cls_OneTableInfo = Me.Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)

            '-----------------------------------------------------------------------------------------------
            'コントロールのインスタンスを作成
            ReDim Cls_OneTableInfo.Cls_TextBox(IntMaxControlCount - 1)

            Cls_CToBuffer = New CYRIBEXClass.NSD_ControlToBuffer_Info()

            With Cls_CToBuffer
                .SetTableNo = _TableNo
                .DataStyleNo = IntDataStyleNo
                .CtrlInfo = Cls_OneTableInfo
                .SystemTableWrite = Me.Cls_SystemTableWrite
                .DataFile = Mdl_Common.ClsPub_DataFile
                .DropDownComboButtonImage = Me.Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With

            Dim Cmd_Index As CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex
            ' The item numbers come from the Galdenex enum, so positions and numbers here are
            ' independent of the turnaround table.
            Const Key_Index = CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_No
            Dim IntIndex As Integer

            Dim Ctrl_NewTabOrder As Object
            Dim Ctrl_OldTabOrder As Object

            Dim Bln_TextBoxEnabled As Boolean

            Dim IsTopCtrl As Boolean

            'タブオーダーの設定
            IsTopCtrl = True

            Dim IntOnePositionIndex As Integer

            ' Same walk as the turnaround table: text box items only, from Txt_No up to
            ' IntMaxCount inclusive.
            For Cmd_Index = Key_Index To IntMaxCount
                'TextBox以外は除外
                If Cls_TableWrite.Items(Cmd_Index).Int_ControlKind <> CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    Continue For
                End If

                Dim IntTextBoxIndex As Integer

                IntTextBoxIndex = 0

                Bln_TextBoxEnabled = True

                Dim IsWavePercent As Boolean

                IsWavePercent = False

                If Cls_AddChangeGetTextBox(Cmd_Index) Is Nothing Then
                    Cls_AddChangeGetTextBox(Cmd_Index) = New ArrayList
                End If

                IntIndex = Cls_TableCtrlIndex.Items(Cmd_Index)

                If Cls_OneTableInfo.Cls_TextBox(IntIndex) Is Nothing Then
                    Cls_OneTableInfo.Cls_TextBox(IntIndex) = New NSDTextBox
                End If

                Call InitControl_OneTextBox(Cls_OneTableInfo, IntIndex, Cmd_Index, _TableNo)

                'タブオーダーの設定
                IsTopCtrl = True

                IsMainTable = False

                ' Seven items map to positions 0 to 6; for example Txt_Cool gets position 2, so it
                ' binds Ctrl_Txt(2), Ctrl_Label(2) and the combo filled at the top of this method.
                Select Case Cmd_Index
                    'No
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_No
                        IntOnePositionIndex = 0
                        Bln_TextBoxEnabled = False

                        '品名
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_HinName
                        IntOnePositionIndex = 1
                        ' HinName is the only Galdenex item passed a non-zero IntTextBoxIndex (2).
                        IntTextBoxIndex = 2

                        'クール
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_Cool
                        IntOnePositionIndex = 2

                        'メモ
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_Memo
                        IntOnePositionIndex = 3
                        Bln_TextBoxEnabled = False

                        '使用区分
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_UseKind
                        IntOnePositionIndex = 4
                        Bln_TextBoxEnabled = False

                        '紐付連番
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_LinkDataParentID
                        IntOnePositionIndex = 5
                        Bln_TextBoxEnabled = False

                        '最終入荷日
                    Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_DataInputLastDay
                        IntOnePositionIndex = 6
                        Bln_TextBoxEnabled = False

                    Case Else
                        ' As above, the first text box item with no listed position ends the whole
                        ' loop.
                        Exit For
                End Select

                With Cls_OneTableInfo.Cls_TextBox(IntIndex)
                    ' Position indexes 0 to 6 must match the layout of NsdG_GALDENEX1; position
                    ' 2 is the combo filled above.
                    .SetTextBox = Me.NsdG_GALDENEX1.Ctrl_Txt(IntOnePositionIndex)
                    .SetLabel = Me.NsdG_GALDENEX1.Ctrl_Label(IntOnePositionIndex)
                    .SetComboBox = Me.NsdG_GALDENEX1.Ctrl_Cmb(IntOnePositionIndex)

                    ' Only HinName and Cool keep Bln_TextBoxEnabled True; No, Memo, UseKind,
                    ' LinkDataParentID and DataInputLastDay are display-only.
                    .SetTextBox.Enabled = Bln_TextBoxEnabled
                End With

                If IsMainTable = True Then
                    Cls_LastInputTextBoxCheck(CYRIBEX_PG_CtrlTableInfo.Table_GoodsGaldenexInfo) = Cls_OneTableInfo.Cls_TextBox(IntIndex).SetTextBox
                End If

                If Not (Ctrl_NewTabOrder Is Nothing) Then
                    Cls_OneTableInfo.Cls_TextBox(IntIndex).AddLabelCtrl(Ctrl_NewTabOrder, False)
                End If

                Call Me.InitControl_TextBox_SetStdInfo(Cls_OneTableInfo.Cls_TextBox(IntIndex))
                ' The buffer helper receives IntTextBoxIndex 2 for HinName and 0 for every other
                ' item.
                Cls_CToBuffer.InitControl_OneTextBoxItem(IntIndex, Cmd_Index, IsTopCtrl, IsWavePercent, IntTextBoxIndex)
                Call Me.InitControl_Button_SetStdInfo(Cls_OneTableInfo.Cls_TextBox(IntIndex))
            Next

            ' With no check box items the array is not resized and this loop is skipped.
            If IntMaxCheckBoxCount >= 1 Then
                'CheckBoxのインスタンスを作成
                ReDim Cls_OneTableInfo.Cls_CheckBox(IntMaxCheckBoxCount - 1)

                For Cmd_Index = Key_Index To IntMaxCount
                    If Cls_TableWrite.Items(Cmd_Index).Int_ControlKind <> CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        Continue For
                    End If

                    IntIndex = Cls_TableCtrlIndex.Items(Cmd_Index)
                    Cls_OneTableInfo.Cls_CheckBox(IntIndex) = New CYRIBEXCheckBox

                    Call InitControl_OneCheckBox(Cls_OneTableInfo, IntIndex, Cmd_Index)

                    Select Case Cmd_Index
                        Case CYRIBEXSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_No

                    End Select

                    ' A check box without caption text is given a border width of 2.
                    If String.IsNullOrEmpty(Cls_OneTableInfo.Cls_CheckBox(IntIndex).SetCheckBox.Text) = True Then
                        Cls_OneTableInfo.Cls_CheckBox(IntIndex).BorderWidth = 2
                    End If

                    If Not (Ctrl_NewTabOrder Is Nothing) Then
                        Cls_OneTableInfo.Cls_CheckBox(IntIndex).AddLabelCtrl(Ctrl_NewTabOrder)
                    End If

                    If Not (Ctrl_OldTabOrder Is Nothing) Then
                        Cls_OneTableInfo.Cls_CheckBox(IntIndex).AddLabelCtrl(Ctrl_OldTabOrder)
                    End If

                    With Cls_OneTableInfo.Cls_CheckBox(IntIndex)
                        If NSDIsNullOrEmpty(.CustomMsg) = False Then
                            ' The suffix is added only to a non-empty message.
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If
                    End With

                    ' Editability of check boxes follows the read-only setting of the item, not
                    ' the Select Case above.
                    Cls_OneTableInfo.Cls_CheckBox(IntIndex).SetCheckBox.Enabled = Not Cls_TableWrite.Items(Cmd_Index).Txt_ReadOnly

                    Call InitControl_CheckBox_SetStdInfo(Cls_OneTableInfo.Cls_CheckBox(IntIndex))

                Next
            End If

            '各種処理用のコントロールインデックスを作成
            Call Me.Set_AddChangeGetTextBox(Cls_OneTableInfo, Cls_AddChangeGetTextBox, Cls_TableCtrlIndex)

            '-----------------------------------------------------------------------------------------------
            '該当するスレッドにジャンプできるコントロールを作成
            If Cls_OneTableInfo.Cls_CtrlMoveInfo Is Nothing Then
                ' Kept when it already exists, so a repeated call does not replace the movement
                ' info.
                Cls_OneTableInfo.Cls_CtrlMoveInfo = New CYRIBEXControlMove.NSD_C_MoveInfo()
                Cls_OneTableInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If

            If Cls_OneTableInfo.Cls_CtrlList Is Nothing Then
                Cls_OneTableInfo.Cls_CtrlList = New ArrayList
            End If

            'コントロール設定用のインターフェース
            Dim Cls_ControlSetting As CYRIBEX_PG_MaintenanceCtrlSettingInfo
            Cls_ControlSetting = New CYRIBEX_PG_MaintenanceCtrlSettingInfo
            Cls_ControlSetting.Cls_DKind = Cls_OneTableInfo

            ' Ends only when InitControl_SetMaintenanceCtrlInfo moves Int_MIndex past IntMaxCount,
            ' since this method never changes it.
            Do While Cls_ControlSetting.Int_MIndex <= IntMaxCount
                Dim Cls_CtrlFieldInfo As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                ' The field settings of item Int_MIndex decide the movement style and skip group.
                Call Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldName(_TableNo, Cls_ControlSetting.Int_MIndex, Cls_CtrlFieldInfo)

                Dim _CtrlStyle As CYRIBEXControlMove.NSD_CM_Ctrl_Style = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                Select Case Cls_CtrlFieldInfo.Int_ControlKind
                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        _CtrlStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        _CtrlStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_CheckBox

                End Select

                Dim Ctrl_Tab As Object = Nothing                 'TabPage

                With Cls_ControlSetting
                    .Int_CStyle = _CtrlStyle
                    .Int_SkipGroupNo = Cls_CtrlFieldInfo.Int_SkipGroupNo

                    .Int_SIndex = .Int_MIndex

                    .Ctrl_TabPage = Ctrl_Tab
                End With

                Call InitControl_SetMaintenanceCtrlInfo(Cls_ControlSetting)
            Loop

            ' Built once all items are registered.
            Cls_OneTableInfo.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception

        Finally
            If Not (Cls_CToBuffer Is Nothing) Then
                ' Disposed whether the Try finished or an exception was caught.
                Cls_CToBuffer.Dispose()
                Cls_CToBuffer = Nothing
            End If
        End Try
    End Sub

End Class
