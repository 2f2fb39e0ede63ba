' Builds and resets the input controls of this form from the system table definition selected by
' IntCls_MainTableNo. Init_OtodokeInfoControl makes two passes over the table's items: text-box
' items are bound to the form's fixed text boxes, labels and buttons and passed one by one to a
' temporary control-buffer object, then check-box items get fresh wrappers. It then registers
' every item for control movement and builds the skip list. The result is stored in
' Cls_TypeCtrlInfo, which is taken from Cls_CtrlInfo, and the buffer object receives the drop-down
' button image that Init_StdControl creates and Init_End_StdControl disposes. The two SetStdInfo
' helpers give each wrapped control the common colors and starting value and attach the form's
' event handlers to it.
Partial Public Class SFrm_ReceiveMain
    Inherits System.Windows.Forms.Form

    'コントロールバッファー情報クラス

    'システムテーブル書き込みクラス

    '検索ボタンイメージ

    '検索操作される前に選択されていたテキストボックス

    'フォントのサイズ

    'メイン表示No

    '特殊処理が発生したインデックス番号クラス

    'コントロールバッファークラス相互間のデータのやり取りがある場合(直接入力フォーム使用)

    Private Sub Init_OtodokeInfoControl()
        ' Declared outside both Try blocks so the Finally at the end can still dispose it when
        ' setup stops partway, because the inner Catch discards any exception.
        Dim ClsLocal_ControlToBufferCtrl As NSDClass.NSD_ControlToBuffer_Info = Nothing

        Try
            Dim BlnLocal_2RowEnd As Boolean
            Dim Lst_2RowAddList() As ArrayList
            Dim ClsLocal_MCtrlSet As NSD_PG_MaintenanceCtrlSettingInfo

            ' Table number taken from IntCls_MainTableNo; it selects the definition rows, field
            ' names and control indexes used throughout this method.
            Dim IntLocal_AppearanceIndex As NSDSystemTable.TableNo
            ' Highest table item number, used inclusively: the loops and the move-info Do loop run
            ' from the first item up to and including this value.
            Dim IntLocal_TableItemMaxCount As Integer
            Dim Ip_CInputInfo As NSDSystemTableWrite.NSDTableItemInputInfo
            Dim Ip_TableItemCtrlIdx As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim Cls_TypeCtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo

            ' Ig_TextInputInfo and Ig_CheckBoxInfo are array slots inside Cls_TextBox and
            ' Cls_CheckBox, which differ from the table item number; the MaxCount values size
            ' those arrays.
            Dim Ig_TextInputInfo As Integer, Ig_TextInputMaxCount As Integer
            Dim Ig_CheckBoxInfo As Integer, Ig_CheckBoxMaxCount As Integer
            ' Loop variable over table item numbers; it is typed as the customer-common text index
            ' enum so the Select Case below can compare it against named items.
            Dim In_TextInputInfo As NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex

            ' Any exception inside this block is caught and discarded, so the method returns
            ' normally with whatever controls were set up before the failure.
            Try
                Dim IntTextHeightStyle As Integer
                Dim ObjOtherTextBoxs() As TextBox
                Dim BlnLocal_Text2Row As Boolean
                Dim ClsLocal_ReadSetInfo As NSDDataFile.NSD_READ_AND_SETTING_CONTROL_INFO
                Dim ClsLocal_LinkLabel As NSD_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO

                ' Starts as Nothing and is filled by SetObjCtrol for each text-box item; the
                ' check-box loop reuses whatever value the text-box loop left in it.
                Dim Cls_FromRefButtonTabPage1 As Object = Nothing
                Dim Cls_FromRefButtonTabPage2 As Object = Nothing

                Dim ObjRefTabPage As Object

                'コントロール初期化
                IntLocal_AppearanceIndex = CType(IntCls_MainTableNo, NSDSystemTable.TableNo)
                InitControl_SetForeColorBlack(GB_Main)
                InitControl_SetForeColorBlack(Btn_Mail)
                InitControl_SetForeColorBlack(Btn_Memo)
                ' Fills Cmb_UseKind before the loop, so the combo box is already populated when
                ' the Chk_Okurijyou_Irainushi item attaches it to its wrapper.
                Init_UseComboBox(Cmb_UseKind)

                'データスタイルに対する見出し項目の数と実際にコントロールを作成する数を取得する
                Call InitControl_GetMaxCount(CInt(IntLocal_AppearanceIndex), 0, _
                                             IntLocal_TableItemMaxCount, Ig_TextInputMaxCount, Ig_CheckBoxMaxCount)

                'テーブルコントロールインデックスの数分だけコントロール作成を許可する
                ReDim Lst_2RowAddList(IntLocal_TableItemMaxCount)

                '定数で作られているのであらかじめテーブルごとの定数情報を取得する(テーブル情報)
                Ip_CInputInfo = ClsPub_SystemTableWrite(CInt(IntLocal_AppearanceIndex), 0)
                ' Maps each table item number to its slot in the text-box or check-box array; for
                ' example, an item number of 5 might map to text-box slot 3.
                Ip_TableItemCtrlIdx = ClsPub_SystemTableWrite.TableCtrlIndex(CInt(IntLocal_AppearanceIndex), 0)
                Cls_TypeCtrlInfo = Cls_CtrlInfo
                ' Sized so valid slots run from 0 to Ig_TextInputMaxCount - 1; a count of 11 gives
                ' slots 0 to 10. Because there is no Preserve, every slot starts as Nothing on
                ' each call.
                ReDim Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputMaxCount - 1)

                'コントロールバッファークラスを操作する為の宣言をおこなう
                ClsLocal_ControlToBufferCtrl = New NSDClass.NSD_ControlToBuffer_Info

                ' The buffer object is given the table number, data style 0 and the shared
                ' helpers, so each InitControl_OneTextBoxItem call below can resolve the item it
                ' receives.
                With ClsLocal_ControlToBufferCtrl
                    .SetTableNo = IntLocal_AppearanceIndex
                    .DataStyleNo = 0
                    .CtrlInfo = Cls_CtrlInfo
                    .SystemTableWrite = Cls_SystemTableWrite
                    .DataFile = ClsPub_DataFile
                    .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                    .SpeciallyIndexInfo = Cls_SpeciallyIndexInfo
                End With

                BlnLocal_2RowEnd = True

                'テキストボックスの処理をする
                For In_TextInputInfo = CInt(NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_No) To IntLocal_TableItemMaxCount
                    ' The first pass handles text-box items only; check-box items are skipped here
                    ' and handled by the second loop.
                    If Ip_CInputInfo.Items(CType(In_TextInputInfo, Integer)).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then Continue For

                    ' Per-item layout flags are reset so a value from the previous item never
                    ' carries over to the buffer call for this one.
                    IntTextHeightStyle = 0
                    BlnLocal_Text2Row = False

                    ' The list is created lazily, so an item number gets a list only if it is a
                    ' text-box item that this loop reaches.
                    If Lst_2RowAddList(In_TextInputInfo) Is Nothing Then Lst_2RowAddList(In_TextInputInfo) = New ArrayList


                    Ig_TextInputInfo = Ip_TableItemCtrlIdx.Items(CType(In_TextInputInfo, Integer))

                    'メモリ配置チェック
                    If Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo) Is Nothing Then
                        ' The array was just re-created, so this normally makes a new wrapper; an
                        ' existing one is kept only when two item numbers map to the same slot.
                        Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo) = New NSDTextBox
                    End If

                    '各プロパティーに既定値をセットする
                    Call InitControl_OneTextBox(Cls_TypeCtrlInfo, Ig_TextInputInfo, CType(In_TextInputInfo, Integer), IntLocal_AppearanceIndex)
                    ' The generic defaults are applied before the Select Case, so the
                    ' case-specific settings below override them.
                    BlnLocal_2RowEnd = True

                    '独自設定の場合
                    Select Case In_TextInputInfo
                        ' Each case pairs a table item number with a fixed set of form controls.
                        ' The item named Txt_No drives Txt_CName, with a selection help list, a
                        ' write button and a linked name label.
                        Case NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_No
                            With Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo)
                                .SetTextBox = Txt_CName
                                .SetLabel = Lbl_CName
                                Call Set_HelpList(Cls_TypeCtrlInfo, Ig_TextInputInfo, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, _
                                                  Btn_CName_Help, Btn_CName_Write, True, True, NSDSystemTable.TableNo.Tbl_Unknown)
                                With CType(.SetLinkInfoObject, NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo)
                                    ' This style makes choosing an entry in the selection window
                                    ' read that record and place its fields into the controls
                                    ' listed in ClsLocal_ReadSetInfo.
                                    .IntCls_SettingStyle = NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo.NSD_PG_TEXT_LINK_SETTING_STYLE.STYLE_READ_AND_SELECT_CTRL

                                    '選択ウィンドウを開いて選択すると読み込みを行いたいのでセットする
                                    ClsLocal_ReadSetInfo = New NSDDataFile.NSD_READ_AND_SETTING_CONTROL_INFO
                                    With ClsLocal_ReadSetInfo
                                        ' Record number 0 is the starting value; it is replaced by
                                        ' IntCls64_CustomerRecodeNo only when this form was opened
                                        ' from another input.
                                        .Int64_ReadRecodeNo = 0
                                        .Int_ReadTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                        ' Field names and target controls pair up by position:
                                        ' Str_No goes to Txt_CName and Str_RName goes to
                                        ' Lbl_CName_Help. Both arrays therefore need two entries.
                                        ReDim .Str_FieldName(1)
                                        .Str_FieldName(0) = "Str_No"
                                        .Str_FieldName(1) = "Str_RName"
                                        ReDim .Ctrl_DataSetCtrl(1)
                                        .Ctrl_DataSetCtrl(0) = Txt_CName
                                        .Ctrl_DataSetCtrl(1) = Lbl_CName_Help
                                        Lbl_CName_Help.Text = Nothing
                                        ' The format array is sized to match the two fields, but
                                        ' its entries are left as Nothing.
                                        ReDim .Str_SettingFormat(1)
                                    End With
                                    .Cls_SettingObject = ClsLocal_ReadSetInfo

                                    ' When the form was opened from another input, the customer
                                    ' record is read right away and its record number is stored in
                                    ' the text box's Tag.
                                    If BlnCls_CallOtherInput Then
                                        ClsLocal_ReadSetInfo.Int64_ReadRecodeNo = IntCls64_CustomerRecodeNo
                                        ClsPub_DataFile.Read_DataFileAndSetCtrl(ClsLocal_ReadSetInfo)
                                        Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo).SetTextBox.Tag = ClsLocal_ReadSetInfo.Int64_ReadRecodeNo
                                    End If

                                    '指定ラベルにヘルプの内容を表示します
                                    ClsLocal_LinkLabel = New NSD_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO
                                    With ClsLocal_LinkLabel
                                        .Label = Lbl_CName_Help
                                        .LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                        Dim Cls_SystemTableInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
                                        ' The link label shows field 1 of the customer table,
                                        ' using that field's internal name.
                                        ClsPub_SystemTableWrite.GetTableFieldName(.LinkTableNo, 1, Cls_SystemTableInfo)
                                        .LinkFieldName = Cls_SystemTableInfo.Str_InsideName
                                    End With

                                    .Cls_LinkLabelList = New ArrayList
                                    .Cls_LinkLabelList.Add(ClsLocal_LinkLabel)
                                End With

                                '取引を検索している場合は取引先は編集できない
                                If BlnCls_CallOtherInput Then
                                    .SetTextBox.ReadOnly = True
                                    .TextInitialize = False
                                End If
                            End With
                        Case NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_RName
                            With Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo)
                                .SetTextBox = Txt_No
                                .SetLabel = Lbl_No
                            End With
                            ' The menu caption is set while this item is processed, so it changes
                            ' only when the table definition contains this item as a text box.
                            TSMI_ChangeNo.Text = "お届先№の変更(&C)"
                        ' The item named Txt_Furigana drives Txt_Name; text typed there is
                        ' converted into Txt_KanaName using the corporation-to-furigana style. Per
                        ' the Change flags, this also happens when the reading box is still empty.
                        Case NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Furigana
                            With Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo)
                                .SetTextBox = Txt_Name
                                .SetLabel = Lbl_Name
                                .SetOtherTextBox = Txt_KanaName
                                .ChangeOtherTextString = True
                                .ChangeOtherTextNotInputString = True
                                .OtherTextChangeStyle = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_CorporationToFurigana
                                .LostFocusDataChange = True
                            End With
                        ' Txt_KanaName gets a button that runs the name-to-furigana conversion. It
                        ' is also marked for two-row layout, with the OtodokeInfo KanaName index
                        ' added to its list.
                        Case NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_ZipCode       '3行目に(フリガナの右)
                            With Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo)
                                .SetTextBox = Txt_KanaName
                                .AddLabelCtrl(Btn_KanaName, True)
                                .SetButton = Btn_KanaName
                                .RunButton = NSDTextBox.NSD_TEXT_BUTTON.RUN_CHANGE_NAME_TO_FURIGANA
                                .RunButtonHelpOnOff = False
                                Lst_2RowAddList(In_TextInputInfo).Add(NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_KanaName)
                                .InputCustomMsg = "フリガナ"

                            End With
                            BlnLocal_Text2Row = True
                        ' Txt_ZipCode is paired with Txt_Address as its other text box, so the
                        ' zip-to-address run button and lost-focus conversion can write the
                        ' address there. A zip help list is also attached.
                        Case NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Address
                            With Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo)
                                .SetTextBox = Txt_ZipCode
                                ReDim ObjOtherTextBoxs(0)
                                ObjOtherTextBoxs(0) = Txt_Address
                                .SetOtherTextBoxs = ObjOtherTextBoxs
                                .SetLabel = Lbl_ZipCode
                                Call Set_HelpList(Cls_TypeCtrlInfo, Ig_TextInputInfo, NSDSystemTable.TableNo.Tbl_ZipCode, _
                                                  Btn_ZipCode_Help, Nothing, True, True, NSDSystemTable.TableNo.Tbl_Unknown)
                                .RunButton = NSDTextBox.NSD_TEXT_BUTTON.RUN_CHANGE_ZIP_TO_ADDRESS2
                                .RunButtonHelpOnOff = True
                                .ChangeOtherTextString = True
                                .ChangeOtherTextNotInputString = True
                                .LostFocusDataChange = True
                                Lst_2RowAddList(In_TextInputInfo).Add(NSDSystemTableWrite.NSD_OtodokeInfo_TextIndex.Txt_ZipCode)
                                .InputCustomMsg = "郵便番号"
                            End With
                        ' This item binds Txt_Address and sets height style 2, which is passed to
                        ' the buffer as IntTextHeightStyle.
                        Case NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Tel_1
                            With Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo)
                                .SetTextBox = Txt_Address
                                .SetLabel = Lbl_Address
                            End With
                            IntTextHeightStyle = 2
                        Case NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Tel_2
                            With Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo)
                                .SetTextBox = Txt_TelNo1
                                .SetLabel = Lbl_TelNo1
                            End With
                        Case NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Tel_3
                            With Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo)
                                .SetTextBox = Txt_TelNo2
                                .SetLabel = Lbl_TelNo2
                            End With
                        ' Txt_EMail gets a mail run button. Its input width is kept fixed, and the
                        ' item is laid out in two rows.
                        Case NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_Okurijyou_Name
                            With Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo)
                                .SetTextBox = Txt_EMail
                                .SetLabel = Lbl_EMail
                                .SetButton = Btn_Mail
                                .RunButton = NSDTextBox.NSD_TEXT_BUTTON.RUN_MAIL
                                .RunButtonHelpOnOff = False
                                .InputTextChangeWidth = False
                            End With
                            BlnLocal_Text2Row = True
                        ' Txt_Memo gets a button whose run action is RUN_NOTHING. Its input width
                        ' is kept fixed, and the item is laid out in two rows.
                        Case NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Chk_Okurijyou_Otodokesaki
                            With Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo)
                                .SetTextBox = Txt_Memo
                                .SetLabel = Lbl_Memo
                                .SetButton = Btn_Memo
                                .RunButton = NSDTextBox.NSD_TEXT_BUTTON.RUN_NOTHING
                                .RunButtonHelpOnOff = False
                                .InputTextChangeWidth = False
                            End With
                            BlnLocal_Text2Row = True
                        ' Txt_UseKind is backed by Cmb_UseKind, and this text box is recorded as
                        ' Cls_LastInputTextBox.
                        Case NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Chk_Okurijyou_Irainushi
                            With Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo)
                                .SetTextBox = Txt_UseKind
                                .SetLabel = Lbl_UseKind
                                .SetComboBox = Cmb_UseKind
                                .InputTextChangeWidth = False
                            End With
                            Cls_LastInputTextBox = Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo).SetTextBox
                        ' Txt_LastWriteDay shows the update date; this is the only item that
                        ' passes False as BlnLocal_2RowEnd.
                        Case NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Chk_Okurijyou_Triatukai
                            With Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo)
                                .SetTextBox = Txt_LastWriteDay
                                .SetLabel = Lbl_LastWriteDay
                                .InputCustomMsg = "更新日を表示します。"
                                BlnLocal_2RowEnd = False
                            End With
                        ' Any text-box item not listed above ends the whole loop. Later items are
                        ' then never processed, and this item's wrapper keeps only its defaults
                        ' without the standard settings or the buffer step.
                        Case Else
                            Exit For
                    End Select

                    'ラベルコントロールとグループボックスコントロールを取得する
                    SetObjCtrol(Cls_FromRefButtonTabPage1, GB_Main)
                    ' A control found by SetObjCtrol is added to the wrapper as an extra label
                    ' control, so its color is reset along with the item's own label.
                    If Cls_FromRefButtonTabPage1 IsNot Nothing Then
                        Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo).AddLabelCtrl(Cls_FromRefButtonTabPage1, False)
                    End If

                    ' The standard settings run after the case-specific ones, so they see the
                    ' final ReadOnly and TextInitialize values and any other-form object.
                    Call InitControl_TextBox_SetStdInfo(Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo))

                    'コントロールバッファークラスにコントロールデータを移動する
                    Call ClsLocal_ControlToBufferCtrl.InitControl_OneTextBoxItem(Ig_TextInputInfo, CType(In_TextInputInfo, Integer), BlnLocal_2RowEnd, BlnLocal_Text2Row, IntTextHeightStyle)

                    ' The button settings are applied last, after the item has been passed to the
                    ' buffer object.
                    Call InitControl_Button_SetStdInfo(Cls_TypeCtrlInfo.Cls_TextBox(Ig_TextInputInfo))
                Next


                'チェックボックスがある場合
                '項目数が存在しない場合は何も処理を行わない
                If Ig_CheckBoxMaxCount > 0 Then

                    'チェックボックスの処理をする
                    ReDim Cls_TypeCtrlInfo.Cls_CheckBox(Ig_CheckBoxMaxCount - 1)

                    ' Second pass over all items, handling only the check-box kind. It runs only
                    ' when the earlier count reported at least one check box.
                    For In_TextInputInfo = CInt(NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_No) To IntLocal_TableItemMaxCount
                        If Ip_CInputInfo.Items(CType(In_TextInputInfo, Integer)).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                            Continue For
                        Else
                            Ig_CheckBoxInfo = Ip_TableItemCtrlIdx.Items(CType(In_TextInputInfo, Integer))

                            'メモリ配置チェック
                            Cls_TypeCtrlInfo.Cls_CheckBox(Ig_CheckBoxInfo) = New NSDCheckBox
                            ' Unlike the text-box pass, each check-box slot always gets a new
                            ' wrapper before its defaults are applied.
                            Call InitControl_OneCheckBox(Cls_TypeCtrlInfo, Ig_CheckBoxInfo, CInt(In_TextInputInfo))
                            ' Only Case Else exists, so every check-box item receives the same
                            ' treatment.
                            Select Case In_TextInputInfo
                                Case Else
                                    If String.IsNullOrEmpty(Cls_TypeCtrlInfo.Cls_CheckBox(Ig_CheckBoxInfo).SetCheckBox.Text) = True Then
                                        ' A check box with no caption text gets border width 2.
                                        Cls_TypeCtrlInfo.Cls_CheckBox(Ig_CheckBoxInfo).BorderWidth = 2
                                    End If

                                    'ラベル、グループボックスコントロール保留用
                                    If Cls_FromRefButtonTabPage1 IsNot Nothing Then
                                        ' This uses whatever control the last text-box iteration
                                        ' left in Cls_FromRefButtonTabPage1.
                                        Cls_TypeCtrlInfo.Cls_CheckBox(Ig_CheckBoxInfo).AddLabelCtrl(Cls_FromRefButtonTabPage1)
                                    End If

                                    '項目名ラベルコントロール保留用
                                    If Cls_FromRefButtonTabPage2 IsNot Nothing Then
                                        Cls_TypeCtrlInfo.Cls_CheckBox(Ig_CheckBoxInfo).AddLabelCtrl(Cls_FromRefButtonTabPage2)
                                    End If

                                    With Cls_TypeCtrlInfo.Cls_CheckBox(Ig_CheckBoxInfo)
                                        ' The suffix is appended only when a custom message
                                        ' exists; an empty message is left unchanged.
                                        If NSDIsNullOrEmpty(.CustomMsg) = False Then
                                            .CustomMsg = .CustomMsg & "の場合はチェックを付けます。"
                                        End If
                                    End With

                                    ' A definition item marked read-only gives a disabled check
                                    ' box, and any other item gives an enabled one.
                                    Cls_TypeCtrlInfo.Cls_CheckBox(Ig_CheckBoxInfo).SetCheckBox.Enabled = Not Ip_CInputInfo.Items(CType(In_TextInputInfo, Integer)).Txt_ReadOnly


                                    '初期化
                                    Call InitControl_CheckBox_SetStdInfo(Cls_TypeCtrlInfo.Cls_CheckBox(Ig_CheckBoxInfo))
                            End Select
                        End If
                    Next
                End If

                'テキストボックス初期化
                Call Set_AddChangeGetTextBox(Cls_TypeCtrlInfo, Lst_2RowAddList, Ip_TableItemCtrlIdx)

                With Cls_TypeCtrlInfo
                    ' These objects are created only if missing, so move information already in
                    ' Cls_TypeCtrlInfo is kept.
                    If .Cls_CtrlMoveInfo Is Nothing Then .Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                    If .Cls_CtrlList Is Nothing Then .Cls_CtrlList = New ArrayList

                    ClsLocal_MCtrlSet = New NSD_PG_MaintenanceCtrlSettingInfo
                    ClsLocal_MCtrlSet.Cls_DKind = Cls_TypeCtrlInfo

                    ' The loop body never changes Int_MIndex, so the loop ends only because
                    ' InitControl_SetMaintenanceCtrlInfo advances it; the loop covers items up to
                    ' and including IntLocal_TableItemMaxCount.
                    Do While ClsLocal_MCtrlSet.Int_MIndex <= IntLocal_TableItemMaxCount
                        Dim Cls_CInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                        ClsPub_SystemTableWrite.GetTableFieldName(IntLocal_AppearanceIndex, ClsLocal_MCtrlSet.Int_MIndex, Cls_CInfo)

                        ' Any control kind other than check box is registered with the text-box
                        ' style.
                        Dim IntLocal_CtrlStyle As NSDControlMove.NSD_CM_Ctrl_Style = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                        Select Case Cls_CInfo.Int_ControlKind
                            Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                IntLocal_CtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                            Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                IntLocal_CtrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                        End Select

                        ' ObjRefTabPage is always Nothing here, so every item is registered
                        ' without a tab page.
                        ObjRefTabPage = Nothing
                        With ClsLocal_MCtrlSet
                            .Int_CStyle = IntLocal_CtrlStyle
                            .Int_SkipGroupNo = Cls_CInfo.Int_SkipGroupNo
                            ' The start index is set to the current item index before each
                            ' registration call.
                            .Int_SIndex = ClsLocal_MCtrlSet.Int_MIndex
                            .Ctrl_TabPage = CType(ObjRefTabPage, TabPage)
                        End With
                        Call InitControl_SetMaintenanceCtrlInfo(ClsLocal_MCtrlSet)
                    Loop
                    ' The skip list is built only after every item has been registered, so it
                    ' includes all of their skip group numbers.
                    Cls_TypeCtrlInfo.Cls_CtrlMoveInfo.SetSkipList()
                End With

            Catch ex As Exception

            End Try
        Finally
            ' The buffer object exists only for this method; it is disposed whether setup finished
            ' or was stopped by a swallowed exception.
            If ClsLocal_ControlToBufferCtrl IsNot Nothing Then
                ClsLocal_ControlToBufferCtrl.Dispose()
                ClsLocal_ControlToBufferCtrl = Nothing
            End If
        End Try


    End Sub

