' Builds the input-control bindings for two goods tables on the main form: one method binds to
' NsdG_Gyousai1 and the other to NsdG_TypeC1, and both follow the same sequence. Each method looks
' up the table number and the field counts. It then scans field indices from Txt_No to
' MaxFieldCount twice, first wiring text box fields to the user control's text box, label and
' combo box at fixed positions, then creating check box wrappers. It then registers every field,
' in order, with the control-move information and builds its skip list. The map from
' ClsPub_SystemTableWrite.TableCtrlIndex decides which slot of DKind.Cls_TextBox or Cls_CheckBox a
' field uses, so those arrays must be sized from InitControl_GetMaxCount before either loop runs.
Partial Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

#Region "NSD MainCtrl Item"

#End Region

#Region "Init Control"

    ''' <summary>
    ''' 業載情報相手先,商品情報のコントロールを初期化する
    ''' </summary>
    Private Sub Init_GoodsGyousaiInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)

        ' Declared outside the Try so the Finally block can dispose it even when setup fails part
        ' way; it stays Nothing if an exception comes before it is created.
        Dim NSDControlToBufferInfo As NSDClass.NSD_ControlToBuffer_Info = Nothing

        ' Any exception ends setup at the failing step and is not passed to the caller, so later
        ' steps such as the check box loop or SetSkipList do not run for this table.
        Try
            ' Style 0 is passed to InitControl_GetMaxCount and to both ClsPub_SystemTableWrite
            ' lookups, so all three read the same table layout.
            Dim Int_TableStyle As Integer = 0
            Dim Cls_AddChangeGetTextBox() As System.Collections.ArrayList
            Dim DKind As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim MCSInfo As NSD_PG_MaintenanceCtrlSettingInfo
            Dim ParentTableCtrlInfo As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim TableItemInfo As NSDSystemTableWrite.NSDTableItemInputInfo
            Dim UnitCodeIndex As Integer

            Dim TableKindNo As NSDSystemTable.TableNo
            Dim BufferField As NSDSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex
            Dim MaxFieldCount As Integer, MaxTextBoxCount As Integer, MaxCheckBoxCount As Integer
            Dim BefComboBox As Object
            Dim BefLabel As Object
            Dim DefaultTabStop As Boolean

            Dim FieldInputMaxByteCount As Integer
            Dim FieldCtrlArrayIndex As Integer

            Dim UseDefaultValue As Boolean

            Dim LockSpecial As Boolean

            Dim InputFieldTableInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo

            Dim Ctrl_cStyle As NSDControlMove.NSD_CM_Ctrl_Style

            '-- TableNoの取得
            TableKindNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            ' Zeroed first, so a table left unset by InitControl_GetMaxCount gets an empty
            ' text box array and a single Cls_AddChangeGetTextBox slot.
            MaxFieldCount = 0       '初期化
            MaxTextBoxCount = 0     '初期化
            MaxCheckBoxCount = 0    '初期化

            '-- フィールドの最大数を取得する
            InitControl_GetMaxCount(TableKindNo, Int_TableStyle, MaxFieldCount, MaxTextBoxCount, MaxCheckBoxCount)

            '-- Allocate memory
            ReDim Cls_AddChangeGetTextBox(MaxFieldCount)

            '-- ClsPub_SystemTableWrite.TableCtrlIndex を取得する
            TableItemInfo = ClsPub_SystemTableWrite(TableKindNo, Int_TableStyle)
            ' TableItemInfo gives each field's control kind and read-only flag by field index,
            ' while ParentTableCtrlInfo maps the same field index to a slot in DKind's text box or
            ' check box array; both loops below read the two side by side.
            ParentTableCtrlInfo = ClsPub_SystemTableWrite.TableCtrlIndex(TableKindNo, Int_TableStyle)

            '-- インスタンス生成
            DKind = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)
            ' ReDim without Preserve gives MaxTextBoxCount fresh slots, all Nothing, so text boxes
            ' left on this DKind from an earlier call are dropped; for example 10 text box fields
            ' give slots 0 to 9.
            ReDim DKind.Cls_TextBox(MaxTextBoxCount - 1)

            'Bufferに渡す情報を作成
            NSDControlToBufferInfo = New NSDClass.NSD_ControlToBuffer_Info
            With NSDControlToBufferInfo
                .SetTableNo = TableKindNo
                .DataStyleNo = Int_TableStyle
                .CtrlInfo = DKind
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With


            '-- 項目数分 ループ
            BufferField = NSDSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_No
            ' UnitCodeIndex picks the position in NsdG_Gyousai1's Ctrl_Txt, Ctrl_Label and
            ' Ctrl_Cmb arrays; each recognised field sets it before use.
            UnitCodeIndex = 0   '初期化

            BefComboBox = Nothing
            BefLabel = Nothing
            UseDefaultValue = True

            '-- [TextBox] のみ処理する
            Do While BufferField <= MaxFieldCount
                ' Any field whose kind is not a text box is stepped over here; check box fields
                ' are picked up by the second loop.
                If TableItemInfo.Items(BufferField).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    BufferField += 1
                    Continue Do
                End If

                FieldInputMaxByteCount = 0  '初期化

                DefaultTabStop = True

                LockSpecial = False
                ' The per-field list is created only for text box fields, so
                ' Set_AddChangeGetTextBox later finds Nothing in the slots of other fields.
                If Cls_AddChangeGetTextBox(BufferField) Is Nothing Then
                    Cls_AddChangeGetTextBox(BufferField) = New System.Collections.ArrayList
                End If
                ' Text boxes are numbered apart from fields, so the map, not BufferField, picks
                ' the slot; a slot outside 0 to MaxTextBoxCount - 1 raises an exception that ends
                ' setup in the Catch.
                FieldCtrlArrayIndex = ParentTableCtrlInfo.Items(BufferField)
                If DKind.Cls_TextBox(FieldCtrlArrayIndex) Is Nothing Then
                    DKind.Cls_TextBox(FieldCtrlArrayIndex) = New NSDTextBox
                End If
                ' Called before the Select Case, so it also runs for a field that then reaches
                ' Case Else and ends the loop.
                InitControl_OneTextBox(DKind, FieldCtrlArrayIndex, BufferField, TableKindNo)
                ' No case changes this, so every text box field reaches InitControl_OneTextBoxItem
                ' with True.
                UseDefaultValue = True

                ' Reset to False on each pass, so only the DGetCode pass records the last-input
                ' text box.
                Dim IsSetLastInputTextBoxCheck As Boolean = False

                ' Each recognised field gets a fixed position in the user control and, for some, a
                ' byte count for InitControl_OneTextBoxItem; a field left with DefaultTabStop
                ' False ends up disabled below.
                Select Case BufferField

                    Case NSDSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_No
                        UnitCodeIndex = 0
                        DefaultTabStop = False      '2015.7.9

                    Case NSDSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_HinName
                        UnitCodeIndex = 1
                        FieldInputMaxByteCount = 2  'これまでは3だったけど、COBOL側が4バイトで管理しているので修正する 2014.8.10


                    ' Unlike HinName, MisaiBikou and Bikou, Reference leaves
                    ' FieldInputMaxByteCount at its reset value of 0.
                    Case NSDSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_Reference
                        UnitCodeIndex = 2


                    Case NSDSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_MisaiBikou
                        UnitCodeIndex = 3
                        FieldInputMaxByteCount = 2


                    Case NSDSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_Bikou
                        UnitCodeIndex = 4
                        FieldInputMaxByteCount = 2

                    ' DGetCode is the only field with a byte count of 1 and the only one recorded
                    ' as the table's last-input text box.
                    Case NSDSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_DGetCode
                        UnitCodeIndex = 5
                        FieldInputMaxByteCount = 1
                        IsSetLastInputTextBoxCheck = True

                    ' Memo, UseKind, LinkDataParentID and DataInputLastDay, like No, are bound but
                    ' disabled.
                    Case NSDSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_Memo
                        UnitCodeIndex = 6
                        DefaultTabStop = False

                    Case NSDSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_UseKind
                        UnitCodeIndex = 7
                        DefaultTabStop = False

                    Case NSDSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_LinkDataParentID
                        UnitCodeIndex = 8
                        DefaultTabStop = False

                    Case NSDSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_DataInputLastDay
                        UnitCodeIndex = 9
                        DefaultTabStop = False

                    ' A text box field with any other index ends the whole loop, not just this
                    ' pass, so no later field is bound to the user control or given buffer
                    ' settings.
                    Case Else
                        Exit Do

                End Select

                'Goods.NSDG_Gyousai DLL用 セット
                With DKind.Cls_TextBox(FieldCtrlArrayIndex)
                    ' Text box, label and combo box are taken from the same UnitCodeIndex, which
                    ' keeps a field's three controls aligned; DGetCode's index 5 picks the sixth
                    ' of each array.
                    .SetTextBox = NsdG_Gyousai1.Ctrl_Txt(UnitCodeIndex)
                    .SetLabel = NsdG_Gyousai1.Ctrl_Label(UnitCodeIndex)
                    .SetComboBox = NsdG_Gyousai1.Ctrl_Cmb(UnitCodeIndex)

                    ' DefaultTabStop drives Enabled, not TabStop: Txt_No sets it False, so its
                    ' text box is disabled.
                    .SetTextBox.Enabled = DefaultTabStop
                End With
                If IsSetLastInputTextBoxCheck = True Then
                    ' Stores the on-form text box that DGetCode was just bound to, which is why
                    ' this runs after the With block and not inside the Select Case.
                    Cls_LastInputTextBoxCheck(NSD_PG_CtrlTableInfo.Table_GoodsGyousaiInfo) = DKind.Cls_TextBox(FieldCtrlArrayIndex).SetTextBox
                End If

                If Not BefLabel Is Nothing Then DKind.Cls_TextBox(FieldCtrlArrayIndex).AddLabelCtrl(BefLabel, False)


                'Messageを設定する
                InitControl_TextBox_SetStdInfo(DKind.Cls_TextBox(FieldCtrlArrayIndex))

                ' Runs after the wrapper is bound, passing the field index, its slot and the byte
                ' count chosen above (0, 1 or 2).
                NSDControlToBufferInfo.InitControl_OneTextBoxItem(FieldCtrlArrayIndex, _
                    BufferField, UseDefaultValue, LockSpecial, FieldInputMaxByteCount)


                'ボタンのメッセージ設定
                InitControl_Button_SetStdInfo(DKind.Cls_TextBox(FieldCtrlArrayIndex))

                ' Advanced here on the text box path and at the top on the skip path, so each
                ' index is visited once.
                BufferField += 1

            Loop


            'チェックボックス初期化
            If MaxCheckBoxCount >= 1 Then

                ' Sized only when at least one check box exists; with none, DKind.Cls_CheckBox is
                ' left untouched.
                ReDim DKind.Cls_CheckBox(MaxCheckBoxCount - 1)

                ' Restarts the scan from the first field and keeps only check box fields this
                ' time.
                BufferField = NSDSystemTableWrite.NSD_GoodsGyousaiInfo_TextIndex.Txt_No
                Do Until BufferField > MaxFieldCount
                    '-- チェックボックスのみ処理する
                    If Not TableItemInfo.Items(BufferField).Int_ControlKind = NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        BufferField += 1
                        Continue Do
                    End If

                    ' As with text boxes, the map picks the check box slot, which must lie in 0 to
                    ' MaxCheckBoxCount - 1.
                    FieldCtrlArrayIndex = ParentTableCtrlInfo.Items(BufferField)

                    ' Unlike the text box loop, a new wrapper is always created, replacing
                    ' anything already in the slot.
                    DKind.Cls_CheckBox(FieldCtrlArrayIndex) = New NSDCheckBox
                    InitControl_OneCheckBox(DKind, FieldCtrlArrayIndex, BufferField)

                    ' A check box with no caption text gets a border width of 2.0.
                    If String.IsNullOrEmpty(DKind.Cls_CheckBox(FieldCtrlArrayIndex).SetCheckBox.Text) Then
                        DKind.Cls_CheckBox(FieldCtrlArrayIndex).BorderWidth = 2.0
                    End If

                    If Not BefLabel Is Nothing Then DKind.Cls_CheckBox(FieldCtrlArrayIndex).AddLabelCtrl(BefLabel)
                    If Not BefComboBox Is Nothing Then DKind.Cls_CheckBox(FieldCtrlArrayIndex).AddLabelCtrl(BefComboBox)

                    ' Only a non-empty message gets the suffix meaning "check it in that case"; an
                    ' empty one stays empty.
                    If Not NSDIsNullOrEmpty(DKind.Cls_CheckBox(FieldCtrlArrayIndex).CustomMsg) Then
                        DKind.Cls_CheckBox(FieldCtrlArrayIndex).CustomMsg &= "の場合はチェックを付けます。"
                    End If

                    ' A field marked read-only in the table settings gives a disabled check box.
                    DKind.Cls_CheckBox(FieldCtrlArrayIndex).SetCheckBox.Enabled = Not TableItemInfo.Items(BufferField).Txt_ReadOnly

                    'Messageを設定する
                    InitControl_CheckBox_SetStdInfo(DKind.Cls_CheckBox(FieldCtrlArrayIndex))

                    BufferField += 1
                Loop

            End If

            '-- 変更可能な項目 イベント割り当て
            Set_AddChangeGetTextBox(DKind, Cls_AddChangeGetTextBox, ParentTableCtrlInfo)

            '-- コントロール移動クラスの設定
            If DKind.Cls_CtrlMoveInfo Is Nothing Then
                ' Created only when missing, so MultilineMoveUpDown is set True just that once; a
                ' DKind that already has move info keeps its own setting.
                DKind.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                DKind.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If

            ' Kept if it already exists, so entries added by an earlier call are not cleared here.
            If DKind.Cls_CtrlList Is Nothing Then
                DKind.Cls_CtrlList = New System.Collections.ArrayList
            End If

            ' MCSInfo carries DKind and the current field index into
            ' InitControl_SetMaintenanceCtrlInfo; Int_MIndex starts at whatever the new object
            ' holds.
            MCSInfo = New NSD_PG_MaintenanceCtrlSettingInfo
            MCSInfo.Cls_DKind = DKind

            Dim Ctrl_OpenTabPage As Object = Nothing

            ' Nothing in this loop changes Int_MIndex except the call at its end, so the loop
            ' relies on InitControl_SetMaintenanceCtrlInfo to move it past MaxFieldCount.
            Do While MCSInfo.Int_MIndex <= MaxFieldCount

                ' Reset so data from the previous field cannot carry over if the lookup leaves it
                ' unset.
                InputFieldTableInfo = Nothing
                Call ClsPub_SystemTableWrite.GetTableFieldName(TableKindNo, MCSInfo.Int_MIndex, InputFieldTableInfo)

                ' Every field is registered here, including ones the text box loop skipped after
                ' Case Else; a kind other than text box or check box is registered as a text box.
                Ctrl_cStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                Select Case InputFieldTableInfo.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        Ctrl_cStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        Ctrl_cStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select

                ' Cleared on every pass, so no field is registered with a tab page.
                Ctrl_OpenTabPage = Nothing
                With MCSInfo
                    .Int_CStyle = Ctrl_cStyle
                    .Int_SkipGroupNo = InputFieldTableInfo.Int_SkipGroupNo
                    ' The skip index starts equal to the main index for each field.
                    .Int_SIndex = .Int_MIndex

                    .Ctrl_TabPage = Ctrl_OpenTabPage
                End With

                Call InitControl_SetMaintenanceCtrlInfo(MCSInfo)
            Loop


            'スキップ設定
            DKind.Cls_CtrlMoveInfo.SetSkipList()
        Catch ex As Exception
        Finally
            ' Runs after both normal completion and an exception, so the helper is always released
            ' before the method returns.
            If NSDControlToBufferInfo IsNot Nothing Then
                NSDControlToBufferInfo.Dispose()
                NSDControlToBufferInfo = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' 商品区分のコントロールを初期化する
    ''' </summary>
    Private Sub Init_GoodsTypeCInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)

        ' Repeats the Gyousai sequence for the type C table: it uses NSD_GoodsTypeCInfo_TextIndex
        ' field indices, binds to NsdG_TypeC1 and stores the DGetCode text box under
        ' Table_GoodsTypeCInfo.
        Dim NSDControlToBufferInfo As NSDClass.NSD_ControlToBuffer_Info = Nothing

        ' As above, an exception ends setup at the failing step without reaching the caller.
        Try
            Dim Int_TableStyle As Integer = 0
            Dim Cls_AddChangeGetTextBox() As System.Collections.ArrayList
            Dim DKind As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim MCSInfo As NSD_PG_MaintenanceCtrlSettingInfo
            Dim ParentTableCtrlInfo As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim TableItemInfo As NSDSystemTableWrite.NSDTableItemInputInfo
            Dim UnitCodeIndex As Integer

            Dim TableKindNo As NSDSystemTable.TableNo
            Dim BufferField As NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex
            Dim MaxFieldCount As Integer, MaxTextBoxCount As Integer, MaxCheckBoxCount As Integer
            Dim BefComboBox As Object
            Dim BefLabel As Object

            Dim FieldInputMaxByteCount As Integer
            Dim FieldCtrlArrayIndex As Integer

            Dim DefaultTabStop As Boolean
            Dim UseDefaultValue As Boolean

            Dim LockSpecial As Boolean

            Dim InputFieldTableInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo

            Dim Ctrl_cStyle As NSDControlMove.NSD_CM_Ctrl_Style

            '-- TableNoの取得
            TableKindNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            MaxFieldCount = 0       '初期化
            MaxTextBoxCount = 0     '初期化
            MaxCheckBoxCount = 0    '初期化

            '-- フィールドの最大数を取得する
            InitControl_GetMaxCount(TableKindNo, Int_TableStyle, MaxFieldCount, MaxTextBoxCount, MaxCheckBoxCount)

            '-- Allocate memory
            ReDim Cls_AddChangeGetTextBox(MaxFieldCount)

            '-- ClsPub_SystemTableWrite.TableCtrlIndex を取得する
            TableItemInfo = ClsPub_SystemTableWrite(TableKindNo, Int_TableStyle)
            ' Both lookups use the type C table number and style 0, so slots come from that
            ' table's own map.
            ParentTableCtrlInfo = ClsPub_SystemTableWrite.TableCtrlIndex(TableKindNo, Int_TableStyle)

            '-- インスタンス生成
            DKind = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)
            ' Fresh slots, all Nothing; with MaxTextBoxCount 0 the array is empty and any text box
            ' field would fail on its slot.
            ReDim DKind.Cls_TextBox(MaxTextBoxCount - 1)

            'Bufferに渡す情報を作成
            NSDControlToBufferInfo = New NSDClass.NSD_ControlToBuffer_Info
            With NSDControlToBufferInfo
                .SetTableNo = TableKindNo
                .DataStyleNo = Int_TableStyle
                .CtrlInfo = DKind
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With


            '-- 項目数分 ループ
            BufferField = NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_No
            UnitCodeIndex = 0   '初期化

            BefComboBox = Nothing
            BefLabel = Nothing
            UseDefaultValue = True

            '-- [TextBox] のみ処理する
            Do While BufferField <= MaxFieldCount
                ' Field indices here follow NSD_GoodsTypeCInfo_TextIndex, so a different order of
                ' fields in that enum changes which fields this loop reaches.
                If TableItemInfo.Items(BufferField).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    BufferField += 1
                    Continue Do
                End If

                FieldInputMaxByteCount = 0  '初期化

                DefaultTabStop = True

                LockSpecial = False
                If Cls_AddChangeGetTextBox(BufferField) Is Nothing Then
                    Cls_AddChangeGetTextBox(BufferField) = New System.Collections.ArrayList
                End If
                ' The map from field index to text box slot comes from the type C table.
                FieldCtrlArrayIndex = ParentTableCtrlInfo.Items(BufferField)
                If DKind.Cls_TextBox(FieldCtrlArrayIndex) Is Nothing Then
                    DKind.Cls_TextBox(FieldCtrlArrayIndex) = New NSDTextBox
                End If
                InitControl_OneTextBox(DKind, FieldCtrlArrayIndex, BufferField, TableKindNo)
                UseDefaultValue = True

                Dim IsSetLastInputTextBoxCheck As Boolean = False

                ' The position table matches the Gyousai setup: No is 0 through DataInputLastDay
                ' at 9.
                Select Case BufferField

                    Case NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_No
                        UnitCodeIndex = 0
                        DefaultTabStop = False      '2015.7.9

                    Case NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_HinName
                        UnitCodeIndex = 1
                        FieldInputMaxByteCount = 2  'これまでは3だったけど、COBOL側が4バイトで管理しているので修正する 2014.8.10


                    ' Here Reference takes a byte count of 2, whereas the Gyousai setup leaves it
                    ' at 0.
                    Case NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_Reference
                        UnitCodeIndex = 2
                        FieldInputMaxByteCount = 2

                    Case NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_MeisaiBikou
                        UnitCodeIndex = 3
                        FieldInputMaxByteCount = 2


                    Case NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_Bikou
                        UnitCodeIndex = 4
                        FieldInputMaxByteCount = 2

                    ' DGetCode again takes 1 byte and becomes the table's last-input text box.
                    Case NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_DGetCode
                        UnitCodeIndex = 5
                        FieldInputMaxByteCount = 1
                        IsSetLastInputTextBoxCheck = True

                    Case NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_Memo
                        UnitCodeIndex = 6
                        DefaultTabStop = False

                    Case NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_UseKind
                        UnitCodeIndex = 7
                        DefaultTabStop = False

                    Case NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_LinkDataParentID
                        UnitCodeIndex = 8
                        DefaultTabStop = False

                    Case NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_DataInputLastDay
                        UnitCodeIndex = 9
                        DefaultTabStop = False

                    ' As above, any other text box field ends the loop, leaving later fields
                    ' unbound.
                    Case Else
                        Exit Do

                End Select

                'Goods.NSDG_TypeC DLL用 セット
                With DKind.Cls_TextBox(FieldCtrlArrayIndex)
                    ' Same positions, but taken from NsdG_TypeC1, so this table's fields drive
                    ' that user control.
                    .SetTextBox = NsdG_TypeC1.Ctrl_Txt(UnitCodeIndex)
                    .SetLabel = NsdG_TypeC1.Ctrl_Label(UnitCodeIndex)
                    .SetComboBox = NsdG_TypeC1.Ctrl_Cmb(UnitCodeIndex)

                    ' Fields with DefaultTabStop False (No, Memo, UseKind, LinkDataParentID,
                    ' DataInputLastDay) are disabled.
                    .SetTextBox.Enabled = DefaultTabStop
                End With
                If IsSetLastInputTextBoxCheck = True Then
                    ' Recorded under the type C table entry, so the Gyousai entry is not
                    ' overwritten.
                    Cls_LastInputTextBoxCheck(NSD_PG_CtrlTableInfo.Table_GoodsTypeCInfo) = DKind.Cls_TextBox(FieldCtrlArrayIndex).SetTextBox
                End If

                If Not BefLabel Is Nothing Then DKind.Cls_TextBox(FieldCtrlArrayIndex).AddLabelCtrl(BefLabel, False)


                'Messageを設定する
                InitControl_TextBox_SetStdInfo(DKind.Cls_TextBox(FieldCtrlArrayIndex))

                ' Called after binding, with the byte count chosen above.
                NSDControlToBufferInfo.InitControl_OneTextBoxItem(FieldCtrlArrayIndex, _
                    BufferField, UseDefaultValue, LockSpecial, FieldInputMaxByteCount)


                'ボタンのメッセージ設定
                InitControl_Button_SetStdInfo(DKind.Cls_TextBox(FieldCtrlArrayIndex))

                BufferField += 1

            Loop


            'チェックボックス初期化
            If MaxCheckBoxCount >= 1 Then

                ' Sized only when the type C table has at least one check box.
                ReDim DKind.Cls_CheckBox(MaxCheckBoxCount - 1)

                BufferField = NSDSystemTableWrite.NSD_GoodsTypeCInfo_TextIndex.Txt_No
                Do Until BufferField > MaxFieldCount
                    '-- チェックボックスのみ処理する
                    If Not TableItemInfo.Items(BufferField).Int_ControlKind = NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        BufferField += 1
                        Continue Do
                    End If

                    FieldCtrlArrayIndex = ParentTableCtrlInfo.Items(BufferField)

                    ' A new wrapper every time, as in the Gyousai setup.
                    DKind.Cls_CheckBox(FieldCtrlArrayIndex) = New NSDCheckBox
                    InitControl_OneCheckBox(DKind, FieldCtrlArrayIndex, BufferField)

                    If String.IsNullOrEmpty(DKind.Cls_CheckBox(FieldCtrlArrayIndex).SetCheckBox.Text) Then
                        DKind.Cls_CheckBox(FieldCtrlArrayIndex).BorderWidth = 2.0
                    End If

                    If Not BefLabel Is Nothing Then DKind.Cls_CheckBox(FieldCtrlArrayIndex).AddLabelCtrl(BefLabel)
                    If Not BefComboBox Is Nothing Then DKind.Cls_CheckBox(FieldCtrlArrayIndex).AddLabelCtrl(BefComboBox)

                    If Not NSDIsNullOrEmpty(DKind.Cls_CheckBox(FieldCtrlArrayIndex).CustomMsg) Then
                        DKind.Cls_CheckBox(FieldCtrlArrayIndex).CustomMsg &= "の場合はチェックを付けます。"
                    End If

                    ' Read-only fields give disabled check boxes.
                    DKind.Cls_CheckBox(FieldCtrlArrayIndex).SetCheckBox.Enabled = Not TableItemInfo.Items(BufferField).Txt_ReadOnly

                    'Messageを設定する
                    InitControl_CheckBox_SetStdInfo(DKind.Cls_CheckBox(FieldCtrlArrayIndex))

                    BufferField += 1
                Loop

            End If

            '-- 変更可能な項目 イベント割り当て
            Set_AddChangeGetTextBox(DKind, Cls_AddChangeGetTextBox, ParentTableCtrlInfo)

            '-- コントロール移動クラスの設定
            If DKind.Cls_CtrlMoveInfo Is Nothing Then
                ' Set up only when missing, keeping an existing move-info object and its setting.
                DKind.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                DKind.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If

            If DKind.Cls_CtrlList Is Nothing Then
                DKind.Cls_CtrlList = New System.Collections.ArrayList
            End If

            ' Carries this table's DKind into each registration call.
            MCSInfo = New NSD_PG_MaintenanceCtrlSettingInfo
            MCSInfo.Cls_DKind = DKind

            Dim Ctrl_OpenTabPage As Object = Nothing

            ' Depends on InitControl_SetMaintenanceCtrlInfo to advance Int_MIndex past
            ' MaxFieldCount.
            Do While MCSInfo.Int_MIndex <= MaxFieldCount

                InputFieldTableInfo = Nothing
                Call ClsPub_SystemTableWrite.GetTableFieldName(TableKindNo, MCSInfo.Int_MIndex, InputFieldTableInfo)

                Ctrl_cStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                ' Kinds other than text box and check box keep the text box style.
                Select Case InputFieldTableInfo.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        Ctrl_cStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        Ctrl_cStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select

                Ctrl_OpenTabPage = Nothing
                With MCSInfo
                    .Int_CStyle = Ctrl_cStyle
                    .Int_SkipGroupNo = InputFieldTableInfo.Int_SkipGroupNo
                    ' Skip index starts at the main index for each field.
                    .Int_SIndex = .Int_MIndex

                    .Ctrl_TabPage = Ctrl_OpenTabPage
                End With

                Call InitControl_SetMaintenanceCtrlInfo(MCSInfo)
            Loop


            'スキップ設定
            DKind.Cls_CtrlMoveInfo.SetSkipList()
        Catch ex As Exception
        Finally
            ' Releases the helper whether setup finished or stopped on an exception.
            If NSDControlToBufferInfo IsNot Nothing Then
                NSDControlToBufferInfo.Dispose()
                NSDControlToBufferInfo = Nothing
            End If
        End Try

    End Sub
#End Region

End Class
