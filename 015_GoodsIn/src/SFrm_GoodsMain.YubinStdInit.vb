' Builds the goods Yubin input panel on the NsdG_Yubin1 control group and sets the form-wide
' controls it relies on. Init_GoodsYubinInfoControl fills the fixed combo choices, then walks the
' system-table items for the table in two passes, binding each text-box item and then each
' check-box item to an NSDTextBox or NSDCheckBox wrapper held in the table's shared control info.
' It then feeds every item through InitControl_SetMaintenanceCtrlInfo to build the cursor-move
' list and ends with SetSkipList. Init_StdControl creates the shared drop-down button image and
' Init_End_StdControl disposes it. The setup method hands that image to its buffer helper, so
' Init_StdControl has to run first for the helper to receive one.
Option Explicit On

Imports SyneLin
Imports GalteDor

Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

#Region "データ入力画面情報の設定"
    Private Sub Init_GoodsYubinInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)
        ' Declared outside the Try block so the Finally block can still reach and dispose it when
        ' setup fails partway.
        Dim ClsLocal_ControlToBuffer As NSDClass.NSD_ControlToBuffer_Info = Nothing
        Try '
            '************************************************************************
            '  機能： コントロールの内容を設定する
            '  備考：
            '       スタートみたいなもの
            '************************************************************************
            '---------------------------------------------------------------------------
            ' ローカル変数宣言
            '---------------------------------------------------------------------------
            Dim BlnLocal_Change As Boolean                              ' 使用してたらTrue
            Dim ClsLocal_AddChangeGetTextBox() As ArrayList             'Splitした文字列を追加する
            Dim ClsLocal_OneTableInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim ClsLocal_MCSInfo As NSD_PG_MaintenanceCtrlSettingInfo
            Dim ClsLocal_SysTableInputInfo As NSDSystemTableWrite.NSDTableItemInputInfo
            Dim ClsLocal_TableIndexInfo As NSDSystemTableWrite.NSDTableItemIndexInfo
            ' One item index shared by both binding loops; each loop restarts it at Txt_No and
            ' raises it by one per system-table item, whether or not that item is bound.
            Dim GoodsYubinInfo_TextIndex As NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex
            Dim Int_SetIndex As Integer
            Dim Int_MaxItemCount As Integer
            Dim Int_MaxTextCount As Integer
            Dim Int_MaxCheckBoxCount As Integer
            Dim Int_Kind As Integer
            Dim TableNo As NSDSystemTable.TableNo
            Dim Int_RealIndex As Integer
            Dim ObjLocal_ParentControl As Object
            Dim ObjLocal_ParentLabel As Object
            Dim ObjLocal_ParentData As Object
            Dim BlnLocal_Enabled As Boolean
            Dim BlnLocal_SetFocus As Boolean
            Dim BlnLocal_IsTextSize As Boolean
            Dim Int_TextBoxWidth As Integer
            Dim Int_Input_SetIndex As Integer
            Dim ClsLocal_MI_Text As NSDSystemTableWrite.NSD_PG_TableFieldInfo
            Dim MCStyle As NSDControlMove.NSD_CM_Ctrl_Style
            '---------------------------------------------------------------------------
            Int_Kind = 0
            '****************************************************
            '   種類のインデックス設定
            '****************************************************
            TableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)
            '--------------------------------------
            ' 冷蔵区分
            '--------------------------------------
            With NsdG_Yubin1.Ctrl_Cmb(GalteDor.NSDG_Yubin.SyneLinIndex.Combo_Cool)
                ' Clearing first keeps a repeated call from doubling the entries. Each entry's
                ' position is its selected index, so 指定なし is 0, 冷蔵・チルド 1 and 冷凍 2.
                .Items.Clear()
                .Items.Add("指定なし")
                .Items.Add("冷蔵・チルド")
                .Items.Add("冷凍")
            End With
            '--------------------------------------
            ' 廃棄品
            '--------------------------------------
            With NsdG_Yubin1.Ctrl_Cmb(GalteDor.NSDG_Yubin.SyneLinIndex.Combo_Waste)
                ' This and the five yes/no combos below all use the same order, なし at index 0 and
                ' あり at index 1.
                .Items.Clear()
                .Items.Add("なし")
                .Items.Add("あり")
            End With
            '--------------------------------------
            ' 生物
            '--------------------------------------
            With NsdG_Yubin1.Ctrl_Cmb(GalteDor.NSDG_Yubin.SyneLinIndex.Combo_RowMaterials)
                .Items.Clear()
                .Items.Add("なし")
                .Items.Add("あり")
            End With
            '--------------------------------------
            ' BIN
            '--------------------------------------
            With NsdG_Yubin1.Ctrl_Cmb(GalteDor.NSDG_Yubin.SyneLinIndex.Combo_Bin)
                .Items.Clear()
                .Items.Add("なし")
                .Items.Add("あり")
            End With
            '--------------------------------------
            ' 逆様品
            '--------------------------------------
            With NsdG_Yubin1.Ctrl_Cmb(GalteDor.NSDG_Yubin.SyneLinIndex.Combo_UpsideDown)
                .Items.Clear()
                .Items.Add("なし")
                .Items.Add("あり")
            End With
            '--------------------------------------
            ' 下積み
            '--------------------------------------
            With NsdG_Yubin1.Ctrl_Cmb(GalteDor.NSDG_Yubin.SyneLinIndex.Combo_Bellyflop)
                .Items.Clear()
                .Items.Add("なし")
                .Items.Add("あり")
            End With
            '--------------------------------------
            ' 警護要否
            '--------------------------------------
            With NsdG_Yubin1.Ctrl_Cmb(GalteDor.NSDG_Yubin.SyneLinIndex.Combo_Security)
                .Items.Clear()
                .Items.Add("なし")
                .Items.Add("あり")
            End With
            ' The three counts are zeroed before the call, so anything the call leaves in them
            ' starts from zero.
            Int_MaxItemCount = 0
            Int_MaxTextCount = 0
            Int_MaxCheckBoxCount = 0
            ' Int_MaxItemCount is the highest item index and is used as an inclusive bound in all
            ' three loops. Int_MaxTextCount and Int_MaxCheckBoxCount size the wrapper arrays.
            InitControl_GetMaxCount(TableNo, Int_Kind, Int_MaxItemCount, Int_MaxTextCount, Int_MaxCheckBoxCount)
            '0は必要ないのだけど指標関係で
            ReDim ClsLocal_AddChangeGetTextBox(Int_MaxItemCount)
            ' Per-item input settings, such as control kind and read-only flag, for this table and
            ' data kind. They decide which items each loop binds.
            ClsLocal_SysTableInputInfo = ClsPub_SystemTableWrite(TableNo, Int_Kind)
            ' Maps an item index to a slot in Cls_TextBox or Cls_CheckBox. For example, item 5 may
            ' map to text slot 3 when items 1 and 2 are check boxes.
            ClsLocal_TableIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(TableNo, Int_Kind)
            ' This is the table's shared control info inside Cls_MainCtrlInfo, so every wrapper
            ' and list stored below stays there after the method returns.
            ClsLocal_OneTableInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)
            ' ReDim without Preserve replaces the array with all-Nothing slots, 0 to count minus
            ' one. For example, 14 text boxes give slots 0 to 13.
            ReDim ClsLocal_OneTableInfo.Cls_TextBox(Int_MaxTextCount - 1)
            ' The helper gets the table, data kind, shared control info, data file and button
            ' image. InitControl_OneTextBoxItem then uses them for each text item, and it is
            ' disposed in Finally.
            ClsLocal_ControlToBuffer = New NSDClass.NSD_ControlToBuffer_Info
            With ClsLocal_ControlToBuffer
                .SetTableNo = TableNo
                .DataStyleNo = Int_Kind
                .CtrlInfo = ClsLocal_OneTableInfo
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With
            '****************************************************
            ' テキストボックスコントロールの設定
            '****************************************************
            GoodsYubinInfo_TextIndex = NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_No
            Int_RealIndex = 0
            ObjLocal_ParentControl = Nothing
            ObjLocal_ParentLabel = Nothing
            ' Every text item sets focus to True again, so the value here only covers the first
            ' pass.
            BlnLocal_SetFocus = True
            Do
                ' The bound is inclusive. With Int_MaxItemCount = 16, items 0 through 16 are
                ' visited, 17 in all.
                If GoodsYubinInfo_TextIndex > Int_MaxItemCount Then Exit Do
                '----------------------------------
                ' 対象ではないなら
                '----------------------------------
                If ClsLocal_SysTableInputInfo.Items(GoodsYubinInfo_TextIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    GoodsYubinInfo_TextIndex += 1
                    Continue Do
                End If
                Int_TextBoxWidth = 0
                BlnLocal_Enabled = True
                BlnLocal_IsTextSize = False
                ' Creates the per-item list that Set_AddChangeGetTextBox receives after both
                ' loops. Only text-box items get a list; other slots stay Nothing.
                If ClsLocal_AddChangeGetTextBox(GoodsYubinInfo_TextIndex) Is Nothing Then
                    ClsLocal_AddChangeGetTextBox(GoodsYubinInfo_TextIndex) = New ArrayList
                End If
                ' The system-table item number and the wrapper slot differ, so all later access to
                ' the wrapper goes through Int_Input_SetIndex.
                Int_Input_SetIndex = ClsLocal_TableIndexInfo.Items(GoodsYubinInfo_TextIndex)
                ' Right after the ReDim above every slot is Nothing, so a fresh wrapper is created
                ' unless two items map to the same slot.
                If ClsLocal_OneTableInfo.Cls_TextBox(Int_Input_SetIndex) Is Nothing Then
                    ClsLocal_OneTableInfo.Cls_TextBox(Int_Input_SetIndex) = New NSDTextBox
                End If
                ' Sets the wrapper's common behaviour, such as colours, status labels, help key
                ' and table number, before the panel controls are attached.
                InitControl_OneTextBox(ClsLocal_OneTableInfo, Int_Input_SetIndex, GoodsYubinInfo_TextIndex, TableNo)
                BlnLocal_SetFocus = True
                BlnLocal_Change = False
                ' Turns the table's item index into the NsdG_Yubin1 control index. That one index
                ' picks the text box, label and combo at once, so the group's three control arrays
                ' share one numbering.
                Select Case GoodsYubinInfo_TextIndex
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_No              '---------------------------------------------------
                        ' The number field is bound to control index 0 and is display-only.
                        Int_RealIndex = 0
                        BlnLocal_Enabled = False
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_HinBan         '---------------------------------------------------
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Txt_HinBan
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_HinName         '---------------------------------------------------
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Txt_HinName
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Color         '---------------------------------------------------
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Txt_Color
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Size         '---------------------------------------------------
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Txt_Size
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Cool         '---------------------------------------------------
                        ' From here, flag items map to the combo indices filled at the top of the
                        ' method. Their wrappers therefore get the combo filled there together
                        ' with the text box at the same index.
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Combo_Cool
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Waremono         '---------------------------------------------------
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Combo_Waste
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Namamono         '---------------------------------------------------
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Combo_RowMaterials
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Bin        '---------------------------------------------------
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Combo_Bin
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Sakasama        '---------------------------------------------------
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Combo_UpsideDown
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Shitazumi         '---------------------------------------------------
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Combo_Bellyflop
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Security
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Combo_Security
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_Memo         '---------------------------------------------------
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Txt_Memo
                        ' Memo, use kind, link parent ID and last input day are bound but
                        ' disabled, so they show data without accepting typing.
                        BlnLocal_Enabled = False
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_UseKind         '---------------------------------------------------
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Combo_Use
                        BlnLocal_Enabled = False
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_LinkDataParentID              '---------------------------------------------------
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Txt_UriName
                        BlnLocal_Enabled = False
                    Case NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_DataInputLastDay              '---------------------------------------------------
                        Int_RealIndex = NSDG_Yubin.SyneLinIndex.Txt_Date
                        BlnLocal_Enabled = False
                    ' A text-box item not listed above ends the whole loop. Text items after it
                    ' are left unbound, although the check-box pass still runs.
                    Case Else
                        Exit Do
                End Select
                '---------------------------------------------
                ' コントロール設定
                '---------------------------------------------
                With ClsLocal_OneTableInfo.Cls_TextBox(Int_Input_SetIndex)
                    ' The same Int_RealIndex selects all three controls, which ties each label and
                    ' combo to its text box.
                    .SetTextBox = NsdG_Yubin1.Ctrl_Txt(Int_RealIndex)
                    .SetLabel = NsdG_Yubin1.Ctrl_Label(Int_RealIndex)
                    .SetComboBox = NsdG_Yubin1.Ctrl_Cmb(Int_RealIndex)
                    ' Only the text box gets the enabled flag; the label and combo keep their own
                    ' state.
                    .SetTextBox.Enabled = BlnLocal_Enabled
                End With
                If BlnLocal_Change = True Then                              ' ここでパスを与えたらいい
                    Cls_LastInputTextBoxCheck(NSD_PG_CtrlTableInfo.Table_GoodsYubinInfo) = ClsLocal_OneTableInfo.Cls_TextBox(Int_Input_SetIndex).SetTextBox
                End If
                If ObjLocal_ParentControl IsNot Nothing Then            'ラベルがあるやつ(ParentLabelの場合は－１)
                    ClsLocal_OneTableInfo.Cls_TextBox(Int_Input_SetIndex).AddLabelCtrl(ObjLocal_ParentControl, False)
                End If
                '---------------------------------------------------
                ' 標準設定等
                '---------------------------------------------------
                InitControl_TextBox_SetStdInfo(ClsLocal_OneTableInfo.Cls_TextBox(Int_Input_SetIndex))
                ' Per-item setup through the buffer helper, here with focus allowed, no text-size
                ' override and a width of 0.
                ClsLocal_ControlToBuffer.InitControl_OneTextBoxItem(Int_Input_SetIndex, GoodsYubinInfo_TextIndex, BlnLocal_SetFocus, BlnLocal_IsTextSize, Int_TextBoxWidth)
                ' Runs after the standard setup, so button focus handlers are added only when the
                ' wrapper already has a button.
                InitControl_Button_SetStdInfo(ClsLocal_OneTableInfo.Cls_TextBox(Int_Input_SetIndex))
                ' Moving on only after a successful bind; skipped items advance in the branch
                ' above instead.
                GoodsYubinInfo_TextIndex += 1
            Loop
            '*****************************************************************************************
            '    チェックボックスコントロールの設定
            '*****************************************************************************************
            If Int_MaxCheckBoxCount >= 1 Then
                ' Sized to exactly Int_MaxCheckBoxCount slots. With a count of 0 this loop is
                ' skipped and Cls_CheckBox is left as it was.
                ReDim ClsLocal_OneTableInfo.Cls_CheckBox(Int_MaxCheckBoxCount - 1)
                GoodsYubinInfo_TextIndex = NSDSystemTableWrite.NSD_GoodsYubinInfo_TextIndex.Txt_No
                Do
                    If GoodsYubinInfo_TextIndex > Int_MaxItemCount Then Exit Do
                    If ClsLocal_SysTableInputInfo.Items(GoodsYubinInfo_TextIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        GoodsYubinInfo_TextIndex += 1
                        Continue Do
                    End If
                    Int_SetIndex = ClsLocal_TableIndexInfo.Items(GoodsYubinInfo_TextIndex)
                    ' Check boxes always get a new wrapper; there is no reuse check as there is
                    ' for text boxes.
                    ClsLocal_OneTableInfo.Cls_CheckBox(Int_SetIndex) = New NSDCheckBox
                    InitControl_OneCheckBox(ClsLocal_OneTableInfo, Int_SetIndex, GoodsYubinInfo_TextIndex)

                    '--------------------------------------------------------------
                    '   ラベルの設定
                    '--------------------------------------------------------------
                    If String.IsNullOrEmpty(ClsLocal_OneTableInfo.Cls_CheckBox(Int_SetIndex).SetCheckBox.Text) Then
                        ' A check box without caption text gets a border width of 2.
                        ClsLocal_OneTableInfo.Cls_CheckBox(Int_SetIndex).BorderWidth = 2
                    End If
                    If ObjLocal_ParentControl IsNot Nothing Then
                        ClsLocal_OneTableInfo.Cls_CheckBox(Int_SetIndex).AddLabelCtrl(ObjLocal_ParentControl)
                    End If
                    If ObjLocal_ParentLabel IsNot Nothing Then
                        ClsLocal_OneTableInfo.Cls_CheckBox(Int_SetIndex).AddLabelCtrl(ObjLocal_ParentLabel)
                    End If
                    With ClsLocal_OneTableInfo.Cls_CheckBox(Int_SetIndex)
                        ' The sentence suffix is added only to a non-empty message, giving text of
                        ' the form "<message>の場合はチェックを付けます。"; an empty message stays empty.
                        If Not NSDIsNullOrEmpty(.CustomMsg) Then
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If
                    End With
                    ' The check box is enabled exactly when the item's Txt_ReadOnly setting is
                    ' False.
                    ClsLocal_OneTableInfo.Cls_CheckBox(Int_SetIndex).SetCheckBox.Enabled = Not (ClsLocal_SysTableInputInfo.Items(GoodsYubinInfo_TextIndex).Txt_ReadOnly)
                    InitControl_CheckBox_SetStdInfo(ClsLocal_OneTableInfo.Cls_CheckBox(Int_SetIndex))
                    GoodsYubinInfo_TextIndex += 1
                Loop
            End If
            '********************************************************************************************************************
            '  どうしてもコンボボックスに入れ替えが必要なのでテキストボックスの入れ替え用
            '********************************************************************************************************************
            Set_AddChangeGetTextBox(ClsLocal_OneTableInfo, ClsLocal_AddChangeGetTextBox, ClsLocal_TableIndexInfo)
            '----------------------------------------------------
            ' 標準設定
            '----------------------------------------------------
            If ClsLocal_OneTableInfo.Cls_CtrlMoveInfo Is Nothing Then
                ' MultilineMoveUpDown is set only when the move info is created here; an existing
                ' move info keeps its own setting.
                ClsLocal_OneTableInfo.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                ClsLocal_OneTableInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If
            If ClsLocal_OneTableInfo.Cls_CtrlList Is Nothing Then
                ClsLocal_OneTableInfo.Cls_CtrlList = New ArrayList
            End If
            '************************************************************
            ' コントロール移動情報の設定
            '************************************************************
            ClsLocal_MCSInfo = New NSD_PG_MaintenanceCtrlSettingInfo
            ' Int_MIndex starts at whatever the new settings object holds. Int_TxtBoxIndex and
            ' Int_CheckBoxIndex are separate counters that the handler advances as it binds each
            ' kind.
            ClsLocal_MCSInfo.Cls_DKind = ClsLocal_OneTableInfo
            ObjLocal_ParentData = Nothing
            Do
                ' Ends the loop because InitControl_SetMaintenanceCtrlInfo raises Int_MIndex in
                ' its Finally block. Without that step the loop would never finish.
                If ClsLocal_MCSInfo.Int_MIndex > Int_MaxItemCount Then Exit Do                  ' 最大数を越えていれば終了
                ClsLocal_MI_Text = Nothing
                ' Field info is looked up by item index, and its control kind decides which
                ' wrapper array the handler reads next.
                ClsPub_SystemTableWrite.GetTableFieldName(TableNo, ClsLocal_MCSInfo.Int_MIndex, ClsLocal_MI_Text)
                ' Any kind other than check box is treated as a text box.
                MCStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                Select Case ClsLocal_MI_Text.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        MCStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        MCStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select
                ObjLocal_ParentData = Nothing
                With ClsLocal_MCSInfo
                    .Int_CStyle = MCStyle
                    .Int_SkipGroupNo = ClsLocal_MI_Text.Int_SkipGroupNo
                    ' The item index is also stored as the move item's SIndexNo.
                    .Int_SIndex = ClsLocal_MCSInfo.Int_MIndex
                    ' No tab page is used on this panel, so every move item gets Nothing.
                    .Ctrl_TabPage = ObjLocal_ParentData
                End With
                ' Adds one move entry and links the wrapper to its field info. Text and check
                ' items are paired in item order: items text, text, check, text give
                ' Cls_TextBox(0), (1), Cls_CheckBox(0), Cls_TextBox(2).
                InitControl_SetMaintenanceCtrlInfo(ClsLocal_MCSInfo)
            Loop
            ' Built only after every control has been added, so the skip groups cover the whole
            ' panel.
            ClsLocal_OneTableInfo.Cls_CtrlMoveInfo.SetSkipList()                            ' スキップリストを作成
        Catch ex As Exception
        Finally
            If ClsLocal_ControlToBuffer IsNot Nothing Then
                ' Runs whether setup succeeded or threw, so the helper is never left undisposed.
                ClsLocal_ControlToBuffer.Dispose()
                ClsLocal_ControlToBuffer = Nothing
            End If
        End Try
    End Sub
    Private Sub Init_PBInfoControl()
        '************************************************************************
        '  機能： コントロールの内容を設定する
        '************************************************************************
    End Sub
#End Region
#Region "共通情報の初期化"
    Private Sub Init_StdControl()
        Try
            ' Clears both status labels so no earlier message shows when the form opens.
            ToolStripStatusLabel1.Text = Nothing
            ToolStripStatusLabel2.Text = Nothing
            ' The image is created once and kept in the field. Later calls reuse it until
            ' Init_End_StdControl disposes it.
            If Cls_DropDownComboButtonImage Is Nothing Then
                Dim ClsLocal_ControlInfo As New NSDClass.NSD_ControlInfo
                Cls_DropDownComboButtonImage = ClsLocal_ControlInfo.GetDropDownComboButtonImage
                ClsLocal_ControlInfo = Nothing
            End If
            '---------------------------------------------------
            ' コンボボタンイメージの設定
            '---------------------------------------------------
            If Cls_DropDownComboButtonImage IsNot Nothing Then

                ' The button gets a clone, so disposing the shared image in Init_End_StdControl
                ' does not affect the image the button shows.
                Btn_HelpList.BackgroundImage = Cls_DropDownComboButtonImage.Clone
            End If
            '----------------------------------------------------------------------------------
            ' 表示データ内容設定
            '----------------------------------------------------------------------------------
            NUD_DispData.ForeColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor
            '-----------------------------------------------------------------------------
            ' ヘルプ基になるメニューの情報を初期化
            '-----------------------------------------------------------------------------
            If Cls_HelpLabelList Is Nothing Then
                ' Created only when missing, so entries already in the list survive a second call.
                Cls_HelpLabelList = New ArrayList
            End If
            '----------------------------------------------------------------------------------
            '　テキストボックスコントロールの標準化
            '----------------------------------------------------------------------------------
            TSMI_InputTxtSize_01.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
            ' Each size menu item carries its text-size value in Tag, in order from normal through
            ' SIZE_05.
            TSMI_InputTxtSize_02.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01
            TSMI_InputTxtSize_03.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02
            TSMI_InputTxtSize_04.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03
            TSMI_InputTxtSize_05.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04
            TSMI_InputTxtSize_06.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05
            '----------------------------------------------------------------------------------
            '　テキストボックスコントロールの標準化
            '----------------------------------------------------------------------------------
            TSMI_Size_Normal.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
            ' The three display-size menu items carry their control-state style, normal, middle or
            ' large, in Tag.
            TSMI_Size_Middle.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
            TSMI_Size_Large.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Init_End_StdControl()
        Try
            If Cls_DropDownComboButtonImage IsNot Nothing Then
                ' Setting the field to Nothing lets Init_StdControl build a new image on its next
                ' call.
                Cls_DropDownComboButtonImage.Dispose()
                Cls_DropDownComboButtonImage = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Init_UseComboBox(ByRef ClsRef_Cmb As ComboBox)
        ' ************************************************************************
        '    機能： インサートの時に
        ' 
        '    返り： なし
        ' ************************************************************************
        ' 
        Try
            '----------------------------------------------------
            ' コンボボックスの内容設定
            '----------------------------------------------------
            With ClsRef_Cmb
                .Items.Clear()
                ' Each entry pairs display text with a data-use kind, so the selection gives a
                ' typed value rather than a string.
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("使用中", NSDDataFile.NSD_DATA_USE_KIND.USE_OK))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("停止中", NSDDataFile.NSD_DATA_USE_KIND.USE_STOP))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("削除", NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE))
                ' Defaults to the first entry, 使用中 (use OK). Any SelectedIndexChanged handler
                ' already attached will fire here.
                .SelectedIndex = 0
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "コントロール標準処理"
    Private Sub InitControl_ComboBox(ByRef ClsRef_Cmb As ComboBox, ByRef ClsRef_ParentBColorChange As Object, ByRef ClsRef_TabControl As Object)
        Try

            If Cls_CmbBoxList Is Nothing Then
                Cls_CmbBoxList = New ArrayList
            End If
            ' The list is created on first use and each call appends an entry, so registering the
            ' same combo twice stores it twice.
            Cls_CmbBoxList.Add(New NSDClass.NSD_Combobox_Info(ClsRef_Cmb, ClsRef_ParentBColorChange, ClsRef_TabControl))
            ' Handlers are added on every call; a combo registered twice would run each handler
            ' twice per event.
            AddHandler ClsRef_Cmb.GotFocus, AddressOf Cmb_GotFocus
            AddHandler ClsRef_Cmb.LostFocus, AddressOf Cmb_LostFocus
            AddHandler ClsRef_Cmb.SelectedIndexChanged, AddressOf Cmb_SelectedIndexChanged
            AddHandler ClsRef_Cmb.KeyDown, AddressOf Cmb_KeyDown

        Catch ex As Exception

        End Try
    End Sub

    Private Sub InitControl_TextBox_SetStdInfo(ByRef ClsRef_TextBox As NSDTextBox)
        Dim Int_Txt As Integer
        Dim ClsLocal_WriteButtonInfo As NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo
        Dim ClsLocal_FromRunInfo As NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo
        Try
            With ClsRef_TextBox
                ' The text is cleared only when the wrapper asks for initialization; otherwise
                ' text already in the box stays.
                If .TextInitialize = True Then                                          ' 初期化指定
                    .SetTextBox.Text = Nothing
                End If
                ' Focus and text colours come from the client's system colour settings, while the
                ' lost-focus background is fixed to white below.
                .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor
                If .SetLabel IsNot Nothing Then
                    .SetLabel.ForeColor = Color.Black '
                End If
                If .LabelCtrlList IsNot Nothing Then
                    For Int_Txt = 0 To .LabelCtrlList.Count - 1
                        .LabelCtrl(Int_Txt).ForeColor = Color.Black                                      ' 
                    Next                                                                                ' ********** Ver1.40 Update **********
                End If
                If .SetTextBox.ReadOnly = True Then
                    ' RGB builds an OLE colour value and FromOle turns it into a Color, giving
                    ' read-only boxes a light grey background and editable boxes white.
                    .SetTextBox.BackColor = ColorTranslator.FromOle(RGB(241, 241, 241))
                Else
                    .SetTextBox.BackColor = Color.White                                  '
                End If
                .LostFocusColor = Color.White
                ' The form's font rate is passed to the wrapper, and LostFocusSizeReturn is set to
                ' True.
                .FontSizeRate = SngCls_FontRate
                .LostFocusSizeReturn = True
                ' Both wrapper events and the inner TextBox KeyDown are hooked on each call, so
                ' calling this twice for one wrapper duplicates every handler.
                AddHandler .Event_TextGotFocus, AddressOf TextBox_GotFocus
                AddHandler .SetTextBox.KeyDown, AddressOf TextBox_KeyDown
                AddHandler .Event_TextPreviewKeyDown, AddressOf TextPreviewKeyDown
                AddHandler .Event_TextLostFocus, AddressOf TextBox_LostFocus
                AddHandler .Event_TextPreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                '----------------------------------------------------
                '   ボタンを結び付けた呼び出し設定
                '---------------------------------------------------
                If .SetOtherFormObject IsNot Nothing Then
                    ' Only text boxes linked to another form get a button link. The target table
                    ' number and this wrapper are packed into a write-button info object.
                    ClsLocal_FromRunInfo = .SetOtherFormObject
                    ClsLocal_WriteButtonInfo = New NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo
                    ClsLocal_WriteButtonInfo.Int_TableNo = ClsLocal_FromRunInfo.Int_Form_TableNo
                    ClsLocal_WriteButtonInfo.Cls_TextBox = ClsRef_TextBox
                    If ClsLocal_FromRunInfo.Cls_Button IsNot Nothing Then
                        ' The info goes in the button's Tag, so FromShow_Button_Click can recover
                        ' the table and text box from the sender.
                        ClsLocal_FromRunInfo.Cls_Button.Tag = ClsLocal_WriteButtonInfo
                        AddHandler ClsLocal_FromRunInfo.Cls_Button.Click, AddressOf FromShow_Button_Click
                    End If
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
    Private Sub InitControl_CheckBox_SetStdInfo(ByRef ClsRef_CheckBox As NSDCheckBox)
        Dim Int_Txt As Integer
        Try
            With ClsRef_CheckBox
                .SetCheckBox.Checked = False                                            ' 目的は文字の位置を設定する
                If .SetCheckBox IsNot Nothing Then
                    .SetCheckBox.ForeColor = Color.Black
                End If
                If .SetLabel IsNot Nothing Then
                    .SetLabel.ForeColor = Color.Black '
                End If
                If .LabelCtrlList IsNot Nothing Then
                    For Int_Txt = 0 To .LabelCtrlList.Count - 1
                        .LabelCtrl(Int_Txt).ForeColor = Color.Black                                      ' 
                    Next
                End If
                ' Check-box focus, change and validation events go to the form's shared handlers.
                AddHandler .Event_CheckBoxGotFocus, AddressOf CheckBox_GotFocus
                AddHandler .Event_CheckBoxCheckedChanged, AddressOf CheckBox_CheckedChanged
                AddHandler .Event_CheckBoxValidated, AddressOf CheckBox_Validated
            End With
        Catch ex As Exception

        End Try
    End Sub
    Private Sub InitControl_SetMaintenanceCtrlInfo(ByRef ClsRef_DCSI As NSD_PG_MaintenanceCtrlSettingInfo)
        Dim ClsLocal_CM_Item As NSDControlMove.NSD_CM_ItemInfo                   ' 情報設定
        Dim ClsLocal_TextBoxFieldInfo As NSD_PG_Text_MaintenanceInfo                 ' 情報設定
        Try
            With ClsRef_DCSI
                Select Case .Int_CStyle
                    Case NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                        ' A text wrapper with no bound TextBox is skipped entirely: no move entry,
                        ' no list entry, and Int_TxtBoxIndex is not advanced.
                        If .Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex).SetTextBox Is Nothing Then Exit Select
                        ' The move item holds the control, its style, its item index, the flags
                        ' True and False, and the tab page.
                        ClsLocal_CM_Item = New NSDControlMove.NSD_CM_ItemInfo(.Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex).SetTextBox, .Int_CStyle, .Int_MIndex, True, False, .Ctrl_TabPage) '
                        ClsLocal_CM_Item.SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo
                        ClsLocal_CM_Item.SIndexNo = ClsRef_DCSI.Int_SIndex
                        .Cls_DKind.Cls_CtrlMoveInfo.AddControl(ClsLocal_CM_Item) '
                        '-----------------------------------------------------------------------------------------
                        '   単体の情報設定
                        '-----------------------------------------------------------------------------------------
                        ClsLocal_TextBoxFieldInfo = New NSD_PG_Text_MaintenanceInfo
                        ClsLocal_TextBoxFieldInfo.Int_TextIndex = .Int_TxtBoxIndex
                        ClsLocal_TextBoxFieldInfo.Int_ItemIndex = .Int_MIndex
                        ClsLocal_TextBoxFieldInfo.Int_CtrlStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
                        ' The field info shares the table's text-box list and control list by
                        ' reference, so later additions to Cls_CtrlList are visible through every
                        ' field info.
                        ClsLocal_TextBoxFieldInfo.Cls_TextList = .Cls_DKind.Cls_TextBoxList
                        .Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex).SetObject = ClsLocal_TextBoxFieldInfo
                        ' Cls_CtrlList grows by one entry per bound control, in item order.
                        .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex)) '
                        ClsLocal_TextBoxFieldInfo.Cls_CtrlList = .Cls_DKind.Cls_CtrlList
                        ' Raised only after a successful bind, so the next text-box item takes the
                        ' next wrapper slot.
                        .Int_TxtBoxIndex += 1
                    Case NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                        ClsLocal_CM_Item = New NSDControlMove.NSD_CM_ItemInfo(.Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetCheckBox, .Int_CStyle, .Int_MIndex, True, False, .Ctrl_TabPage) '
                        ClsLocal_CM_Item.SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo
                        ClsLocal_CM_Item.SIndexNo = ClsRef_DCSI.Int_SIndex
                        .Cls_DKind.Cls_CtrlMoveInfo.AddControl(ClsLocal_CM_Item) '
                        '-----------------------------------------------------------------------------------------
                        '   単体の情報設定
                        '-----------------------------------------------------------------------------------------
                        ClsLocal_TextBoxFieldInfo = New NSD_PG_Text_MaintenanceInfo
                        ' Check boxes have no text slot, so -1 marks the text index as unused and
                        ' the text list is left as Nothing.
                        ClsLocal_TextBoxFieldInfo.Int_TextIndex = -1
                        ClsLocal_TextBoxFieldInfo.Int_ItemIndex = .Int_MIndex
                        ClsLocal_TextBoxFieldInfo.Int_CtrlStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_CheckBox
                        ClsLocal_TextBoxFieldInfo.Cls_TextList = Nothing
                        .Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetObject = ClsLocal_TextBoxFieldInfo
                        .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex)) '
                        ClsLocal_TextBoxFieldInfo.Cls_CtrlList = .Cls_DKind.Cls_CtrlList
                        .Int_CheckBoxIndex += 1
                    Case Else
                        ' Other styles add a Nothing entry and leave both counters unchanged.
                        .Cls_DKind.Cls_CtrlList.Add(Nothing) '
                End Select
            End With
        Catch ex As Exception

        Finally
            ' Done in Finally so the item index moves on even when binding throws. The calling
            ' loop depends on this to reach its end.
            ClsRef_DCSI.Int_MIndex += 1
        End Try
    End Sub
