' Initialization helpers for the customer form. They clear the status labels, cache a dropdown
' button image and tag menu items with size values. They fill a usage combo box, register combo
' boxes and wire focus and key handlers. They push system colors and sizes into the custom text
' and check box wrappers, and record maintenance controls in move and control lists. They also
' build the read/write descriptor for the customer common table and each linked table the company
' has enabled. The cached image is shared state: Init_StdControl creates it and
' Init_End_StdControl must run later to dispose it. Each method wraps its body in a Try with an
' empty Catch, so a failure stops that method quietly and keeps the steps it already applied.
Option Strict On
Option Explicit On

Imports System.Convert
Imports SyneLin.CYRIBEXTextBox
Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 全体的のコントロール初期化
    ''' </summary>
    Private Sub Init_StdControl()
        Try
            ' Both status labels start empty. InitControl_OneTextBox and InitControl_OneCheckBox
            ' hand these same two labels to every wrapper, so all controls write into one shared
            ' pair.
            ToolStripStatusLabel1.Text = Nothing
            ToolStripStatusLabel2.Text = Nothing

            ' The image is fetched only while the cache is empty. Repeated calls reuse it until
            ' Init_End_StdControl disposes it and sets the field back to Nothing.
            If Cls_DropDownComboButtonImage Is Nothing Then
                Dim ClsDropDownComboButtonImage As New CYRIBEXClass.NSD_ControlInfo
                Cls_DropDownComboButtonImage = ClsDropDownComboButtonImage.GetDropDownComboButtonImage
                ClsDropDownComboButtonImage = Nothing
            End If
            ' The cache is checked again after the fetch. If it is still empty, the button keeps
            ' whatever background it already had instead of failing.
            If Cls_DropDownComboButtonImage IsNot Nothing Then
                ' The button gets its own copy from Image.Clone. Disposing the cached image in
                ' Init_End_StdControl therefore leaves the button's background intact.
                Btn_HelpList.BackgroundImage = CType(Cls_DropDownComboButtonImage.Clone(), System.Drawing.Image)
            End If
            ' The text color comes from the client's system color settings, the same source the
            ' text box wrappers use below.
            NUD_DispData.ForeColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor
            ' The list is created only when absent, so entries added before a repeated call are
            ' kept.
            If Cls_HelpLabelList Is Nothing Then
                Cls_HelpLabelList = New ArrayList
            End If

            'TextBoxのサイズ変更用
            TSMI_InputTxtSize_01.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
            ' Each of the six menu items carries its text size value in Tag, so the selected size
            ' can be read back from the clicked item itself. Item 01 maps to SIZE_NORMAL and items
            ' 02 to 06 map to SIZE_01 to SIZE_05.
            TSMI_InputTxtSize_02.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_01
            TSMI_InputTxtSize_03.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_02
            TSMI_InputTxtSize_04.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_03
            TSMI_InputTxtSize_05.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_04
            TSMI_InputTxtSize_06.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_05

            'Help-Size変更用
            TSMI_Size_Normal.Tag = CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
            ' The three help-size items use the same scheme with the normal, middle and large
            ' control state styles.
            TSMI_Size_Middle.Tag = CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
            TSMI_Size_Large.Tag = CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE
        Catch ex As Exception
        End Try
    End Sub

    '''<summary>
    ''' 全体的のコントロール初期化の終了しました
    '''</summary>
    ''' <remarks>全体的のコントロール初期化の終了しました</remarks>
    Private Sub Init_End_StdControl()
        Try
            ' Run this only after Init_StdControl. The cached image is disposed and cleared, so a
            ' later Init_StdControl fetches a new one, while Btn_HelpList keeps its clone.
            If Cls_DropDownComboButtonImage IsNot Nothing Then
                Cls_DropDownComboButtonImage.Dispose()
                Cls_DropDownComboButtonImage = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    '''<summary>
    ''' 引数で受け取ったコンボボックスの項目を使中、停止中、削除と使用区分に該当する項目を入れる
    ''' </summary>
    Private Sub Init_UseComboBox(ByRef ClsRef_Cmb As ComboBox)
        Try
            ' The list is cleared first, so calling this again never duplicates the three entries.
            ' Each entry pairs display text with a use-kind value, and the add order fixes the
            ' indexes: 0 is USE_OK, 1 is USE_STOP and 2 is USE_DELETE.
            With ClsRef_Cmb
                'コンボボックスに使用区分のリストを掛ける
                .Items.Clear()
                .Items.Add(New CYRIBEX_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("使用中", CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK))
                .Items.Add(New CYRIBEX_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("停止中", CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_STOP))
                .Items.Add(New CYRIBEX_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("削除", CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_DELETE))
                ' Selecting index 0 makes USE_OK the default. In Windows Forms, changing
                ' SelectedIndex raises SelectedIndexChanged, so if InitControl_ComboBox already
                ' wired this box, Cmb_SelectedIndexChanged runs here.
                .SelectedIndex = 0
            End With
        Catch ex As Exception
        End Try
    End Sub

