' Sets up the controls of this dialog. It wires a customer-group code text box to a help list, a
' group dialog and a write button, prepares the status labels, the drop-down button image and the
' image lists, and registers table-driven text boxes and check boxes for cursor movement.
' Init_CustomerGroupNo builds a temporary buffer-info object and configures the text box, then
' hands it to InitControl_TextBox_SetStdInfo and InitControl_Button_SetStdInfo, which attach the
' form's colour, focus and key handling. Init_StdControl creates Cls_HelpLabelList and the cached
' button image that the group setup reads, and Init_End_StdControl disposes that image. Every
' routine swallows its exceptions, so a failure leaves controls partly configured without any
' notice.
Imports SyneLin.DataFile
Imports NSDSystemTable
Imports NSDData
Imports SyneLin

Partial Public Class Dialog_TankaWrite
    Inherits System.Windows.Forms.Form

#Region "クラス内宣言"

#End Region

#Region "初期化処理"

#Region "グループ初期化"
    ''' <summary>
    ''' 得意先グループの初期設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init_CustomerGroupNo()
        ' Declared outside the Try so the Finally block can dispose it whether the setup finishes
        ' or throws.
        Dim ClsControlToBufferInfo As NSDClass.NSD_ControlToBuffer_Info = Nothing
        Try
            ' An existing wrapper is reused, so a repeated call reconfigures the same object
            ' instead of replacing it.
            If Cls_CustomerGroupTxtBox Is Nothing Then Cls_CustomerGroupTxtBox = New NSDTextBox()
            ' TableNo starts as the customer common info table, which is the index used into
            ' Cls_HelpList below; it is switched to the group table afterwards for the link info.
            Dim TableNo As TableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo

            '//バッファーコントロールセット
            ClsControlToBufferInfo = New NSDClass.NSD_ControlToBuffer_Info()
            With ClsControlToBufferInfo
                ' The buffer info is first bound to the group table; it is rebound to the customer
                ' common info table just before InitControl_OneTextBoxItem, so that table is the
                ' one in effect for the item setup.
                .SetTableNo = NSDSystemTable.TableNo.Tbl_CustomerGroup
                .DataStyleNo = 0
                .CtrlInfo = Cls_MainTableCtrlInfo
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                ' This image is the one cached by Init_StdControl, so that routine has to run
                ' first for a non-empty value here.
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Cls_SpeciallyIndexInfo
            End With

            '//初期参照テーブル
            With Cls_CustomerGroupTxtBox
                .InputString = NSDTextBox.INPUT_STRING.Number
                .GotFocusSelectedText = True
                .BackColorChange = True
                .LabelColorChange = True
                .SetToolStripStatusLabel = ToolStripStatusLabel1
                .SetToolStripStatusLabel2 = ToolStripStatusLabel2
                .InputTextChangeWidth = True
                ' The input width comes from the client display-size settings rather than a fixed
                ' value.
                .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                .IndexNo = 0
                .HelpOnKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                .IME_KanaFilePath = StrCls_IME_KanaFilePath
                ' TableInfo is created only when missing, so an earlier configuration keeps its
                ' object and only its table number is overwritten.
                If .TableInfo Is Nothing Then .TableInfo = New NSD_PG_CtrlInfo.NSD_PG_TableInfo()
                With DirectCast(.TableInfo, NSD_PG_CtrlInfo.NSD_PG_TableInfo)
                    .TableNo = NSDSystemTable.TableNo.Tbl_CustomerGroup
                End With
                ' No parent record info here, unlike text boxes set up through
                ' InitControl_OneTextBox, which point back at their owning table control info.
                .ParentInfo = Nothing
                .SetTextBox = Txt_GroupNo
                .SetLabel = Lbl_GroupNo
                .AddLabelCtrl(GB_CustomerGp, False)
                ' Bounds check for the array access: with 5 help lists (Length 5), only table
                ' numbers 0 to 4 are looked up, and a larger number leaves this help list
                ' unassigned.
                If Cls_HelpList.Length - 1 >= TableNo Then
                    .SetDialogForm = Cls_HelpList(TableNo)
                    DirectCast(.SetDialogForm, SFrm_HelpList).LinkSourceTableNo = NSDSystemTable.TableNo.Tbl_CustomerGroup
                End If
                TableNo = NSDSystemTable.TableNo.Tbl_CustomerGroup
                .SetButton = Btn_GroupNo_Help
                ' Looks up the input-control index for the group table; the link info created
                ' below carries it with that table number.
                Dim IntInputCtrlIndex As Integer = ClsPub_SystemTableWrite.GetTableNoIndex(TableNo, -1)
                ' The write button gets the first shared image only when it has no image yet and
                ' the list holds at least one, so an image already set on the button is kept.
                If Btn_GroupNo_Write.Image Is Nothing AndAlso
                    ClsPub_PgImage IsNot Nothing AndAlso ClsPub_PgImage.IMGList IsNot Nothing AndAlso
                    ClsPub_PgImage.IMGList.Images.Count > 0 Then
                    Btn_GroupNo_Write.ImageList = ClsPub_PgImage.IMGList
                    Btn_GroupNo_Write.ImageIndex = 0
                End If
                .SetLinkInfoObject = New NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo(TableNo, IntInputCtrlIndex)
                DirectCast(.SetLinkInfoObject, NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo).BlnCls_AutoSearch = True
                .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList
                ' The other-form info pairs form table number 1001 with the write button;
                ' InitControl_TextBox_SetStdInfo later reads it to tag that button and attach the
                ' click handler.
                .SetOtherFormObject = New NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo(1001, Btn_GroupNo_Write)
                .SetDialogForm = Cls_CustomerGroupList
                .RunButtonHelpOnOff = True
                .LostFocusDataChange = True
                ' The help-name label is wrapped so it auto-sizes to its text, then kept in
                ' Cls_HelpLabelList; if that list is still Nothing the Add throws and the
                ' remaining steps are skipped.
                Dim LblInfo As NSDLabel = New NSDLabel(Lbl_GroupNo_Help, 1, 2)
                LblInfo.AutoSizeWHChange = True
                LblInfo.AutoSizeRefresh()
                Cls_HelpLabelList.Add(LblInfo)
                '//このFORM用の設定
                Cls_CustomerGroupList.GroupNoCodeTextBox = Cls_CustomerGroupTxtBox
                Cls_CustomerGroupList.GroupNameLabel = Lbl_GroupNo_Help
                Cls_CustomerGroupList.EditStyle = Dialog_GroupInfo.NSD_DGroupInfo_EditStyle.Style_Select
            End With

            '//フォーマット
            Call InitControl_TextBox_SetStdInfo(Cls_CustomerGroupTxtBox)
            ClsControlToBufferInfo.SetTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
            ClsControlToBufferInfo.InitControl_OneTextBoxItem(Cls_CustomerGroupTxtBox, 0, True, False, 0)
            Call InitControl_Button_SetStdInfo(Cls_CustomerGroupTxtBox)

        Catch ex As Exception
        Finally
            ' Runs on success and on failure, so the temporary buffer info is always released.
            If ClsControlToBufferInfo IsNot Nothing Then
                ClsControlToBufferInfo.Dispose()
                ClsControlToBufferInfo = Nothing
            End If
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' 内部専用の標準コントロールセット処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init_StdControl()
        Try
            'ステータスラベル
            ToolStripStatusLabel1.Text = Nothing
            ' Both status labels start empty; the text boxes configured later write into them.
            ToolStripStatusLabel2.Text = Nothing

            'ボタンの設定
            If Cls_DropDownComboButtonImage Is Nothing Then
                ' The image is fetched once and cached in Cls_DropDownComboButtonImage; later
                ' calls reuse it until Init_End_StdControl clears it.
                Dim ClsControlInfo As NSDClass.NSD_ControlInfo = New NSDClass.NSD_ControlInfo()
                Cls_DropDownComboButtonImage = ClsControlInfo.GetDropDownComboButtonImage()
                ClsControlInfo = Nothing
            End If
            ' The button gets a clone, so disposing the cached image in Init_End_StdControl does
            ' not dispose the button's background.
            If Cls_DropDownComboButtonImage IsNot Nothing Then Btn_HelpList.BackgroundImage = DirectCast(Cls_DropDownComboButtonImage.Clone(), Image)

            'ヘルプリスト

            If ClsPub_PgImage IsNot Nothing AndAlso ClsPub_PgImage.IMGList IsNot Nothing AndAlso ClsPub_PgImage.IMGList.Images.Count > 0 Then
                ' Same rule as the group write button: the first shared image is used only if the
                ' image list exists and is non-empty.
                Btn_HelpList_Write.ImageList = ClsPub_PgImage.IMGList
                Btn_HelpList_Write.ImageIndex = 0
            End If


            '//文字色決定
            NUD_DispData.ForeColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor

            ' Created only when absent, so labels already registered survive a repeated call.
            If Cls_HelpLabelList Is Nothing Then Cls_HelpLabelList = New ArrayList()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' 内部専用の終了時に解放が必要なオブジェクトの解放処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init_End_StdControl()
        Try
            'ボタンの設定の解放
            If Cls_DropDownComboButtonImage IsNot Nothing Then
                ' After disposal the cache is set to Nothing, so the next Init_StdControl fetches
                ' a fresh image instead of using a disposed one.
                Cls_DropDownComboButtonImage.Dispose()
                Cls_DropDownComboButtonImage = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' コンボボックスの値を手動で設定する場合
    ''' </summary>
    ''' <param name="ClsRef_Cmb"></param>
    ''' <remarks></remarks>
    Private Sub Init_UseComboBox(ByRef ClsRef_Cmb As ComboBox)
        Try
            With ClsRef_Cmb
                ' Clearing first keeps repeated calls from duplicating entries; each item pairs
                ' display text with a use-kind value.
                .Items.Clear()
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("使用中", NSDDataFile.NSD_DATA_USE_KIND.USE_OK))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("停止中", NSDDataFile.NSD_DATA_USE_KIND.USE_STOP))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("削除", NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE))
                ' Selects the first entry, so the combo defaults to the in-use kind.
                .SelectedIndex = 0
            End With

        Catch ex As Exception
        End Try
    End Sub

#Region "コントロールの初期化処理"
    ''' <summary>
    ''' テキストボックスのコントロール初期化処理
    ''' </summary>
    ''' <param name="ClsRef_TextBox"></param>
    ''' <remarks></remarks>
    Private Sub InitControl_TextBox_SetStdInfo(ByRef ClsRef_TextBox As NSDTextBox)
        Try
            With ClsRef_TextBox
                '基本設定
                If .TextInitialize Then .SetTextBox.Text = Nothing
                .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor
                If .SetLabel IsNot Nothing Then .SetLabel.ForeColor = Color.Black
                If .LabelCtrlList IsNot Nothing Then
                    For I As Integer = 0 To .LabelCtrlList.Count - 1
                        .LabelCtrl(I).ForeColor = Color.Black
                    Next
                End If
                ' Read-only boxes get a light grey background built from RGB 241,241,241 through
                ' an OLE colour; editable boxes get white.
                If .SetTextBox.ReadOnly Then .SetTextBox.BackColor = ColorTranslator.FromOle(RGB(241, 241, 241)) Else .SetTextBox.BackColor = Color.White
                .LostFocusColor = Color.White
                .FontSizeRate = SngCls_FontRate
                .LostFocusSizeReturn = True
                ' AddHandler adds on every call, so configuring the same wrapper twice makes each
                ' handler run twice per event.
                AddHandler .Event_TextGotFocus, AddressOf TextBox_GotFocus
                AddHandler .SetTextBox.KeyDown, AddressOf TextBox_KeyDown
                AddHandler .Event_TextPreviewKeyDown, AddressOf TextPreviewKeyDown
                AddHandler .Event_TextLostFocus, AddressOf TextBox_LostFocus
                ' A second handler goes on the same preview-key event; both run, in the order they
                ' were added.
                AddHandler .Event_TextPreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                '//Helpボタンセット
                If .SetOtherFormObject IsNot Nothing Then
                    Dim PgInfo As NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo = DirectCast(.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo)
                    Dim BtnWriteInfo As NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo = New NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo()
                    BtnWriteInfo.Int_TableNo = PgInfo.Int_Form_TableNo
                    BtnWriteInfo.Cls_TextBox = ClsRef_TextBox
                    If PgInfo.Cls_Button IsNot Nothing Then
                        PgInfo.Cls_Button.Tag = BtnWriteInfo
                        AddHandler PgInfo.Cls_Button.Click, AddressOf FromShow_Button_Click
                    End If
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' チェックボックスのコントロールの処理
    ''' </summary>
    ''' <param name="ClsRef_CheckBox"></param>
    ''' <remarks></remarks>
    Private Sub InitControl_CheckBox_SetStdInfo(ByRef ClsRef_CheckBox As NSDCheckBox)
        Try
            With ClsRef_CheckBox
                '//カラー設定
                .SetCheckBox.Checked = False
                If .SetCheckBox IsNot Nothing Then .SetCheckBox.ForeColor = Color.Black
                If .SetLabel IsNot Nothing Then .SetLabel.ForeColor = Color.Black
                If .LabelCtrlList IsNot Nothing Then
                    For I As Integer = 0 To .LabelCtrlList.Count - 1
                        .Item(I).ForeColor = Color.Black
                    Next
                End If

                ' Check boxes get focus, checked-change and validation handlers but no key
                ' handlers, unlike text boxes.
                AddHandler .Event_CheckBoxGotFocus, AddressOf CheckBox_GotFocus
                AddHandler .Event_CheckBoxCheckedChanged, AddressOf CheckBox_CheckedChanged
                AddHandler .Event_CheckBoxValidated, AddressOf CheckBox_Validated
            End With

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' コントロール制御クラスのコントロールを設定
    ''' </summary>
    ''' <param name="ClsRef_DCSI"></param>
    ''' <remarks></remarks>
    Private Sub InitControl_SetMaintenanceCtrlInfo(ByRef ClsRef_DCSI As NSD_PG_MaintenanceCtrlSettingInfo)
        Try
            With ClsRef_DCSI
                ' Int_MIndex counts every item, while Int_TxtBoxIndex and Int_CheckBoxIndex count
                ' only their own kind; for items text, check, text, the calls use text slot 0,
                ' check slot 0, then text slot 1, while MIndex goes 0, 1, 2 and ends at 3.
                Select Case .Int_CStyle
                    Case NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                        ' A text slot whose wrapper has no text box control is not registered for
                        ' cursor movement.
                        If .Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex).SetTextBox Is Nothing = False Then
                            '作業クラスにコントロールを設定
                            Dim ItemInfo As NSDControlMove.NSD_CM_ItemInfo = New NSDControlMove.NSD_CM_ItemInfo(.Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex).SetTextBox, .Int_CStyle, .Int_MIndex, True, False, .Ctrl_TabPage)
                            ItemInfo.SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo
                            ItemInfo.SIndexNo = ClsRef_DCSI.Int_SIndex
                            .Cls_DKind.Cls_CtrlMoveInfo.AddControl(ItemInfo)
                            'コントロール追加テキストボックス情報の設定
                            Dim TextInfo As NSD_PG_Text_MaintenanceInfo = New NSD_PG_Text_MaintenanceInfo()
                            TextInfo.Int_TextIndex = .Int_TxtBoxIndex
                            TextInfo.Int_ItemIndex = .Int_MIndex
                            TextInfo.Int_CtrlStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
                            TextInfo.Cls_TextList = .Cls_DKind.Cls_TextBoxList
                            .Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex).SetObject = TextInfo
                            .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex))
                            ' Every item's info references the same shared control list, whose
                            ' positions follow the item index.
                            TextInfo.Cls_CtrlList = .Cls_DKind.Cls_CtrlList
                        Else
                            ' A text box item without a control adds a Nothing placeholder, so
                            ' that position N in Cls_CtrlList still matches item index N.
                            .Cls_DKind.Cls_CtrlList.Add(Nothing)
                        End If
                        ' Advance for every text box item, so the next text box item
                        ' takes the next slot.
                        .Int_TxtBoxIndex += 1
                    Case NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                        '作業クラスにコントロールを設定
                        Dim ItemInfo As NSDControlMove.NSD_CM_ItemInfo = New NSDControlMove.NSD_CM_ItemInfo(.Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetCheckBox, .Int_CStyle, .Int_MIndex, True, False, .Ctrl_TabPage)
                        ItemInfo.SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo
                        ItemInfo.SIndexNo = ClsRef_DCSI.Int_SIndex
                        .Cls_DKind.Cls_CtrlMoveInfo.AddControl(ItemInfo)
                        'コントロール追加テキストボックス情報の設定
                        Dim TextInfo As NSD_PG_Text_MaintenanceInfo = New NSD_PG_Text_MaintenanceInfo()
                        ' A text index of -1 and a Nothing text list mark that this item has no
                        ' text box slot.
                        TextInfo.Int_TextIndex = -1
                        TextInfo.Int_ItemIndex = .Int_MIndex
                        TextInfo.Int_CtrlStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_CheckBox
                        TextInfo.Cls_TextList = Nothing
                        .Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetObject = TextInfo
                        .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex))
                        TextInfo.Cls_CtrlList = .Cls_DKind.Cls_CtrlList
                        .Int_CheckBoxIndex += 1
                    Case Else
                        ' Other styles add a Nothing entry to keep positions aligned with the item
                        ' index and leave both per-kind counters unchanged.
                        .Cls_DKind.Cls_CtrlList.Add(Nothing)
                End Select
            End With
        Catch ex As Exception
        Finally
            ' In the Finally block, so the overall item index advances even when a step above
            ' throws.
            ClsRef_DCSI.Int_MIndex += 1
        End Try
    End Sub

    ''' <summary>
    ''' ボタンのコントロールの処理
    ''' </summary>
    ''' <param name="ClsRef_TextBox">テキストボックスコントロール</param>
    ''' <remarks></remarks>
    Private Sub InitControl_Button_SetStdInfo(ByRef ClsRef_TextBox As NSDTextBox)
        Try
            With ClsRef_TextBox
                ' Focus handlers are attached only when the wrapper has a button.
                If .SetButton IsNot Nothing Then
                    AddHandler .Event_ButtonGotFocus, AddressOf Button_GotFocus
                    AddHandler .Event_ButtonLostFocus, AddressOf Button_LostFocus
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

#Region "レコードテーブル初期設定用の関数群"

    ''' <summary>
    ''' １レコード初期化処理
    ''' </summary>
    ''' <param name="ClsRef_CtrlInfo">コントロールテーブル情報クラス</param>
    ''' <param name="IntVal_SetIndex">テキストボックスの配列インデックス</param>
    ''' <param name="IntVal_Index">テキストボックスのインデックス</param>
    ''' <param name="IntVal_TableNo">テーブル番号</param>
    ''' <remarks></remarks>
    Private Sub InitControl_OneTextBox(ByRef ClsRef_CtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo, _
                                       ByVal IntVal_SetIndex As Integer, _
                                       ByVal IntVal_Index As Integer, _
                                       ByVal IntVal_TableNo As TableNo)
        Try
            ' IntVal_SetIndex picks the array slot, while IntVal_Index becomes the wrapper's
            ' IndexNo, so the slot position and the logical index can differ.
            With ClsRef_CtrlInfo.Cls_TextBox(IntVal_SetIndex)
                .GotFocusSelectedText = True
                .BackColorChange = True
                .LabelColorChange = True
                .SetToolStripStatusLabel = ToolStripStatusLabel1
                .SetToolStripStatusLabel2 = ToolStripStatusLabel2
                .InputTextChangeWidth = True
                .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                .IndexNo = IntVal_Index
                .HelpOnKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                .IME_KanaFilePath = StrCls_IME_KanaFilePath
                If .TableInfo Is Nothing Then .TableInfo = New NSD_PG_CtrlInfo.NSD_PG_TableInfo()
                With DirectCast(.TableInfo, NSD_PG_CtrlInfo.NSD_PG_TableInfo)
                    .TableNo = IntVal_TableNo
                End With
                ' ParentInfo links the text box back to the table control info that owns it.
                .ParentInfo = ClsRef_CtrlInfo
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' １レコード初期化処理
    ''' </summary>
    ''' <param name="ClsRef_CtrlInfo">コントロールテーブル情報クラス</param>
    ''' <param name="IntVal_SetIndex">チェックボックスの配列インデックス</param>
    ''' <param name="IntVal_Index">チェックボックスのインデックス</param>
    ''' <remarks></remarks>
    Private Sub InitControl_OneCheckBox(ByRef ClsRef_CtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo, _
                                       ByVal IntVal_SetIndex As Integer, _
                                       ByVal IntVal_Index As Integer)
        Try
            ' Check boxes receive cursor-key events and a painted border, neither of which the
            ' text box setup sets.
            With ClsRef_CtrlInfo.Cls_CheckBox(IntVal_SetIndex)
                '追加設定
                .GetCursorKeyEvents = True
                .BackColorChange = True
                .LabelColorChange = True
                .PaintBorder = True
                .SetToolStripStatusLabel = ToolStripStatusLabel1
                .SetToolStripStatusLabel2 = ToolStripStatusLabel2
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    '''フォアカラーを黒に設定
    ''' </summary>
    ''' <param name="CtrlRef_Control">コントロール</param>
    ''' <remarks></remarks>
    Private Sub InitControl_SetForeColorBlack(ByRef CtrlRef_Control As Control)
        Try
            ' An exception, such as one raised for a Nothing control, is swallowed.
            CtrlRef_Control.ForeColor = Color.Black
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' 最大値の取得
    ''' </summary>
    ''' <param name="IntVal_TableNo">テーブル番号</param>
    ''' <param name="IntVal_DataStyle">データ種類</param>
    ''' <param name="IntRef_MaxIndex">最大インデックス数</param>
    ''' <param name="IntRef_TextBoxMaxIndex">テキストボックス最大インデックス数</param>
    ''' <param name="IntRef_CheckBoxMaxIndex">チェックボックス最大インデックス数</param>
    ''' <remarks></remarks>
    Private Sub InitControl_GetMaxCount(ByVal IntVal_TableNo As Integer, ByVal IntVal_DataStyle As Integer, _
                                        ByRef IntRef_MaxIndex As Integer, _
                                        ByRef IntRef_TextBoxMaxIndex As Integer, _
                                        ByRef IntRef_CheckBoxMaxIndex As Integer)
        Try
            ' The three queries use the same table and data style with normal header/footer style
            ' and differ only in count style: all fields, text boxes only, check boxes only.
            IntRef_MaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CType(IntVal_TableNo, TableNo), IntVal_DataStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntRef_TextBoxMaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CType(IntVal_TableNo, TableNo), IntVal_DataStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' If an earlier query throws, the outputs not yet assigned keep the values the caller
            ' passed in.
            IntRef_CheckBoxMaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CType(IntVal_TableNo, TableNo), IntVal_DataStyle, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_CheckBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
        Catch ex As Exception
        End Try
    End Sub

    '●<<コントロール制御クラス用>>-----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' 制御クラスのコントロール情報を初期化
    ''' </summary>
    ''' <param name="ClsRef_DataReadWriteInfo"></param>
    ''' <remarks></remarks>
    Private Sub Init_DataReadWriteInfo(ByRef ClsRef_DataReadWriteInfo As NSD_PG_DataReadWriteInfo,
                                       ByVal BlnVal_InputOk() As Boolean)
        Try
            'コントロール情報の初期化
            ClsRef_DataReadWriteInfo = New NSD_PG_DataReadWriteInfo()

            '//大元データに応じてリンク先テーブル読込
            Dim TableNo As NSDSystemTable.TableNo
            With ClsRef_DataReadWriteInfo
                ' The linked table depends on the source data style: customer group or customer
                ' data reads goods common info, and goods data reads customer common info; any
                ' other style leaves the info unread.
                Select Case IntCls_SourceStd
                    Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup, NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                        Call SetReadDataInfo(.Obj_ClsData, .Int_TableFileNoList, TableNo, .Int_LinkDataInfo)
                    Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                        TableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        Call SetReadDataInfo(.Obj_ClsData, .Int_TableFileNoList, TableNo, .Int_LinkDataInfo)
                End Select
            End With
        Catch ex As Exception
        End Try
    End Sub

    'コントロール移動クラスにコントロールをセット
    Private Sub Set_AddChangeGetTextBox(ByRef ClsRef_CtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo,
                                        ByRef ClsRef_AddChangeGetTextBoxList() As ArrayList,
                                        ByVal ClsVal_TableCtrlIndexInfo As NSDSystemTableWrite.NSDTableItemIndexInfo)
        Try
            '//コントロール移動クラスにコントロールをセット
            For I As Integer = 0 To ClsRef_AddChangeGetTextBoxList.Length - 1
                If ClsRef_AddChangeGetTextBoxList(I) IsNot Nothing Then
                    ' The count serves as the condition, so any non-zero count counts as True.
                    If ClsRef_AddChangeGetTextBoxList(I).Count Then
                        For K As Integer = 0 To ClsRef_AddChangeGetTextBoxList(I).Count - 1
                            Dim GetTxtBoxIndex As Integer = ClsVal_TableCtrlIndexInfo.Items(I)
                            With ClsRef_CtrlInfo.Cls_TextBox(GetTxtBoxIndex)
                                .AddChangeGetTextBox(ClsRef_CtrlInfo.Cls_TextBox(ClsVal_TableCtrlIndexInfo.Items(ClsRef_AddChangeGetTextBoxList(I)(K))))
                            End With
                        Next
                    End If
                    ' Each processed list is cleared and dropped, so the array is used up and a
                    ' second call finds nothing left to apply.
                    ClsRef_AddChangeGetTextBoxList(I).Clear()
                    ClsRef_AddChangeGetTextBoxList(I) = Nothing
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

#End Region

#Region "フォーム"
    '最大数設定
    Private Sub SetLbl_MaxDataCount(ByVal Int64_Count As Long)
        Try
            ' The display counter's maximum follows the count, and the label shows it with
            ' thousands separators: 12345 becomes "/12,345".
            NUD_DispData.Maximum = Int64_Count
            Lbl_MaxDataCount.Text = "/" + Int64_Count.ToString("#,0")
        Catch ex As Exception
        End Try
    End Sub
    '最大数設定
    Private Sub SetLbl_WriteMaxDataCount()
        Try

        Catch ex As Exception
        End Try
    End Sub


#Region "HELP選択制御"
    ''' <summary>
    ''' 検索用のテキストボックスのPreviewKeyDown処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Txt_SearchTextBox_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        Try
            ' Compares the key with the configured help key and reuses the help-list button's
            ' click logic, but only while that button is enabled.
            Select Case e.KeyData
                '//指定数の場合
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    If Btn_HelpList.Enabled Then Btn_HelpList_Click_Sub()
            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region

#End Region
End Class