#End Region
#Region "汎用関数"
    Private Sub InitControl_Button_SetStdInfo(ByRef ClsRef_TextBox As NSDTextBox)
        Try
            With ClsRef_TextBox

                ' Focus handlers are attached only for wrappers that have a button.
                If .SetButton IsNot Nothing Then
                    AddHandler .Event_ButtonGotFocus, AddressOf Button_GotFocus
                    AddHandler .Event_ButtonLostFocus, AddressOf Button_LostFocus
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
    Private Sub InitControl_OneTextBox(ByRef ClsRef_CtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_Index As Integer, ByVal IntVal_TableNo As NSDSystemTable.TableNo)
        Try
            With ClsRef_CtrlInfo.Cls_TextBox(IntVal_SetIndex)
                ' Setting GotFocusSelectedText, BackColorChange and LabelColorChange to True
                ' enables selected-text focus behaviour and colour changes for both the box and
                ' its label.
                .GotFocusSelectedText = True
                .BackColorChange = True 'Ver2.03 Update '背景色チェンジフラグ
                .LabelColorChange = True                                                             ' ********** Ver1.40 Add **********
                .SetToolStripStatusLabel = ToolStripStatusLabel1
                .SetToolStripStatusLabel2 = ToolStripStatusLabel2
                .InputTextChangeWidth = True
                ' The input text size and help key come from the client settings, so every text
                ' box on the panel uses the same values.
                .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                .IndexNo = IntVal_Index
                .HelpOnKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                .IME_KanaFilePath = StrCls_IME_KanaFilePath
                ' An existing TableInfo is kept and only its table number is overwritten; a
                ' missing one is created first.
                If .TableInfo Is Nothing Then .TableInfo = New NSD_PG_CtrlInfo.NSD_PG_TableInfo
                Dim ClsLocal_PG_TaleInfo As NSD_PG_CtrlInfo.NSD_PG_TableInfo = CType(.TableInfo, NSD_PG_CtrlInfo.NSD_PG_TableInfo)
                ClsLocal_PG_TaleInfo.TableNo = IntVal_TableNo
                ClsLocal_PG_TaleInfo = Nothing
                ' A back-reference to the owning table info, which the wrapper can reach from its
                ' own events.
                .ParentInfo = ClsRef_CtrlInfo
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