#Region "コントロール初期化用（コンボボックス）"

    ''' <summary>
    ''' コンボボックスのイベントを設定する
    ''' </summary>
    ''' <param name="ClsRef_Cmb">対象のコンボボックス</param>
    ''' <param name="ClsRef_ParentBColorChange">親に対してバックカラーの変更を反映する</param>
    ''' <param name="ClsRef_TabControl">コンボボックスのタブコントロール指定</param>
    ''' <remarks>一般コントロール用のイベントはここに書きして</remarks>
    Private Sub InitControl_ComboBox(ByRef ClsRef_Cmb As ComboBox,
                                     ByRef ClsRef_ParentBColorChange As Object,
                                     ByRef ClsRef_TabControl As Object)
        Try
            ' The registry list is created on first use and then shared by every combo box
            ' registered through this method.
            If Cls_CmbBoxList Is Nothing Then
                Cls_CmbBoxList = New ArrayList
            End If
            ' Each call appends one info record holding the combo box, the control whose back
            ' color follows it and its tab control. Registering the same box twice adds a second
            ' record and attaches every handler twice, so each event would then run its handler
            ' twice.
            Cls_CmbBoxList.Add(New CYRIBEXClass.NSD_Combobox_Info(ClsRef_Cmb, ClsRef_ParentBColorChange, ClsRef_TabControl))
            AddHandler ClsRef_Cmb.GotFocus, AddressOf Cmb_GotFocus
            AddHandler ClsRef_Cmb.LostFocus, AddressOf Cmb_LostFocus
            AddHandler ClsRef_Cmb.SelectedIndexChanged, AddressOf Cmb_SelectedIndexChanged
            AddHandler ClsRef_Cmb.KeyDown, AddressOf Cmb_KeyDown
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "コントロール初期化用（テキストボックス）"
    ''' <summary>
    ''' テキストボックスコントロールの初期化
    ''' </summary>
    Private Sub InitControl_TextBox_SetStdInfo(ByRef ClsRef_TextBox As CYRIBEXTextBox)
        Try
            With ClsRef_TextBox

                ' The text is cleared only when the wrapper's TextInitialize flag is set.
                ' Otherwise any designer or preset text survives.
                If .TextInitialize = True Then
                    .SetTextBox.Text = Nothing
                End If

                ' Focus colors for the text, its title label and an attached combo box all come
                ' from the client's system color settings. The plain text color comes from the
                ' same source.
                .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor
                ' The main label and every label in LabelCtrlList are reset to black. The loop
                ' runs from 0 to Count - 1, so an empty list skips it and a missing list is
                ' guarded by the check above.
                If .SetLabel IsNot Nothing Then
                    .SetLabel.ForeColor = System.Drawing.Color.Black
                End If
                If .LabelCtrlList IsNot Nothing Then
                    Dim IntLoopCnt As Integer
                    For IntLoopCnt = 0 To (.LabelCtrlList.Count - 1)
                        .LabelCtrl(IntLoopCnt).ForeColor = System.Drawing.Color.Black
                    Next
                End If
                ' ReadOnly must already be set before this call for the color to match. A
                ' read-only box gets a light grey of RGB 241,241,241, and an editable one gets
                ' white.
                If .SetTextBox.ReadOnly Then
                    .SetTextBox.BackColor = Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
                Else
                    .SetTextBox.BackColor = System.Drawing.Color.White
                End If
                ' The unfocused color is always white, even for a read-only box whose starting
                ' back color was grey.
                .LostFocusColor = System.Drawing.Color.White

                ' SngCls_FontRate is a form-level scale factor applied to the wrapper's font.
                ' LostFocusSizeReturn asks the wrapper to restore its size when focus leaves.
                .FontSizeRate = SngCls_FontRate
                .LostFocusSizeReturn = True

                ' The inner TextBox's own KeyDown is wired directly, while focus and preview-key
                ' events go through the wrapper's events. Event_TextPreviewKeyDown gets two
                ' handlers, TextPreviewKeyDown and TextBox_PreviewKeyDown, and both run on every
                ' preview key.
                AddHandler .Event_TextGotFocus, AddressOf TextBox_GotFocus
                AddHandler .SetTextBox.KeyDown, AddressOf TextBox_KeyDown
                AddHandler .Event_TextPreviewKeyDown, AddressOf TextPreviewKeyDown
                AddHandler .Event_TextLostFocus, AddressOf TextBox_LostFocus
                AddHandler .Event_TextPreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                ' SetOtherFormObject must hold an NSD_PG_OtherFormRunInfo, or DirectCast throws.
                ' The empty Catch then ends the method with the handlers above already attached.
                If Not (.SetOtherFormObject Is Nothing) Then
                    Dim TblFrmInfo As CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo = DirectCast(.SetOtherFormObject, CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo)
                    ' The write-button info bundles the form's table number with this text box.
                    ' Storing it in the button's Tag lets the click handler attached next find
                    ' which table and box the button belongs to.
                    Dim ClsWriteButtonInfo As CYRIBEX_PG_CtrlInfo.NSD_PG_WriteButtonInfo = New CYRIBEX_PG_CtrlInfo.NSD_PG_WriteButtonInfo
                    ClsWriteButtonInfo.Int_TableNo = TblFrmInfo.Int_Form_TableNo
                    ' CType converts the wrapper to NSDTextBox. This only works when the passed
                    ' wrapper can be converted to that type.
                    ClsWriteButtonInfo.Cls_TextBox = CType(ClsRef_TextBox, NSDTextBox)
                    ' Without a button on the other-form info, nothing is tagged or wired. The
                    ' write-button info built above is then simply dropped.
                    If Not TblFrmInfo.Cls_Button Is Nothing Then
                        TblFrmInfo.Cls_Button.Tag = ClsWriteButtonInfo
                        AddHandler TblFrmInfo.Cls_Button.Click, AddressOf FromShow_Button_Click
                    End If
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "コントロール初期化用（チェックボックス）"
    ''' <summary>
    ''' チェックボックスコントロールの初期化
    ''' </summary>
    Private Sub InitControl_CheckBox_SetStdInfo(ByRef ClsRef_CheckBox As CYRIBEXCheckBox)
        Try
            With ClsRef_CheckBox
                ' Every check box starts unchecked, and its box, main label and each linked label
                ' are reset to black text.
                .SetCheckBox.Checked = False
                If .SetCheckBox IsNot Nothing Then
                    .SetCheckBox.ForeColor = System.Drawing.Color.Black
                End If
                If .SetLabel IsNot Nothing Then
                    .SetLabel.ForeColor = System.Drawing.Color.Black
                End If
                If .LabelCtrlList IsNot Nothing Then
                    Dim IntLoopCnt As Integer
                    For IntLoopCnt = 0 To (.LabelCtrlList.Count - 1)
                        .Label(IntLoopCnt).ForeColor = System.Drawing.Color.Black
                    Next
                End If
                ' Focus, checked-change and validation are handled through the wrapper's events
                ' rather than the inner CheckBox's events.
                AddHandler .Event_CheckBoxGotFocus, AddressOf CheckBox_GotFocus
                AddHandler .Event_CheckBoxCheckedChanged, AddressOf CheckBox_CheckedChanged
                AddHandler .Event_CheckBoxValidated, AddressOf CheckBox_Validated
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "コントロール初期化用（保守用）"
    ''' <summary>
    '''保守用コントロールに初期情報を設定する
    ''' </summary>
    ''' <param name="ClsRef_DCSI">コントロールを検索する情報</param>
    Private Sub InitControl_SetMaintenanceCtrlInfo(ByRef ClsRef_DCSI As CYRIBEX_PG_MaintenanceCtrlSettingInfo)
        Try
            With ClsRef_DCSI
                ' Int_CStyle selects the branch. A text box style uses the next unused text box, a
                ' check box style uses the next unused check box, and any other style only
                ' reserves a slot. The indexes advanced here are read back by the caller through
                ' the ByRef parameter.
                Select Case .Int_CStyle
                    Case CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                        Dim ClsItemInfo As CYRIBEXControlMove.NSD_CM_ItemInfo
                        ' The move item links the control to maintenance item Int_MIndex and its
                        ' tab page. It is registered with Cls_CtrlMoveInfo together with the skip
                        ' group and S index copied from the settings.
                        ClsItemInfo = New CYRIBEXControlMove.NSD_CM_ItemInfo((.Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex).SetTextBox), .Int_CStyle, .Int_MIndex, True, False, .Ctrl_TabPage)
                        ClsItemInfo.SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo
                        ClsItemInfo.SIndexNo = ClsRef_DCSI.Int_SIndex
                        .Cls_DKind.Cls_CtrlMoveInfo.AddControl(ClsItemInfo)
                        ' The maintenance info records which text box and item this is, plus the
                        ' shared text list. It is attached to the box through SetObject, so code
                        ' holding only the box can reach it.
                        Dim ClsPGTexboxMITI As New CYRIBEX_PG_Text_MaintenanceInfo
                        ClsPGTexboxMITI.Int_TextIndex = .Int_TxtBoxIndex
                        ClsPGTexboxMITI.Int_ItemIndex = .Int_MIndex
                        ClsPGTexboxMITI.Int_CtrlStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
                        ClsPGTexboxMITI.Cls_TextList = .Cls_DKind.Cls_TextBoxList
                        .Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex).SetObject = ClsPGTexboxMITI
                        ' Cls_CtrlList gains exactly one entry per call, and the maintenance info
                        ' keeps a reference to that same list rather than a copy.
                        .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex))
                        ClsPGTexboxMITI.Cls_CtrlList = .Cls_DKind.Cls_CtrlList
                        ' The text box counter advances only in this branch. Example: styles
                        ' TextBox, CheckBox, other, TextBox starting from zero use text box 0 for
                        ' item 0, check box 0 for item 1, Nothing for item 2 and text box 1 for
                        ' item 3.
                        .Int_TxtBoxIndex += 1

                    Case CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                        Dim ClsItemInfo As CYRIBEXControlMove.NSD_CM_ItemInfo
                        ClsItemInfo = New CYRIBEXControlMove.NSD_CM_ItemInfo((.Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetCheckBox), .Int_CStyle, .Int_MIndex, True, False, .Ctrl_TabPage)
                        ClsItemInfo.SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo
                        ClsItemInfo.SIndexNo = ClsRef_DCSI.Int_SIndex
                        .Cls_DKind.Cls_CtrlMoveInfo.AddControl(ClsItemInfo)
                        Dim ClsPGTexboxMITI As New CYRIBEX_PG_Text_MaintenanceInfo
                        ' A check box has no text box index or text list, so -1 and Nothing mark
                        ' those as absent.
                        ClsPGTexboxMITI.Int_TextIndex = -1
                        ClsPGTexboxMITI.Int_ItemIndex = .Int_MIndex
                        ClsPGTexboxMITI.Int_CtrlStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_CheckBox
                        ClsPGTexboxMITI.Cls_TextList = Nothing
                        .Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetObject = ClsPGTexboxMITI
                        .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex))
                        ClsPGTexboxMITI.Cls_CtrlList = .Cls_DKind.Cls_CtrlList
                        .Int_CheckBoxIndex += 1

                    Case Else
                        ' Other styles add a Nothing placeholder. This keeps Cls_CtrlList
                        ' positions in step with the item index.
                        .Cls_DKind.Cls_CtrlList.Add(Nothing)
                End Select
            End With
        Catch ex As Exception
        Finally
            ' Finally advances the item index on every call, including calls whose body threw and
            ' was swallowed by the empty Catch.
            ClsRef_DCSI.Int_MIndex += 1
        End Try
    End Sub
#End Region
#Region "コントロール初期化用（ボタン）"
    ''' <summary>
    ''' ボタンコントロールの初期設定
    ''' </summary>
    Private Sub InitControl_Button_SetStdInfo(ByRef ClsRef_TextBox As CYRIBEXTextBox)
        Try

            With ClsRef_TextBox
                ' The button focus handlers are wired only when the wrapper actually has a button.
                If (.SetButton IsNot Nothing) Then
                    AddHandler .Event_ButtonGotFocus, AddressOf Button_GotFocus
                    AddHandler .Event_ButtonLostFocus, AddressOf Button_LostFocus
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