#Region "コントロールの属性を設定する"
    'コントロールの配置サイズを設定する
    Private Sub Init_StdControl()


        ' Any exception here is discarded, so the remaining size tags after a failing line are
        ' simply not set.
        Try
            ToolStripStatusLabel1.Text = Nothing
            ToolStripStatusLabel2.Text = Nothing
            '検索用ボタンのイメージを作成する(検索用コンボボックスがある場合)

            If Cls_DropDownComboButtonImage Is Nothing Then
                ' The image is created only once; later calls reuse it until Init_End_StdControl
                ' disposes it and sets the field back to Nothing.
                With New NSDClass.NSD_ControlInfo
                    Cls_DropDownComboButtonImage = .GetDropDownComboButtonImage
                End With
            End If

            If Cls_DropDownComboButtonImage IsNot Nothing Then
                ' The button gets its own clone, so disposing the shared image later does not
                ' dispose the button's background.
                Btn_HelpList.BackgroundImage = CType(Cls_DropDownComboButtonImage.Clone, Image)
            End If


            'メイン表示部分(初期形式)を変更します
            NUD_DispData.ForeColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor

            '入力文字のサイズ変更の初期値を取得する
            TSMI_InputTxtSize_01.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
            ' Each menu item carries its text-size level in Tag, from SIZE_NORMAL for the first
            ' item up to SIZE_05 for the sixth.
            TSMI_InputTxtSize_02.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01
            TSMI_InputTxtSize_03.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02
            TSMI_InputTxtSize_04.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03
            TSMI_InputTxtSize_05.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04
            TSMI_InputTxtSize_06.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05

            '全体のフォームサイズを変更する
            TSMI_Size_Normal.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
            ' The form-size menu items likewise carry their state level in Tag: normal, middle and
            ' large.
            TSMI_Size_Middle.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
            TSMI_Size_Large.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE
        Catch ex As Exception

        End Try
    End Sub

    '終了処理
    Private Sub Init_End_StdControl()
        Try
            'グラフィックの利用を終了する
            If Cls_DropDownComboButtonImage IsNot Nothing Then
                ' After disposal the field is cleared to Nothing, so the next Init_StdControl call
                ' creates a new image instead of reusing a disposed one.
                Cls_DropDownComboButtonImage.Dispose()
                Cls_DropDownComboButtonImage = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    '「使用区分」コンボコントロールを初期化する(検索付き)
    Private Sub Init_UseComboBox(ByRef ClsRef_Cmb As ComboBox)
        Try
            With ClsRef_Cmb
                ' Clearing first means repeated calls leave exactly three entries instead of
                ' adding duplicates.
                .Items.Clear()
                ' Each entry pairs its display text with a data use-kind value; the order is in
                ' use, stopped, deleted, and index 0 selects the in-use entry.
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("使用中", NSDDataFile.NSD_DATA_USE_KIND.USE_OK))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("停止中", NSDDataFile.NSD_DATA_USE_KIND.USE_STOP))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("削除", NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE))
                .SelectedIndex = 0
            End With
        Catch ex As Exception

        End Try
    End Sub

