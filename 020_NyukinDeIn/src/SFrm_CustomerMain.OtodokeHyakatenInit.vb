' Builds the input controls of two customer tables on this form, the Otodoke list and the
' Hyakaten1 info, and handles the result of the group dialog. Each Init method reads the table
' number for its index and the field counts, then makes passes over the system-table fields in
' order. The first pass binds text-box fields to NsdC controls. The next binds check-box fields.
' The last registers every field for control movement, and the skip list is then built. Both Init
' methods fill the NSD_OneTableCtrlInfo held in Cls_MainCtrlInfo, so later code sees the wrappers
' created here. Any exception is caught and dropped, and whatever state was built before it stays
' in place.
Imports CYRIBEX_DenpyoDataInfo  'クラス関連定数,共有関数使用のため
Imports CYRIBEXSystemTable   '文字列部品検索時
Imports CYRIBEXSystemTableWrite '項目設定情報利用時
Imports VelveNex

Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form


    '移動してしまうコントロールで 任意のインデックスのBlnCls_CtrlSetEventInfoがTrueならば IsMouseSetInfoがTrueでもLeaveイベント、GotFocusイベントでのコントロール制御を行うチェック追加

    Private Sub Event_CustomerGroupListResult(ByVal sender As Object, ByVal e As Integer)
        ' Handles the group dialog's result. sender must be a Dialog_GroupInfo, because DirectCast
        ' throws otherwise, and the catch below then drops the exception so nothing is written.
        ' The code box gets the number as text, so group 0 shows "0", and 0 also puts the no-group
        ' wording in the name label.
        Try
            Dim CastDialogGroupInfo As Dialog_GroupInfo = DirectCast(sender, Dialog_GroupInfo)

            CastDialogGroupInfo.GroupNoCodeTextBox.SetTextBox.Text = CStr(CastDialogGroupInfo.SelectGroupNo)

            If CastDialogGroupInfo.SelectGroupNo = 0 Then
                CastDialogGroupInfo.GroupNameLabel.Text = "グループ指定なし"
            Else
                CastDialogGroupInfo.GroupNameLabel.Text = CastDialogGroupInfo.SelectGroupName
            End If

            ' This only clears the local variable. The dialog itself is neither closed nor
            ' disposed here.
            CastDialogGroupInfo = Nothing

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Binds the Otodoke list fields of the table at IntVal_Index to the NsdC_Otodoke1 controls. It
    ''' also attaches the add, delete and list-selection handlers to that control set. The text-box
    ''' pass must run before Set_AddChangeGetTextBox and the movement registration, because both of
    ''' those read the wrappers and lists that the pass fills.
    ''' </summary>
    Private Sub Init_CustomerOtodokeListControl(ByVal IntVal_Index As CYRIBEX_PG_CtrlTableInfo)
        ' This is declared outside the Try so that the Finally block can still dispose it when the
        ' body fails partway.
        Dim ItemInfoClass As CYRIBEXClass.NSD_ControlToBuffer_Info = Nothing '追加時 20180209
        Try
            '使用変数
            Dim IsMouseSetInfo As Boolean '追加時のコントロールの作成 20180301
            Dim ChangeGetTextBox() As ArrayList '変換後取得項目用
            Dim CtrlInfo As NSD_OneTableCtrlInfo
            Dim MainCtrlSetInfo As CYRIBEX_PG_MaintenanceCtrlSettingInfo
            Dim OneItemIndexInfo As NSDTableItemIndexInfo
            Dim OneItemInputInfo As NSDTableItemInputInfo
            Dim MaxCount As Integer
            Dim InpDataStyleNo As Integer
            Dim TableItemFieldIndex As CYRIBEX_CustomerOtodokeListInfo_TextIndex
            Dim FieldTextBoxMaxCount As Integer 'フィールドでのテキストボックスMAX数
            Dim TableNo As CYRIBEXSystemTable.TableNo
            Dim DummyControl As Object
            Dim LableDummyControl As Object
            Dim TableFieldInfo As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo

            Dim Int_TextBoxGetIndex As Integer  '取得フィールドのテキストボックス配列インデックス値

            Dim TextBoxMaxLength As Integer
            Dim TextBoxInputKind As Integer

            Dim CheckBoxMaxCount As Integer
            Dim Int_CheckBoxGetIndex As Integer

            Dim TextBoxInputControl As CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_STYLE
            Dim BlnReadyOnly As Boolean

            '項目名称設定
            Dim DataStyleNo As Integer = 0
            ' The table number comes from the shared control table for this index. Every
            ' system-table lookup below is keyed by it, with DataStyleNo fixed at 0.
            TableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            ' The counts are set to zero before InitControl_GetMaxCount receives them. MaxCount
            ' then bounds all three field loops, and the other two counts size the control arrays.
            MaxCount = 0
            FieldTextBoxMaxCount = 0
            CheckBoxMaxCount = 0

            InitControl_GetMaxCount(TableNo, DataStyleNo, MaxCount, FieldTextBoxMaxCount, CheckBoxMaxCount)

            ' ReDim to MaxCount gives indexes 0 to MaxCount, one list slot per field index. For
            ' example, MaxCount 5 gives six slots.
            ReDim ChangeGetTextBox(MaxCount)
            ' OneItemInputInfo holds each field's settings, such as the control kind and the
            ' read-only flag. OneItemIndexInfo maps a field index to its slot in the text-box or
            ' check-box array.
            OneItemInputInfo = Mdl_Common.ClsPub_SystemTableWrite(TableNo, DataStyleNo)
            OneItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(TableNo, DataStyleNo)

            CtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)
            ' This gives slots 0 to FieldTextBoxMaxCount-1, so 6 text boxes give slots 0 to 5.
            ' Without Preserve, any wrappers already in the array are dropped.
            ReDim CtrlInfo.Cls_TextBox(FieldTextBoxMaxCount - 1)

            ' One helper is shared by every text-box field in the pass below. It carries the
            ' table, style and CtrlInfo, so its per-field call needs only indexes and flags.
            ItemInfoClass = New CYRIBEXClass.NSD_ControlToBuffer_Info  '追加時 20180209
            With ItemInfoClass
                .SetTableNo = TableNo
                .DataStyleNo = DataStyleNo
                .CtrlInfo = CtrlInfo  '保持コントロール情報
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = Mdl_Common.ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With

            TableItemFieldIndex = CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_No
            InpDataStyleNo = 0

            DummyControl = Nothing
            LableDummyControl = Nothing
            IsMouseSetInfo = True '追加時にコントロールインデックスがシステムテーブルの順序に依存しないため 追加時のコントロールの作成 20180301
            Do

                ' The pass walks field indexes from Txt_No up to MaxCount and skips any field
                ' whose kind is not text box. For example, if field 3 is a check box, the index
                ' steps from 3 to 4 without touching ChangeGetTextBox(3).
                If TableItemFieldIndex > MaxCount Then Exit Do
                If OneItemInputInfo.Items(TableItemFieldIndex).Int_ControlKind <> NSD_INPUT_CONTROL_KIND.Kind_TextBox Then _
                                                    TableItemFieldIndex += 1 : Continue Do

                TextBoxInputKind = 0
                TextBoxMaxLength = 0
                TextBoxInputControl = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_STYLE.INPUT_NORMAL
                BlnReadyOnly = False
                ' Only text-box fields get a list here. Slots for other kinds stay Nothing when
                ' the array is passed to Set_AddChangeGetTextBox.
                If ChangeGetTextBox(TableItemFieldIndex) Is Nothing Then ChangeGetTextBox(TableItemFieldIndex) = New ArrayList

                ' The wrapper slot comes from the index table, not from the field index itself, so
                ' field order and slot order can differ.
                Int_TextBoxGetIndex = OneItemIndexInfo.Items(TableItemFieldIndex)

                ' A wrapper already in the slot is reused, and a new one is created only when the
                ' slot is empty.
                If CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex) Is Nothing Then CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex) = New NSDTextBox

                InitControl_OneTextBox(CtrlInfo, Int_TextBoxGetIndex, TableItemFieldIndex, TableNo)
                IsMouseSetInfo = True  '追加時にコントロールインデックスがシステムテーブルの順序に依存しないため 追加時のコントロールの作成 20180301
                ' The Select picks the NsdC_Otodoke1 slot for each known field. A text-box field
                ' not listed here hits Case Else, which ends the whole text-box pass rather than
                ' skipping that one field.
                Select Case TableItemFieldIndex
                    Case CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_No
                        InpDataStyleNo = 0

                    Case CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_OtodokeID
                        InpDataStyleNo = 1
                        ' The Add and Delete buttons and the list view are wired only when the
                        ' OtodokeID field is met. Each flag in BlnCls_CtrlSetEventInfo records
                        ' that its handler has been attached.
                        AddHandler NsdC_Otodoke1.Ctrl_Button(VelveNex.NSDC_Otodoke.CYRIBEXButtonKind.Button_Add, InpDataStyleNo).Click, AddressOf Btn_OtodokeListAdd_Click
                        BlnCls_CtrlSetEventInfo(0) = True
                        AddHandler NsdC_Otodoke1.Ctrl_Button(VelveNex.NSDC_Otodoke.CYRIBEXButtonKind.Button_Delete, InpDataStyleNo).Click, AddressOf Btn_OtodokeListDelete_Click
                        BlnCls_CtrlSetEventInfo(1) = True
                        AddHandler NsdC_Otodoke1.Ctrl_ListView(VelveNex.NSDC_Otodoke.SyneLinIndex.ListView_OtodokeList).SelectedIndexChanged, AddressOf Lv_OtodokeList_SelectedIndexChanged
                        BlnCls_CtrlSetEventInfo(2) = True

                    Case CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_Memo
                        InpDataStyleNo = 2

                    Case CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_UseKind
                        InpDataStyleNo = 3

                    Case CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_LinkDataParentID
                        InpDataStyleNo = 4

                    Case CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_DataInputLastDay
                        InpDataStyleNo = 5


                    Case Else
                        Exit Do

                End Select

                With CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex)

                    ' InpDataStyleNo is the slot in Ctrl_Txt and Ctrl_Label, so the numbers set in
                    ' the Select must match the control order of NsdC_Otodoke1.
                    .SetTextBox = NsdC_Otodoke1.Ctrl_Txt(InpDataStyleNo)
                    .SetLabel = NsdC_Otodoke1.Ctrl_Label(InpDataStyleNo)
                End With

                If DummyControl Is Nothing = False Then
                    CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex).AddLabelCtrl(DummyControl, False)
                End If

                ' The standard setup runs after SetTextBox and SetLabel are assigned, so it works
                ' on the controls already bound.
                InitControl_TextBox_SetStdInfo(CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex)) '標準情報設定追加 20150915

                ''取得項目情報設定
                ItemInfoClass.InitControl_OneTextBoxItem(Int_TextBoxGetIndex, TableItemFieldIndex, IsMouseSetInfo, BlnReadyOnly, TextBoxInputKind)

                '入力テキストボックスのキーイベント設定
                InitControl_Button_SetStdInfo(CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex))

                TableItemFieldIndex += 1
            Loop '-----

            ' The check-box pass runs only when the table has at least one check box. With zero,
            ' Cls_CheckBox is left exactly as it was.
            If CheckBoxMaxCount >= 1 Then
                ' This gives slots 0 to CheckBoxMaxCount-1. Unlike the text-box pass, each slot
                ' below always gets a new wrapper.
                ReDim CtrlInfo.Cls_CheckBox(CheckBoxMaxCount - 1)

                TableItemFieldIndex = CYRIBEX_CustomerOtodokeListInfo_TextIndex.Txt_No

                Do

                    ' The walk is the same as the text-box pass, but it keeps only fields of
                    ' check-box kind.
                    If TableItemFieldIndex > MaxCount Then Exit Do
                    If OneItemInputInfo.Items(TableItemFieldIndex).Int_ControlKind <> NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then _
                         TableItemFieldIndex += 1 : Continue Do

                    Int_CheckBoxGetIndex = OneItemIndexInfo.Items(TableItemFieldIndex)

                    CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex) = New CYRIBEXCheckBox
                    InitControl_OneCheckBox(CtrlInfo, Int_CheckBoxGetIndex, TableItemFieldIndex)

                    '項目作成後の後処理
                    With TableItemFieldIndex
                    End With

                    ' A check box whose text is empty gets a border width of 2.
                    If String.IsNullOrEmpty(CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex).SetCheckBox.Text) Then
                        CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex).BorderWidth = 2
                    End If

                    If DummyControl Is Nothing = False Then
                        CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex).AddLabelCtrl(DummyControl)
                    End If

                    If LableDummyControl Is Nothing = False Then
                        CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex).AddLabelCtrl(LableDummyControl)
                    End If

                    With CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex)
                        ' The suffix is appended only when CustomMsg already has text, so an empty
                        ' message stays empty.
                        If Not Mdl_Common.NSDIsNullOrEmpty(.CustomMsg) Then .CustomMsg &= "の場合はチェックを付けます。"
                    End With

                    ' The check box is enabled exactly when the system table does not mark the
                    ' field read-only.
                    CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex).SetCheckBox.Enabled = (OneItemInputInfo.Items(TableItemFieldIndex).Txt_ReadOnly = False)

                    InitControl_CheckBox_SetStdInfo(CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex)) '標準情報設定追加 20150915

                    TableItemFieldIndex += 1
                Loop
            End If

            '変換後項目取得情報追加
            Set_AddChangeGetTextBox(CtrlInfo, ChangeGetTextBox, OneItemIndexInfo)

            ' The move info and control list are created only when missing, so anything already
            ' set on CtrlInfo is kept.
            If CtrlInfo.Cls_CtrlMoveInfo Is Nothing Then
                CtrlInfo.Cls_CtrlMoveInfo = New CYRIBEXControlMove.NSD_C_MoveInfo
                CtrlInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True '縦方向移動で複数行コントロール移動 行数以上の可能性有り
            End If

            If CtrlInfo.Cls_CtrlList Is Nothing Then
                CtrlInfo.Cls_CtrlList = New ArrayList
            End If

            ' A single settings object is reused for every field. Cls_DKind points at the same
            ' CtrlInfo, which is how the registration reaches the wrappers built above.
            MainCtrlSetInfo = New CYRIBEX_PG_MaintenanceCtrlSettingInfo
            MainCtrlSetInfo.Cls_DKind = CtrlInfo
            Dim Ctrl_TabPage As Object = Nothing
            ' The exit test reads Int_MIndex, which this loop never assigns directly. The calls
            ' inside the loop are what must move it past MaxCount.
            Do
                '取込情報情報取得
                If MainCtrlSetInfo.Int_MIndex > MaxCount Then Exit Do

                'システムテーブル項目開始インデックス取得用 Add 2007/12/15
                TableFieldInfo = Nothing
                ' The field's definition is fetched for the current Int_MIndex. Its control kind
                ' and skip group feed the settings below.
                Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldName(TableNo, MainCtrlSetInfo.Int_MIndex, TableFieldInfo)
                'システムテーブル項目開始インデックス取得用 Add 2007/12/15 END
                'ControlMoveInfo設定 Add 2009/01/06

                Dim LVcsCtrlMoveInfoCtrlStyle As CYRIBEXControlMove.NSD_CM_Ctrl_Style = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                ' Only check-box fields change the movement style. Every other kind keeps the
                ' text-box style set just above.
                Select Case TableFieldInfo.Int_ControlKind
                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        LVcsCtrlMoveInfoCtrlStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        LVcsCtrlMoveInfoCtrlStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_CheckBox

                End Select

                Ctrl_TabPage = Nothing

                With MainCtrlSetInfo
                    .Int_CStyle = LVcsCtrlMoveInfoCtrlStyle '項目構成部品種類
                    .Int_SkipGroupNo = TableFieldInfo.Int_SkipGroupNo 'グループNo 追加 2009/01/06
                    ' The start index is set to the current field index before the settings are
                    ' registered.
                    .Int_SIndex = MainCtrlSetInfo.Int_MIndex '開始部品インデックス追加
                    Select Case .Int_MIndex
                    End Select
                    ' In this table every field is registered with no tab page.
                    .Ctrl_TabPage = Ctrl_TabPage
                End With

                '入力制御情報設定
                InitControl_SetMaintenanceCtrlInfo(MainCtrlSetInfo)

            Loop

            '項目移動制御設定
            CtrlInfo.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception

        Finally
            ' The helper is disposed whether the body finished or an exception was swallowed.
            If ItemInfoClass IsNot Nothing Then ItemInfoClass.Dispose() : ItemInfoClass = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Binds the Hyakaten1 info fields of the table at IntVal_Index to the NsdC_Hyakaten_01
    ''' controls. It first fills the slip-style combo box, then follows the same passes as the
    ''' Otodoke method. It also ties one field to that combo and registers every field on
    ''' TabHyakkaten01.
    ''' </summary>
    Private Sub Init_CustomerHyakaten1InfoControl(ByVal IntVal_Index As CYRIBEX_PG_CtrlTableInfo)
        Dim ItemInfoClass As CYRIBEXClass.NSD_ControlToBuffer_Info = Nothing '追加時 20180209
        Try
            '使用変数
            Dim IsMouseSetInfo As Boolean '追加時のコントロールの作成 20180301
            Dim ChangeGetTextBox() As ArrayList '変換後取得項目用
            Dim CtrlInfo As NSD_OneTableCtrlInfo
            Dim MainCtrlSetInfo As CYRIBEX_PG_MaintenanceCtrlSettingInfo
            Dim OneItemIndexInfo As NSDTableItemIndexInfo
            Dim OneItemInputInfo As NSDTableItemInputInfo
            Dim MaxCount As Integer
            Dim InpDataStyleNo As Integer
            Dim TableItemFieldIndex As CYRIBEX_CustomerHyakaten1Info_TextIndex
            Dim FieldTextBoxMaxCount As Integer 'フィールドでのテキストボックスMAX数
            Dim TableNo As CYRIBEXSystemTable.TableNo
            Dim DummyControl As Object
            Dim LableDummyControl As Object
            Dim TableFieldInfo As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo

            Dim Int_TextBoxGetIndex As Integer  '取得フィールドのテキストボックス配列インデックス値

            Dim TextBoxMaxLength As Integer
            Dim TextBoxInputKind As Integer

            Dim CheckBoxMaxCount As Integer
            Dim Int_CheckBoxGetIndex As Integer

            Dim TextBoxInputControl As CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_STYLE
            Dim TextBoxReadyOnly As Boolean
            Dim BlnReadyOnly As Boolean

            '項目名称設定
            Dim DataStyleNo As Integer = 0
            ' The table number for this index keys every system-table lookup below, with
            ' DataStyleNo fixed at 0.
            TableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            '---------------------------------------------------
            Dim ClsCYRIBEX_DenpyoDataInfo As CYRIBEX_DenpyoDataInfo = Nothing
            ' The combo setup has its own Try. If it fails, the exception is dropped and the field
            ' passes below still run.
            Try

                ClsCYRIBEX_DenpyoDataInfo = New CYRIBEX_DenpyoDataInfo
                ' The items are cleared first so that running this again does not append duplicate
                ' names.
                With NsdC_Hyakaten_01.Ctrl_Cmb(VelveNex.NSDC_Hyakaten01.SyneLinIndex.Index_Denpyou_Style)
                    .Items.Clear()

                    '初期値登録
                    For CNT As NSD_EXCLUSIVE_DENPYOU_STYLE_NO = NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line To CType(9, NSD_EXCLUSIVE_DENPYOU_STYLE_NO)
                        Dim LsDenpyouShortName As String = Nothing
                        ' GetDenpyouName returns the full name, and that is what is listed. The
                        ' short name it also hands back through LsDenpyouShortName is not used.
                        Dim LsDenpyouName As String = ClsCYRIBEX_DenpyoDataInfo.GetDenpyouName(CNT, NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten, LsDenpyouShortName, False)
                        .Items.Add(LsDenpyouName)
                    Next
                End With

                ' The combo's standard setup runs only after its items are in place.
                InitControl_ComboBox(NsdC_Hyakaten_01.Ctrl_Cmb(VelveNex.NSDC_Hyakaten01.SyneLinIndex.Index_Denpyou_Style), Nothing, Tab_Customer)
            Catch ex As Exception

            Finally
                ' This only drops the local reference to the slip-data helper.
                If ClsCYRIBEX_DenpyoDataInfo Is Nothing = False Then
                    ClsCYRIBEX_DenpyoDataInfo = Nothing
                End If
            End Try
            '---------------------------------------------------

            MaxCount = 0
            ' The counts are set to zero before InitControl_GetMaxCount. MaxCount then bounds all
            ' three field loops.
            FieldTextBoxMaxCount = 0
            CheckBoxMaxCount = 0

            InitControl_GetMaxCount(TableNo, DataStyleNo, MaxCount, FieldTextBoxMaxCount, CheckBoxMaxCount)

            ' This gives indexes 0 to MaxCount, one list slot per field index.
            ReDim ChangeGetTextBox(MaxCount)
            OneItemInputInfo = Mdl_Common.ClsPub_SystemTableWrite(TableNo, DataStyleNo)
            OneItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(TableNo, DataStyleNo)

            CtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)
            ' This gives text-box slots 0 to FieldTextBoxMaxCount-1 and drops any wrappers already
            ' there.
            ReDim CtrlInfo.Cls_TextBox(FieldTextBoxMaxCount - 1)

            ' One helper is shared by every text-box field of this table.
            ItemInfoClass = New CYRIBEXClass.NSD_ControlToBuffer_Info  '追加時 20180209
            With ItemInfoClass
                .SetTableNo = TableNo
                .DataStyleNo = DataStyleNo
                .CtrlInfo = CtrlInfo  '保持コントロール情報
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = Mdl_Common.ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage  'DropDownComboButtonImage 追加対応
                .SpeciallyIndexInfo = Nothing
            End With

            TableItemFieldIndex = CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_No
            InpDataStyleNo = 0

            DummyControl = Nothing
            LableDummyControl = Nothing
            IsMouseSetInfo = True '追加時にコントロールインデックスがシステムテーブルの順序に依存しないため 追加時のコントロールの作成 20180301
            Do

                ' The pass walks field indexes from Txt_No to MaxCount and skips fields that are
                ' not text boxes.
                If TableItemFieldIndex > MaxCount Then Exit Do
                If OneItemInputInfo.Items(TableItemFieldIndex).Int_ControlKind <> NSD_INPUT_CONTROL_KIND.Kind_TextBox Then _
                                                    TableItemFieldIndex += 1 : Continue Do

                TextBoxInputKind = 0
                TextBoxMaxLength = 0
                ' Each field starts enabled, because BlnReadyOnly is later assigned to Enabled.
                ' TextBoxReadyOnly stays False and is what goes to InitControl_OneTextBoxItem.
                BlnReadyOnly = True
                TextBoxInputControl = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_STYLE.INPUT_NORMAL
                TextBoxReadyOnly = False
                ' Only text-box fields get a change list. The other slots stay Nothing.
                If ChangeGetTextBox(TableItemFieldIndex) Is Nothing Then ChangeGetTextBox(TableItemFieldIndex) = New ArrayList

                ' The wrapper slot comes from the index table, not from the field index.
                Int_TextBoxGetIndex = OneItemIndexInfo.Items(TableItemFieldIndex)

                ' An existing wrapper in the slot is kept, and a new one is made only when the
                ' slot is empty.
                If CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex) Is Nothing Then CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex) = New NSDTextBox

                InitControl_OneTextBox(CtrlInfo, Int_TextBoxGetIndex, TableItemFieldIndex, TableNo)
                IsMouseSetInfo = True  '追加時にコントロールインデックスがシステムテーブルの順序に依存しないため 追加時のコントロールの作成 20180301
                ' This flag is reset for each field, so only the Denpyou_Style field marks its
                ' text box below.
                Dim BlnCmbSet As Boolean = False 'チェックコンボボックス用 追加
                ' The Select picks the control slot and input kind for each field. Fields with no
                ' TextBoxInputKind keep 0. Txt_No, Memo, UseKind, LinkDataParentID and
                ' DataInputLastDay set BlnReadyOnly False, so their boxes end up disabled. An
                ' unlisted text-box field hits Case Else and ends the whole pass.
                Select Case TableItemFieldIndex
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_No
                        InpDataStyleNo = 0
                        BlnReadyOnly = False

                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Name
                        InpDataStyleNo = 1
                        TextBoxInputKind = 2

                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_HCode
                        InpDataStyleNo = 2
                        TextBoxInputKind = 2

                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_MiseBetu
                        InpDataStyleNo = 3
                        TextBoxInputKind = 2

                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_HinbetuNo
                        InpDataStyleNo = 4
                        TextBoxInputKind = 2

                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_TCode
                        InpDataStyleNo = 5
                        TextBoxInputKind = 2

                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_TName
                        InpDataStyleNo = 6
                        TextBoxInputKind = 3

                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_TaxKind
                        InpDataStyleNo = 7
                        TextBoxInputKind = 2
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Syubetu1
                        InpDataStyleNo = 8
                        TextBoxInputKind = 2
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Syubetu2
                        InpDataStyleNo = 9
                        TextBoxInputKind = 2
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_NouhinArea
                        InpDataStyleNo = 10
                        TextBoxInputKind = 2
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_MisedashiArea
                        InpDataStyleNo = 11
                        TextBoxInputKind = 2
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_UribaName
                        InpDataStyleNo = 12
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_NaisenNo
                        InpDataStyleNo = 13
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Tantousya
                        InpDataStyleNo = 14 '担当者コード
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_ColumnB
                        InpDataStyleNo = 15
                        TextBoxInputKind = 4
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_ColumnC
                        InpDataStyleNo = 16
                        TextBoxInputKind = 4
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_ColumnD
                        InpDataStyleNo = 17
                        TextBoxInputKind = 4
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_MeisaiColumnA
                        InpDataStyleNo = 18
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Denpyou_Style
                        InpDataStyleNo = 19  'DB差異とコードは分けて保持2018-5-22
                        ' This field is also linked to the slip-style combo filled above, so the
                        ' wrapper holds both that combo and the text box at slot 19.
                        CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex).SetComboBox = NsdC_Hyakaten_01.Ctrl_Cmb(VelveNex.NSDC_Hyakaten01.SyneLinIndex.Index_Denpyou_Style)
                        BlnCmbSet = True '追加
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_Memo
                        InpDataStyleNo = 20
                        BlnReadyOnly = False
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_UseKind
                        InpDataStyleNo = 21
                        BlnReadyOnly = False
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_LinkDataParentID
                        InpDataStyleNo = 22
                        BlnReadyOnly = False
                    Case CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_DataInputLastDay
                        InpDataStyleNo = 23
                        BlnReadyOnly = False

                    Case Else
                        Exit Do

                End Select

                With CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex)
                    ' InpDataStyleNo is the slot in Ctrl_Txt and Ctrl_Label, so the numbers set in
                    ' the Select must match the control order of CyribexC_Hyakaten_01. For
                    ' example, Txt_Memo uses slot 20.
                    .SetTextBox = NsdC_Hyakaten_01.Ctrl_Txt(InpDataStyleNo)
                    .SetLabel = NsdC_Hyakaten_01.Ctrl_Label(InpDataStyleNo)
                    ' Enabled takes BlnReadyOnly directly. For example, Txt_Name leaves it True
                    ' and stays enabled, while Txt_Memo sets it False and becomes disabled.
                    .SetTextBox.Enabled = BlnReadyOnly

                End With

                If BlnCmbSet = True Then '追加
                    ' Only the Denpyou_Style text box is stored, in slot 1 of
                    ' Cls_LastInputTextBoxCheck.
                    Cls_LastInputTextBoxCheck(1) = CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex).SetTextBox
                End If

                If DummyControl Is Nothing = False Then
                    CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex).AddLabelCtrl(DummyControl, False)
                End If

                ' The standard setup runs after the controls are bound and enabled.
                InitControl_TextBox_SetStdInfo(CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex)) '標準情報追加 20150914

                ''取得項目情報設定
                ItemInfoClass.InitControl_OneTextBoxItem(Int_TextBoxGetIndex, TableItemFieldIndex, IsMouseSetInfo, TextBoxReadyOnly, TextBoxInputKind)

                '入力テキストボックスのキーイベント設定
                InitControl_Button_SetStdInfo(CtrlInfo.Cls_TextBox(Int_TextBoxGetIndex))

                ' The index is advanced only for handled text-box fields. Skipped kinds are
                ' advanced on the Continue line above.
                TableItemFieldIndex += 1

            Loop '-----

            ' The check-box pass runs only when at least one check box exists. Otherwise
            ' Cls_CheckBox is left as it was.
            If CheckBoxMaxCount >= 1 Then
                ' This gives slots 0 to CheckBoxMaxCount-1, and each slot below gets a new
                ' wrapper.
                ReDim CtrlInfo.Cls_CheckBox(CheckBoxMaxCount - 1)

                TableItemFieldIndex = CYRIBEX_CustomerHyakaten1Info_TextIndex.Txt_No

                Do

                    ' The walk matches the text-box pass but keeps only fields of check-box kind.
                    If TableItemFieldIndex > MaxCount Then Exit Do
                    If OneItemInputInfo.Items(TableItemFieldIndex).Int_ControlKind <> NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then _
                         TableItemFieldIndex += 1 : Continue Do

                    Int_CheckBoxGetIndex = OneItemIndexInfo.Items(TableItemFieldIndex)

                    CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex) = New CYRIBEXCheckBox
                    InitControl_OneCheckBox(CtrlInfo, Int_CheckBoxGetIndex, TableItemFieldIndex)

                    '項目作成後の後処理
                    With TableItemFieldIndex
                    End With

                    ' A check box whose text is empty gets a border width of 2.
                    If String.IsNullOrEmpty(CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex).SetCheckBox.Text) Then
                        CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex).BorderWidth = 2
                    End If

                    If DummyControl Is Nothing = False Then
                        CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex).AddLabelCtrl(DummyControl)
                    End If

                    If LableDummyControl Is Nothing = False Then
                        CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex).AddLabelCtrl(LableDummyControl)
                    End If

                    With CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex)
                        ' The suffix is appended only when CustomMsg is not empty.
                        If Not Mdl_Common.NSDIsNullOrEmpty(.CustomMsg) Then .CustomMsg &= "の場合はチェックを付けます。"
                    End With

                    ' The check box is enabled exactly when the field is not marked read-only.
                    CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex).SetCheckBox.Enabled = (OneItemInputInfo.Items(TableItemFieldIndex).Txt_ReadOnly = False)

                    InitControl_CheckBox_SetStdInfo(CtrlInfo.Cls_CheckBox(Int_CheckBoxGetIndex)) '標準情報設定追加 20150915

                    TableItemFieldIndex += 1
                Loop

            End If

            '変換後項目取得情報追加
            Set_AddChangeGetTextBox(CtrlInfo, ChangeGetTextBox, OneItemIndexInfo)

            ' The move info and control list are created only when absent, so anything already set
            ' on CtrlInfo is kept.
            If CtrlInfo.Cls_CtrlMoveInfo Is Nothing Then
                CtrlInfo.Cls_CtrlMoveInfo = New CYRIBEXControlMove.NSD_C_MoveInfo
                CtrlInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True '縦方向移動で複数行コントロール移動 行数以上の可能性有り
            End If

            If CtrlInfo.Cls_CtrlList Is Nothing Then
                CtrlInfo.Cls_CtrlList = New ArrayList
            End If

            ' One settings object is reused for every field, with Cls_DKind pointing at this
            ' table's CtrlInfo.
            MainCtrlSetInfo = New CYRIBEX_PG_MaintenanceCtrlSettingInfo
            MainCtrlSetInfo.Cls_DKind = CtrlInfo

            Dim Ctrl_TabPage As Object = Nothing

            ' Int_MIndex is not assigned in this loop body. The calls inside it must move the
            ' index past MaxCount for the loop to end.
            Do
                '取込情報情報取得
                If MainCtrlSetInfo.Int_MIndex > MaxCount Then Exit Do

                'システムテーブル項目開始インデックス取得用 Add 2007/12/15
                TableFieldInfo = Nothing
                ' The field's definition for the current index supplies its control kind and skip
                ' group.
                Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldName(TableNo, MainCtrlSetInfo.Int_MIndex, TableFieldInfo)
                'システムテーブル項目開始インデックス取得用 Add 2007/12/15 END
                'ControlMoveInfo設定 Add 2009/01/06

                Dim LVcsCtrlMoveInfoCtrlStyle As CYRIBEXControlMove.NSD_CM_Ctrl_Style = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                ' Only check-box fields change the movement style from the text-box default.
                Select Case TableFieldInfo.Int_ControlKind
                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        LVcsCtrlMoveInfoCtrlStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                    Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        LVcsCtrlMoveInfoCtrlStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_CheckBox

                End Select

                Ctrl_TabPage = Nothing

                With MainCtrlSetInfo
                    .Int_CStyle = LVcsCtrlMoveInfoCtrlStyle '項目構成部品種類
                    .Int_SkipGroupNo = TableFieldInfo.Int_SkipGroupNo 'グループNo 追加 2009/01/06
                    .Int_SIndex = MainCtrlSetInfo.Int_MIndex '開始部品インデックス追加
                    ' Unlike the Otodoke table, every field here is registered with TabHyakkaten01
                    ' as its tab page.
                    Ctrl_TabPage = TabHyakkaten01
                    Select Case .Int_MIndex
                    End Select
                    .Ctrl_TabPage = Ctrl_TabPage
                End With

                '入力制御情報設定
                InitControl_SetMaintenanceCtrlInfo(MainCtrlSetInfo)

            Loop

            ' This runs after the loop, so it acts on the fully registered move info, and
            ' SetSkipList then builds the skip list after this change.
            MainCtrlSetInfo.Cls_DKind.Cls_CtrlMoveInfo.ChangeIndex(19, 1)

            '項目移動制御設定
            CtrlInfo.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception

        Finally
            ' The helper is disposed in every case, including after a swallowed exception.
            If ItemInfoClass IsNot Nothing Then ItemInfoClass.Dispose() : ItemInfoClass = Nothing
        End Try
    End Sub

End Class