#End Region
#Region "コントロール初期化（テキストボックス）"
    ''' <summary>
    '''テキストボックスコントロールの初期化
    ''' </summary>
    ''' <param name="ClsRef_CtrlInfo">ボタンの一覧情報</param>
    ''' <param name="IntVal_SetIndex">操作するボタンコントロールのテキストボックス番号</param>
    Private Sub InitControl_OneTextBox(ByRef ClsRef_CtrlInfo As CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo,
                                       IntVal_SetIndex As Integer, IntVal_Index As Integer, IntVal_TableNo As CYRIBEXSystemTable.TableNo)
        Try
            ' IntVal_SetIndex chooses which text box in the table control info to configure.
            ' IntVal_Index becomes the box's own identifying IndexNo, and IntVal_TableNo becomes
            ' its table number.
            With ClsRef_CtrlInfo.Cls_TextBox(IntVal_SetIndex)
                .GotFocusSelectedText = True        'フォーカースを取得することはテキストボクスの＞全選択状態＜にする
                .BackColorChange = True
                .LabelColorChange = True
                .SetToolStripStatusLabel = ToolStripStatusLabel1
                .SetToolStripStatusLabel2 = ToolStripStatusLabel2
                .InputTextChangeWidth = True        'テキストサイズによるコントロールの移動を可能にする
                ' The input size and help key come from the client display and key settings, so
                ' every box follows the same system-wide values.
                .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                .IndexNo = IntVal_Index             '2015.03.26 識別インデックス
                .HelpOnKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                .IME_KanaFilePath = StrCls_IME_KanaFilePath

                ' A TableInfo is created only when none exists. An existing one must be an
                ' NSD_PG_TableInfo for the DirectCast below to succeed.
                If .TableInfo Is Nothing Then
                    .TableInfo = New CYRIBEX_PG_CtrlInfo.NSD_PG_TableInfo
                End If
                Dim PgInfoClass As CYRIBEX_PG_CtrlInfo.NSD_PG_TableInfo = DirectCast(.TableInfo, CYRIBEX_PG_CtrlInfo.NSD_PG_TableInfo)
                PgInfoClass.TableNo = IntVal_TableNo

                ' The box keeps a back reference to the table control info that owns it, which
                ' lets it reach its sibling controls.
                .ParentInfo = ClsRef_CtrlInfo       'テキストコントロールに親を持たせる
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "コントロール初期化（チェックボックス）"
    ''' <summary>
    ''' チェックボックスコントロールの初期化
    ''' </summary>
    ''' <param name="ClsRef_CtrlInfo">ボタンの一覧情報</param>
    ''' <param name="IntVal_SetIndex">操作するチェックボックスのコントロールのテキストボックス番号</param>
    Private Sub InitControl_OneCheckBox(ByRef ClsRef_CtrlInfo As CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo, IntVal_SetIndex As Integer, IntVal_Index As Integer)
        Try
            With ClsRef_CtrlInfo.Cls_CheckBox(IntVal_SetIndex)
                ' Only behavior flags and the two shared status labels are set here. Colors and
                ' handlers are applied separately in InitControl_CheckBox_SetStdInfo.
                .GetCursorKeyEvents = True          'チェックボックスのイベント
                .BackColorChange = True
                .LabelColorChange = True
                .PaintBorder = True
                .SetToolStripStatusLabel = ToolStripStatusLabel1
                .SetToolStripStatusLabel2 = ToolStripStatusLabel2
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

    '###########################################################################################
    'コントロール初期化用関数（一般）
    '###########################################################################################