#Region "コントロールを初期化する(詳細)"

    '各コントロールの基本設定を設定する(各プロパティーに対する共通値をセットする)
    Private Sub InitControl_TextBox_SetStdInfo(ByRef ClsRef_TextBox As NSDTextBox)
        ' These are filled only when the wrapper has an other-form object, in order to wire that
        ' object's button.
        Dim ClsLocal_WriteButton As NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo
        Dim ClsLocal_OtherFormRun As NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo
        Try
            With ClsRef_TextBox
                '変更前入力データをすべて削除する
                If .TextInitialize Then .SetTextBox.Text = Nothing

                '色選択関連を設定する
                .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                ' Every color comes from the client system color settings, so all text boxes share
                ' the same focus and text colors.
                .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor

                ' The item label and any extra label controls, such as the one added from
                ' SetObjCtrol, are reset to black.
                If .SetLabel IsNot Nothing Then .SetLabel.ForeColor = Color.Black
                If .LabelCtrlList IsNot Nothing Then
                    'ラベルコントロールの文字色を黒色に戻す
                    For Int_CNo As Integer = 0 To .LabelCtrlList.Count - 1
                        .LabelCtrl(Int_CNo).ForeColor = Color.Black
                    Next
                End If
                ' Read-only boxes, such as Txt_CName when the form was opened from another input,
                ' get a light grey background; editable ones get white.
                If .SetTextBox.ReadOnly = True Then
                    .SetTextBox.BackColor = ColorTranslator.FromOle(RGB(&HF1, &HF1, &HF1))
                Else
                    .SetTextBox.BackColor = Color.White
                End If
                ' LostFocusColor is always white, even for read-only boxes.
                .LostFocusColor = Color.White

                'フォントサイズの配列を設定する
                .FontSizeRate = SngCls_FontRate

                'テキストボックスの内容に変化が無い場合は前の状態に戻す
                .LostFocusSizeReturn = True

                'コントロールにイベントを登録する
                AddHandler .Event_TextGotFocus, AddressOf TextBox_GotFocus
                ' KeyDown is attached directly to the underlying TextBox, while the focus and
                ' preview-key events come from the wrapper's own events.
                AddHandler .SetTextBox.KeyDown, AddressOf TextBox_KeyDown
                AddHandler .Event_TextLostFocus, AddressOf TextBox_LostFocus
                AddHandler .Event_TextPreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                ' When another form is linked, its button's Tag holds the table number and this
                ' wrapper, and its Click runs FromShow_Button_Click. A missing button leaves
                ' nothing wired.
                If .SetOtherFormObject IsNot Nothing Then
                    ClsLocal_OtherFormRun = CType(.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo)
                    ClsLocal_WriteButton = New NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo
                    ClsLocal_WriteButton.Int_TableNo = ClsLocal_OtherFormRun.Int_Form_TableNo
                    ClsLocal_WriteButton.Cls_TextBox = ClsRef_TextBox
                    If ClsLocal_OtherFormRun.Cls_Button IsNot Nothing Then
                        ClsLocal_OtherFormRun.Cls_Button.Tag = ClsLocal_WriteButton
                        AddHandler ClsLocal_OtherFormRun.Cls_Button.Click, AddressOf FromShow_Button_Click
                    End If
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    '各チェックボックスコントロールの既定値を書き込む
    Private Sub InitControl_CheckBox_SetStdInfo(ByRef ClsRef_CheckBox As NSDCheckBox)
        ' Any exception is discarded, so a failure leaves the check box partly reset and possibly
        ' without its handlers.
        Try
            With ClsRef_CheckBox
                'チェックを外す
                .SetCheckBox.Checked = False

                'チェックボックスのテキストの初期状態を改める
                If .SetCheckBox IsNot Nothing Then
                    ' The check box text, its label and any extra label controls are all returned
                    ' to black.
                    .SetCheckBox.ForeColor = Color.Black
                End If

                If .SetLabel IsNot Nothing Then
                    .SetLabel.ForeColor = Color.Black
                End If

                'ラベルコントロールの色を戻す
                If .LabelCtrlList IsNot Nothing Then
                    For Int_CNo As Integer = 0 To .LabelCtrlList.Count - 1
                        .LabelCtrl(Int_CNo).ForeColor = Color.Black
                    Next
                End If

                'イベント登録
                AddHandler ClsRef_CheckBox.Event_CheckBoxGotFocus, AddressOf CheckBox_GotFocus
                ' Focus, checked-change and validation events from the wrapper are routed to this
                ' form's handlers.
                AddHandler ClsRef_CheckBox.Event_CheckBoxCheckedChanged, AddressOf CheckBox_CheckedChanged
                AddHandler ClsRef_CheckBox.Event_CheckBoxValidated, AddressOf CheckBox_Validated
            End With
        Catch ex As Exception

        End Try
    End Sub


#End Region



#End Region

End Class