#Region "Foreカラーの変更"
    ''' <summary>
    '''指定したコントロールのForeカラーの変更
    ''' </summary>
    ''' <param name="CtrlRef_Control">対象のコントロール</param>
    Private Sub InitControl_SetForeColorBlack(ByRef CtrlRef_Control As Control)
        Try
            ' This is a small wrapper that sets the control's text color to black. The ByRef
            ' parameter does not replace the caller's control.
            CtrlRef_Control.ForeColor = System.Drawing.Color.Black
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "取得したテーブルの最大番号を返す"
    ''' <summary>
    ''' 指定したテーブルの使用データに対して最大データ番号を求める
    ''' </summary>
    ''' <param name="IntVal_TableNo">対象のテーブルNO</param>
    ''' <param name="IntVal_DataStyle">データのつながり</param>
    ''' <param name="IntRef_MaxIndex">テーブルの最大番号</param>
    ''' <param name="IntRef_TextBoxMaxIndex">テキストコントロールの最大番号</param>
    ''' <param name="IntRef_CheckBoxMaxIndex">チェックボックスコントロールの最大番号</param>
    Private Sub InitControl_GetMaxCount(IntVal_TableNo As Integer,
                                        IntVal_DataStyle As Integer,
                                        ByRef IntRef_MaxIndex As Integer,
                                        ByRef IntRef_TextBoxMaxIndex As Integer,
                                        ByRef IntRef_CheckBoxMaxIndex As Integer)
        Try
            ' The same table and data style are queried three times, and only the max-index style
            ' changes: all fields, text box count and check box count. If a query throws, the
            ' outputs after it keep whatever values the caller passed in.
            IntRef_MaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CType(IntVal_TableNo, CYRIBEXSystemTable.TableNo), IntVal_DataStyle,
                                                                            CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All,
                                                                            CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntRef_TextBoxMaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CType(IntVal_TableNo, CYRIBEXSystemTable.TableNo), IntVal_DataStyle,
                                                                                   CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount,
                                                                                   CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntRef_CheckBoxMaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CType(IntVal_TableNo, CYRIBEXSystemTable.TableNo), IntVal_DataStyle,
                                                                                    CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_CheckBoxCount,
                                                                                    CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "コントロール初期化用2"
    Private Sub Init_DataReadWriteInfo(ByRef ClsRef_DataReadWriteInfo As CYRIBEX_PG_DataReadWriteInfo,
                                       ByVal BlnVal_InputOk() As Boolean) '2018.06.15
        Try
            Dim IntRef_RetInt As Integer = -1

            Dim StrVal_SetTableNo As CYRIBEX_PG_CtrlTableInfo = CYRIBEX_PG_CtrlTableInfo.Table_CustomerCommonInfo
            ' A new descriptor always replaces whatever the caller's variable held, so earlier
            ' table registrations are not carried over.
            ClsRef_DataReadWriteInfo = New CYRIBEX_PG_DataReadWriteInfo
            With ClsRef_DataReadWriteInfo
                StrVal_SetTableNo = CYRIBEX_PG_CtrlTableInfo.Table_CustomerCommonInfo
                ' The customer common table is always registered first, before any linked table.
                IntRef_RetInt = SetNewWriteDataInfo(.Obj_ClsData, .Int_TableFileNoList, StrVal_SetTableNo, .Int_CtrlTableInfoList, .Int_LinkDataInfo)

                'リンクＩＤ 2015.05.13
                Dim ClsIdList() As CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID
                ' ReDim with upper bound 1 gives two slots, indexes 0 and 1. One enabled feature
                ' can therefore add at most two linked tables.
                ReDim ClsIdList(1)
                Dim ClsStateList() As CYRIBEX_PG_CtrlTableInfo
                ReDim ClsStateList(1)
                With ClsPub_Table.MyCompanyInfo
                    ' Each true flag in LargeDenpyouUsed selects linked tables by its position.
                    ' Example: flags true at 1 and 8 register the two Hyakaten tables and then the
                    ' Turnaround table, while positions 0, 9 to 13 and those above 14 register
                    ' none.
                    For IntLoopCnt As Integer = 0 To .LargeDenpyouUsed.Length - 1
                        If .LargeDenpyouUsed(IntLoopCnt) = True Then
                            For I As Integer = 0 To ClsStateList.Length - 1
                                ' Both slots are reset to Unknown for each enabled flag. Without
                                ' this, a one-table case would also re-register the second table
                                ' left over from an earlier two-table case.
                                ClsStateList(I) = CYRIBEX_PG_CtrlTableInfo.Table_Unknown
                                ClsIdList(I) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_UNKNOWN
                            Next
                            Select Case IntLoopCnt

                                Case 1 '百貨店
                                    ClsStateList(0) = CYRIBEX_PG_CtrlTableInfo.Table_CustomerHyakaten1Info
                                    ClsIdList(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerHyakaten1Info
                                    ClsStateList(1) = CYRIBEX_PG_CtrlTableInfo.Table_CustomerHyakaten02Info
                                    ClsIdList(1) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerHyakaten02Info

                                Case 2 '家具
                                    ClsStateList(0) = CYRIBEX_PG_CtrlTableInfo.Table_CustomerKaguInfo
                                    ClsIdList(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerKaguInfo

                                Case 3 '呉服
                                    ClsStateList(0) = CYRIBEX_PG_CtrlTableInfo.Table_CustomerKashiInfo
                                    ClsIdList(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerKashiInfo

                                Case 4 '行彩
                                    ClsStateList(0) = CYRIBEX_PG_CtrlTableInfo.Table_CustomerGyousaiInfo
                                    ClsIdList(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerGyousaiInfo

                                Case 5 'C型
                                    ClsStateList(0) = CYRIBEX_PG_CtrlTableInfo.Table_CustomerTypeCInfo
                                    ClsIdList(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTypeCInfo

                                Case 6 'E型
                                    ClsStateList(0) = CYRIBEX_PG_CtrlTableInfo.Table_CustomerTypeEInfo
                                    ClsIdList(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTypeEInfo

                                Case 7 'スポーツ
                                    ClsStateList(0) = CYRIBEX_PG_CtrlTableInfo.Table_CustomerSportInfo
                                    ClsIdList(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerSportsInfo

                                Case 8 '返品
                                    ClsStateList(0) = CYRIBEX_PG_CtrlTableInfo.Table_CustomerTurnaroundInfo
                                    ClsIdList(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTurnaroundInfo

                                Case 9

                                Case 10

                                Case 11

                                Case 12

                                Case 13

                                Case 14 '2018.06.15 add st
                                    ClsStateList(0) = CYRIBEX_PG_CtrlTableInfo.Table_CustomerOtodokeListInfo
                                    ClsIdList(0) = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerOtodokeListInfo
                                Case Else '2018.06.15 add ed

                            End Select
                            '代表者情報
                            For IIntLoopCnt As Integer = 0 To ClsStateList.Length - 1
                                ' Unknown slots are skipped, so only the slots filled by the
                                ' Select Case are registered.
                                If ClsStateList(IIntLoopCnt) = CYRIBEX_PG_CtrlTableInfo.Table_Unknown Then Continue For '2018.05.31
                                StrVal_SetTableNo = ClsStateList(IIntLoopCnt)
                                '2018.06.15 add st
                                Dim BlnInput As Boolean = True
                                ' BlnVal_InputOk is indexed by the table's enum value. Nothing
                                ' means every linked table is registered, and an array too short
                                ' for that value throws, which the empty Catch turns into an early
                                ' end.
                                If BlnVal_InputOk IsNot Nothing Then
                                    BlnInput = BlnVal_InputOk(StrVal_SetTableNo)
                                End If
                                If BlnInput = True Then
                                    '2018.06.15 add ed

                                    IntRef_RetInt = SetNewWriteDataInfo(ClsRef_DataReadWriteInfo.Obj_ClsData, ClsRef_DataReadWriteInfo.Int_TableFileNoList, StrVal_SetTableNo, ClsRef_DataReadWriteInfo.Int_CtrlTableInfoList, ClsRef_DataReadWriteInfo.Int_LinkDataInfo)

                                End If '2018.06.15 add
                            Next
                        End If
                    Next
                End With
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "テキストボックスコントロールのリンクコントロールを設定"
    ''' <summary>
    ''' 各テキストコントロールに対してリンク関係を設定する
    ''' </summary>
    ''' <param name="ClsRef_CtrlInfo">コントロール設定情報</param>
    ''' <param name="ClsRef_AddChangeGetTextBoxList">指定番号のコントロールの連結１覧</param>
    ''' <param name="ClsVal_TableCtrlIndexInfo">コントロールとテーブルの対応情報</param>
    Private Sub Set_AddChangeGetTextBox(ByRef ClsRef_CtrlInfo As CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo,
                                        ByRef ClsRef_AddChangeGetTextBoxList() As ArrayList, 'リンクするコントロール一覧（判別燃え番号が指定）
                                        ByVal ClsVal_TableCtrlIndexInfo As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo)
        Try
            ' Entry i of the list array holds item numbers linked to item i. Items maps each item
            ' number to a text box index.
            For IntLoop1 As Integer = 0 To ClsRef_AddChangeGetTextBoxList.Length - 1
                If ClsRef_AddChangeGetTextBoxList(IntLoop1) IsNot Nothing Then
                    If ClsRef_AddChangeGetTextBoxList(IntLoop1).Count <> 0 Then
                        For IntLoop2 As Integer = 0 To ClsRef_AddChangeGetTextBoxList(IntLoop1).Count - 1
                            Dim IntTableNo As Integer
                            ' Example: if entry 2 holds 5 and 7, and Items maps 2 to 4, 5 to 9 and
                            ' 7 to 10, then text box 4 receives text boxes 9 and 10 through
                            ' AddChangeGetTextBox.
                            IntTableNo = CInt(ClsVal_TableCtrlIndexInfo.Items(IntLoop1))
                            With ClsRef_CtrlInfo.Cls_TextBox(IntTableNo)
                                .AddChangeGetTextBox(ClsRef_CtrlInfo.Cls_TextBox(ClsVal_TableCtrlIndexInfo.Items(CInt(ClsRef_AddChangeGetTextBoxList(IntLoop1)(IntLoop2)))))
                            End With
                        Next
                    End If
                    ' Each processed list is cleared and its slot set to Nothing, even when empty.
                    ' The links are therefore consumed, and calling again with the same array adds
                    ' nothing.
                    ClsRef_AddChangeGetTextBoxList(IntLoop1).Clear()
                    ClsRef_AddChangeGetTextBoxList(IntLoop1) = Nothing
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "コントロール設定"
    ''' <summary>
    '''コントロールの一覧のコントロールを設定する
    ''' </summary>
    ''' <param name="ObjRef_Object">設定するオブジェクト変数</param>
    ''' <param name="ObjRef_Ctrl">取得するコントロール</param>
    Private Sub SetObjCtrol(ByRef ObjRef_Object As Object, ByRef ObjRef_Ctrl As Object)
        Try
            ' Through the ByRef parameter, the caller's variable ends up referring to the same
            ' object passed as ObjRef_Ctrl.
            ObjRef_Object = Nothing
            ObjRef_Object = ObjRef_Ctrl
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
