' Builds the input controls for two customer ledger tabs by binding the fixed text boxes, labels
' and Denpyou style combo on the NsdC_Sport1 and NsdC_Turnaround1 panels to per-table control
' slots. Both methods run the same steps in the same order. They fill the combo, read the item
' counts and index maps for the table, bind text box items in a first pass and check box items in
' a second, and hand the collected lists to Set_AddChangeGetTextBox. They then push per-item
' maintenance settings and build the skip list. The shared state is the NSD_OneTableCtrlInfo taken
' from Cls_MainCtrlInfo for the given entry, whose arrays are re-dimensioned here, plus one slot
' of Cls_LastInputTextBoxCheck per tab. Errors end either method silently, while the temporary
' buffer info is always disposed.
Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

#Region "コントロールの初期化 : Init_CustomerSportInfoControl()"
    ''' <summary>
    ''' 得意先台帳(運賃)コントロールの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init_CustomerSportInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)
        ' Declared outside the Try so the Finally block can dispose it even when initialization
        ' stops partway.
        Dim CinfB As NSDClass.NSD_ControlToBuffer_Info = Nothing

        Try
            Dim Bln_FirstFlag As Boolean
            Dim ListBoxItm() As System.Collections.ArrayList
            Dim DKind As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim TableMSet As NSD_PG_MaintenanceCtrlSettingInfo
            Dim TableIndex_Info As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim InputTableInfo As NSDSystemTableWrite.NSDTableItemInputInfo
            Dim CheckBoxMaxCount, cnt, LabelCtrlIndex As Integer
            Dim M_TextBoxIndex As NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex
            Dim TextBoxMaxIndex As Integer
            Dim TableNo As NSDSystemTable.TableNo
            Dim LabelCtrlCount As Integer
            Dim LabelCtrlFirst1, LabelCtrlFirst2, Ctrl_TabPage As Object
            Dim O_DenpyoInfo As NSD_DenpyoDataInfo
            Dim DTypeIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO
            Dim RstInfo As String
            Dim DTypeName As String
            Dim ex As Exception
            Dim Bln_LastInputCheck As Boolean

            LabelCtrlIndex = 0

            ' This table number drives every lookup below: the counts, input kinds, slot indices
            ' and field info.
            TableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            O_DenpyoInfo = Nothing

            '伝票種類
            Try

                ' The combo list is built in its own Try, so a failure here leaves the combo
                ' incomplete but the rest of the method still runs.
                O_DenpyoInfo = New NSD_DenpyoDataInfo

                Dim WC_Combo As ComboBox = NsdC_Sport1.Ctrl_Cmb(VelveNex.NSDC_Sport.SyneLinIndex.Cmb_Denpyou_Style)

                ' Clearing first keeps a repeated initialization from appending the names a second
                ' time.
                WC_Combo.Items.Clear()

                ' The loop walks every enum value from D_Sports1 to D_Sports2, but the Select Case
                ' admits only those two. Any members lying numerically between them are stepped
                ' over, so the combo gets at most two entries, in enum order.
                For DTypeIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports1 To NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports2
                    Select Case DTypeIndex
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports1, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports2
                            ' RstInfo is reset before each call so a value left by the previous
                            ' iteration is not passed into the next lookup.
                            RstInfo = Nothing
                            DTypeName = O_DenpyoInfo.GetDenpyouName(DTypeIndex, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports, RstInfo, False)
                            WC_Combo.Items.Add(DTypeName)
                    End Select
                Next

                ' Selects the first name; if no items were added, this assignment raises an
                ' ArgumentOutOfRangeException, which the inner Catch absorbs.
                WC_Combo.SelectedIndex = 0

                ' The combo is set up only after its items and selection are in place.
                InitControl_ComboBox(NsdC_Sport1.Ctrl_Cmb(VelveNex.NSDC_Sport.SyneLinIndex.Cmb_Denpyou_Style), Nothing, Tab_Customer)

            Catch ex
                '伝票種類コンボ未輸入
            Finally
                ' Drops the reference whether or not filling succeeded.
                If O_DenpyoInfo IsNot Nothing Then O_DenpyoInfo = Nothing
            End Try

            TextBoxMaxIndex = 0
            'ラベル実 数
            LabelCtrlCount = 0

            'コントロール数の取得
            CheckBoxMaxCount = 0
            ' The text box range, label count and check box count used for every array size and
            ' loop bound below come from this call; they are zeroed beforehand.
            InitControl_GetMaxCount(CInt(TableNo), LabelCtrlIndex, TextBoxMaxIndex, LabelCtrlCount, CheckBoxMaxCount)

            ' Gives TextBoxMaxIndex + 1 slots, so every item index the loops visit has a place;
            ' for example, a maximum of 12 yields 13 entries, indices 0 through 12.
            ReDim ListBoxItm(TextBoxMaxIndex)

            '全てのコントロール枠に入力種別を設定
            InputTableInfo = ClsPub_SystemTableWrite(CInt(TableNo), LabelCtrlIndex)

            ' Maps each table item index to its slot in DKind.Cls_TextBox or DKind.Cls_CheckBox,
            ' which need not equal the item index.
            TableIndex_Info = ClsPub_SystemTableWrite.TableCtrlIndex(CInt(TableNo), LabelCtrlIndex)
            '
            'DTKind
            '
            DKind = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)
            ' ReDim without Preserve discards text boxes bound by an earlier call and leaves
            ' LabelCtrlCount empty slots. A count of 0 gives an empty array, so the first slot
            ' access would throw and the outer Catch would end the method.
            ReDim DKind.Cls_TextBox(LabelCtrlCount - 1)

            ' Collects the table number, data style, control info and data sources that
            ' InitControl_OneTextBoxItem needs for each text box; it lives until the Finally
            ' disposes it.
            CinfB = New NSDClass.NSD_ControlToBuffer_Info
            With CinfB
                .SetTableNo = TableNo
                .DataStyleNo = LabelCtrlIndex
                .CtrlInfo = DKind
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With

            '
            '登録枠作成
            '
            M_TextBoxIndex = NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_No
            cnt = 0
            LabelCtrlFirst1 = Nothing
            LabelCtrlFirst2 = Nothing
            Bln_FirstFlag = True

            ' The first pass visits every item index but binds only items whose input kind is text
            ' box; check boxes are left for the second pass.
            Do While M_TextBoxIndex <= TextBoxMaxIndex

                If InputTableInfo.Items(M_TextBoxIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    M_TextBoxIndex = M_TextBoxIndex + 1
                    Continue Do
                End If

                ' These per-item values are passed on to InitControl_OneTextBoxItem; LableNo stays
                ' 0 unless the Select Case below sets it.
                Dim LableNo, LableControl As Integer
                Dim n_InputType As NSDTextBox.NSD_TEXT_INPUT_STYLE
                Dim WriteT As Boolean

                LableNo = 0
                LableControl = 0
                n_InputType = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NORMAL
                WriteT = False

                '枠作成前の共通部
                If ListBoxItm(M_TextBoxIndex) Is Nothing Then
                    ListBoxItm(M_TextBoxIndex) = New System.Collections.ArrayList
                End If

                Dim CtrlIndex As Integer
                ' CtrlIndex must be below LabelCtrlCount, or the slot access throws.
                CtrlIndex = TableIndex_Info.Items(M_TextBoxIndex)

                ' The ReDim above left every slot empty, so a new NSDTextBox is normally created;
                ' an existing object is kept only when another item already filled the same slot.
                If DKind.Cls_TextBox(CtrlIndex) Is Nothing Then
                    DKind.Cls_TextBox(CtrlIndex) = New NSDTextBox
                End If

                ''コントロール初期化
                InitControl_OneTextBox(DKind, CtrlIndex, M_TextBoxIndex, TableNo)

                '追加時初期フォーカス設定
                Bln_FirstFlag = True

                Bln_LastInputCheck = False

                ' Translates the table item index into cnt, the position of the matching text box
                ' and label on NsdC_Sport1; for example, Txt_TName gives 5, so SyneLinIndex value
                ' 5 selects its text box and label.
                Select Case M_TextBoxIndex

                    Case NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_No
                        cnt = 0

                    Case NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_Name
                        cnt = 1
                        ' Txt_Name and Txt_TName pass a label number of 6 to
                        ' InitControl_OneTextBoxItem; every other item passes 0.
                        LableNo = 6

                    Case NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_A_Title
                        cnt = 2

                    Case NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_A_Content
                        cnt = 3

                    Case NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_TCode
                        cnt = 4

                    Case NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_TName
                        cnt = 5
                        LableNo = 6

                    Case NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_UnsouHouhou
                        cnt = 6

                    Case NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_UntinKbn
                        cnt = 7

                    Case NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_Denpyou_Style
                        ' Besides its text box, this item is tied to the Cmb_Denpyou_Style combo
                        ' filled at the start. It is also flagged so that its text box is stored
                        ' for the last-input check.
                        cnt = 8
                        'コンボボックス
                        With DKind.Cls_TextBox(CtrlIndex)
                            .SetComboBox = NsdC_Sport1.Ctrl_Cmb(VelveNex.NSDC_Sport.SyneLinIndex.Cmb_Denpyou_Style)
                        End With

                        Bln_LastInputCheck = True

                    Case NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_Memo
                        cnt = 9

                    Case NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_UseKind
                        cnt = 10

                    Case NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_LinkDataParentID
                        cnt = 11
                    Case NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_DataInputLastDay
                        cnt = 12

                    ' An unmapped item index leaves the whole first pass, not just this item, so
                    ' later text box items stay unbound. The check box pass still starts over from
                    ' Txt_No.
                    Case Else
                        Exit Do

                End Select

                '該当のコントロールを使用
                With DKind.Cls_TextBox(CtrlIndex)
                    ' The cast turns cnt back into the panel's index enum; the cnt values and the
                    ' control order on NsdC_Sport1 must stay in step for each item to get the
                    ' right control.
                    .SetTextBox = NsdC_Sport1.Ctrl_Txt(CType(cnt, VelveNex.NSDC_Sport.SyneLinIndex))
                    .SetLabel = NsdC_Sport1.Ctrl_Label(CType(cnt, VelveNex.NSDC_Sport.SyneLinIndex))
                End With

                If Bln_LastInputCheck Then
                    ' The Sport tab owns slot 8 of Cls_LastInputTextBoxCheck; the Turnaround
                    ' method uses slot 9.
                    Cls_LastInputTextBoxCheck(8) = DKind.Cls_TextBox(CtrlIndex).SetTextBox
                End If

                '作成したコントロールをタブEnter対象とする
                If LabelCtrlFirst1 IsNot Nothing Then
                    DKind.Cls_TextBox(CtrlIndex).AddLabelCtrl(LabelCtrlFirst1, False)
                End If

                ' These three calls come only after the text box and label are assigned, since
                ' each receives the bound NSDTextBox or its slot index.
                InitControl_TextBox_SetStdInfo(DKind.Cls_TextBox(CtrlIndex))

                CinfB.InitControl_OneTextBoxItem(CtrlIndex, M_TextBoxIndex, Bln_FirstFlag, WriteT, LableNo)

                InitControl_Button_SetStdInfo(DKind.Cls_TextBox(CtrlIndex))

                M_TextBoxIndex += 1
            Loop

            ' The check box pass is skipped when the table has no check box items, which leaves
            ' DKind.Cls_CheckBox as it was.
            If CheckBoxMaxCount >= 1 Then

                ' Sized from the count read earlier, and again discards any previous entries.
                ReDim DKind.Cls_CheckBox(CheckBoxMaxCount - 1)
                M_TextBoxIndex = NSDSystemTableWrite.NSD_CustomerSportInfo_TextIndex.Txt_No

                ' The second pass covers the same index range but binds only check box items.
                Do While M_TextBoxIndex <= TextBoxMaxIndex

                    If InputTableInfo.Items(M_TextBoxIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        M_TextBoxIndex = M_TextBoxIndex + 1
                        Continue Do
                    End If

                    Dim ChcIndex As Integer

                    ChcIndex = TableIndex_Info.Items(M_TextBoxIndex)

                    ' Unlike in the text box pass, a new NSDCheckBox always replaces whatever the
                    ' slot held.
                    DKind.Cls_CheckBox(ChcIndex) = New NSDCheckBox

                    'コントロール初期化
                    InitControl_OneCheckBox(DKind, ChcIndex, M_TextBoxIndex)


                    Select Case M_TextBoxIndex

                    End Select


                    'テキストがNothingの時は枠を2にする
                    If String.IsNullOrEmpty(DKind.Cls_CheckBox(ChcIndex).SetCheckBox.Text) Then
                        DKind.Cls_CheckBox(ChcIndex).BorderWidth = 2
                    End If


                    If LabelCtrlFirst1 IsNot Nothing Then
                        DKind.Cls_CheckBox(ChcIndex).AddLabelCtrl(LabelCtrlFirst1)
                    End If

                    If LabelCtrlFirst2 IsNot Nothing Then
                        DKind.Cls_CheckBox(ChcIndex).AddLabelCtrl(LabelCtrlFirst2)
                    End If


                    With DKind.Cls_CheckBox(ChcIndex)
                        ' The suffix is appended only when a message is present, so an empty
                        ' message stays empty rather than becoming the suffix alone.
                        If Not NSDIsNullOrEmpty(.CustomMsg) Then
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If
                    End With

                    ' Read-only items are shown disabled; all others are enabled.
                    DKind.Cls_CheckBox(ChcIndex).SetCheckBox.Enabled = Not InputTableInfo.Items(M_TextBoxIndex).Txt_ReadOnly

                    InitControl_CheckBox_SetStdInfo(DKind.Cls_CheckBox(ChcIndex))

                    M_TextBoxIndex += 1
                Loop
            End If

            ' Runs after both passes, once every text box item has its list and its slot is bound.
            Set_AddChangeGetTextBox(DKind, ListBoxItm, TableIndex_Info)


            ' The move info and control list are created only when missing, so a repeated call
            ' keeps the existing ones; multiline up/down movement is switched on only at creation.
            If DKind.Cls_CtrlMoveInfo Is Nothing Then
                DKind.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                DKind.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If

            If DKind.Cls_CtrlList Is Nothing Then
                DKind.Cls_CtrlList = New ArrayList
            End If


            '保守ON/OFFでフォームに作成したコントロールにON/OFF設定を入れる
            TableMSet = New NSD_PG_MaintenanceCtrlSettingInfo
            ' The settings object carries DKind and a running item index, Int_MIndex, through the
            ' loop below.
            TableMSet.Cls_DKind = DKind
            Ctrl_TabPage = Nothing

            'タブあり
            Do Until TableMSet.Int_MIndex > TextBoxMaxIndex

                '各コントロール選択不可設定のテーブル項目にとってコントロールがEnableかどうかを確認
                Dim Cls_InPutInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                ' The loop ends only when Int_MIndex passes TextBoxMaxIndex, and nothing in this
                ' method changes it, so InitControl_SetMaintenanceCtrlInfo must advance it on each
                ' call. Here the field info for the current index is fetched.
                ClsPub_SystemTableWrite.GetTableFieldName(TableNo, TableMSet.Int_MIndex, Cls_InPutInfo)

                '全てのコントロールを操作不可から操作可能に設定
                Dim Int_CntrlStyle As NSDControlMove.NSD_CM_Ctrl_Style = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                ' Any kind other than check box keeps the text box style.
                Select Case Cls_InPutInfo.Int_ControlKind

                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        Int_CntrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        Int_CntrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select

                '保守ON/OFFでフォームに作成したコントロールにON/OFF設定を入れる
                Ctrl_TabPage = Nothing
                ' Every index is sent with a Nothing tab page, and the empty Select Case adds no
                ' per-item exceptions.
                With TableMSet
                    .Int_CStyle = Int_CntrlStyle
                    .Int_SkipGroupNo = Cls_InPutInfo.Int_SkipGroupNo
                    ' Int_SIndex mirrors the item index being processed.
                    .Int_SIndex = TableMSet.Int_MIndex
                    Select Case .Int_MIndex

                    End Select
                    .Ctrl_TabPage = Ctrl_TabPage
                End With

                'コントロール設定情報の設定
                InitControl_SetMaintenanceCtrlInfo(TableMSet)
            Loop

            'スキップする項目の一覧を作成する
            DKind.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception

        Finally
            ' Runs on success and failure alike, so the buffer info is released even when the
            ' outer Catch has swallowed an error.
            If CinfB IsNot Nothing Then
                CinfB.Dispose()
                CinfB = Nothing
            End If
        End Try


    End Sub
#End Region

#Region "コントロール初期化 : Init_CustomerTurnaroundInfoControl"
    ''' <summary>
    ''' 得意先台帳(クロネコ)コントロールの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init_CustomerTurnaroundInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)
        ' Kept outside the Try for the same reason as in the Sport method: the Finally must be
        ' able to dispose it.
        Dim CinfB As NSDClass.NSD_ControlToBuffer_Info = Nothing

        Try
            Dim Bln_FirstFlag As Boolean
            Dim ListBoxItm() As System.Collections.ArrayList
            Dim DKind As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim TableMSet As NSD_PG_MaintenanceCtrlSettingInfo
            Dim TableIndex_Info As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim InputTableInfo As NSDSystemTableWrite.NSDTableItemInputInfo
            Dim CheckBoxMaxCount, cnt, LabelCtrlIndex As Integer
            Dim M_TextBoxIndex As NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex
            Dim TextBoxMaxIndex As Integer
            Dim TableNo As NSDSystemTable.TableNo
            Dim LabelCtrlCount As Integer
            Dim LabelCtrlFirst1, LabelCtrlFirst2, Ctrl_TabPage As Object
            Dim O_DenpyoInfo As NSD_DenpyoDataInfo
            Dim DTypeIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO
            Dim RstInfo As String
            Dim DTypeName As String
            Dim ex As Exception
            Dim Bln_LastInputCheck As Boolean

            LabelCtrlIndex = 0

            ' All later lookups for counts, input kinds, slot indices and field info use this
            ' table number.
            TableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)

            O_DenpyoInfo = Nothing

            '伝票種類
            Try

                ' The same isolated combo fill as for the Sport tab, using the Turnaround panel; a
                ' failure leaves the combo incomplete without stopping the method.
                O_DenpyoInfo = New NSD_DenpyoDataInfo

                Dim WC_Combo As ComboBox = NsdC_Turnaround1.Ctrl_Cmb(VelveNex.NSDC_Turnaround.SyneLinIndex.Cmb_Denpyou_Style)

                WC_Combo.Items.Clear()

                ' Walks D_Turnaround_1 through D_Turnaround_4 and adds only the eight listed
                ' members. The combo order follows enum values, not the order of the Case list,
                ' and any other member inside that range is skipped.
                For DTypeIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_1 To NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_4
                    Select Case DTypeIndex
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_1,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_2,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type_1,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki_1,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_3,
                            NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_4
                            ' Cleared before each lookup so no previous result carries over.
                            RstInfo = Nothing
                            DTypeName = O_DenpyoInfo.GetDenpyouName(DTypeIndex, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround, RstInfo, False)
                            WC_Combo.Items.Add(DTypeName)
                    End Select
                Next

                ' Raises ArgumentOutOfRangeException if nothing was added; the inner Catch absorbs
                ' it.
                WC_Combo.SelectedIndex = 0

                InitControl_ComboBox(NsdC_Turnaround1.Ctrl_Cmb(VelveNex.NSDC_Turnaround.SyneLinIndex.Cmb_Denpyou_Style), Nothing, Tab_Customer)

            Catch ex
                '伝票種類コンボ未輸入
            Finally
                If O_DenpyoInfo IsNot Nothing Then O_DenpyoInfo = Nothing
            End Try

            TextBoxMaxIndex = 0
            'ラベル実 数
            LabelCtrlCount = 0

            'コントロール数の取得
            CheckBoxMaxCount = 0
            ' Supplies the range, label count and check box count for the sizes and bounds below.
            InitControl_GetMaxCount(CInt(TableNo), LabelCtrlIndex, TextBoxMaxIndex, LabelCtrlCount, CheckBoxMaxCount)

            ' One entry for each item index from 0 to TextBoxMaxIndex.
            ReDim ListBoxItm(TextBoxMaxIndex)

            '全てのコントロール枠に入力種別を設定
            InputTableInfo = ClsPub_SystemTableWrite(CInt(TableNo), LabelCtrlIndex)

            TableIndex_Info = ClsPub_SystemTableWrite.TableCtrlIndex(CInt(TableNo), LabelCtrlIndex)
            '
            'DTKind
            '
            DKind = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)
            ' Discards the previously bound text boxes; a label count of 0 leaves no slots, and
            ' the first access then ends the method through the outer Catch.
            ReDim DKind.Cls_TextBox(LabelCtrlCount - 1)

            ' Holds the per-table context for InitControl_OneTextBoxItem until the Finally
            ' disposes it.
            CinfB = New NSDClass.NSD_ControlToBuffer_Info
            With CinfB
                .SetTableNo = TableNo
                .DataStyleNo = LabelCtrlIndex
                .CtrlInfo = DKind
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With

            '
            '登録枠作成
            '
            M_TextBoxIndex = NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_No
            cnt = 0
            LabelCtrlFirst1 = Nothing
            LabelCtrlFirst2 = Nothing
            Bln_FirstFlag = True

            ' The first pass binds text box items only.
            Do While M_TextBoxIndex <= TextBoxMaxIndex

                If InputTableInfo.Items(M_TextBoxIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    M_TextBoxIndex = M_TextBoxIndex + 1
                    Continue Do
                End If

                Dim LableNo, LableControl As Integer
                Dim n_InputType As NSDTextBox.NSD_TEXT_INPUT_STYLE
                Dim WriteT As Boolean

                ' No case below changes LableNo for this tab, so every text box item passes 0.
                LableNo = 0
                LableControl = 0
                n_InputType = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NORMAL
                WriteT = False

                '枠作成前の共通部
                If ListBoxItm(M_TextBoxIndex) Is Nothing Then
                    ListBoxItm(M_TextBoxIndex) = New System.Collections.ArrayList
                End If

                Dim CtrlIndex As Integer
                ' This slot must lie below LabelCtrlCount.
                CtrlIndex = TableIndex_Info.Items(M_TextBoxIndex)

                ' A new NSDTextBox is made unless another item already filled this slot.
                If DKind.Cls_TextBox(CtrlIndex) Is Nothing Then
                    DKind.Cls_TextBox(CtrlIndex) = New NSDTextBox
                End If

                ''コントロール初期化
                InitControl_OneTextBox(DKind, CtrlIndex, M_TextBoxIndex, TableNo)

                '追加時初期フォーカス設定
                Bln_FirstFlag = True

                Bln_LastInputCheck = False

                ' Maps each item to its position 0 to 24 on NsdC_Turnaround1. For example,
                ' Txt_Field_K gives 15 and Txt_Field_H gives 16, so K sits before H in the panel
                ' order; changing either side requires changing the other.
                Select Case M_TextBoxIndex

                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_No
                        cnt = 0
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_SyaName
                        cnt = 1
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_TenName
                        cnt = 2
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_MiseCode
                        cnt = 3
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_BunruiCode
                        cnt = 4
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_DKbn
                        cnt = 5
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_TCode
                        cnt = 6
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Denpyou_Style
                        ' Here the Denpyou style item binds the combo but, unlike on the Sport
                        ' tab, it is not the last-input entry.
                        cnt = 7
                        'コンボボックス
                        With DKind.Cls_TextBox(CtrlIndex)
                            .SetComboBox = NsdC_Turnaround1.Ctrl_Cmb(VelveNex.NSDC_Turnaround.SyneLinIndex.Cmb_Denpyou_Style)
                        End With
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_A
                        cnt = 8
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_B
                        cnt = 9
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_C
                        cnt = 10
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_D
                        cnt = 11
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_E
                        cnt = 12
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_F
                        cnt = 13
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_G
                        cnt = 14
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_K
                        cnt = 15
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_H
                        cnt = 16
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_I
                        cnt = 17
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_J
                        cnt = 18
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Field_L
                        cnt = 19
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_TName
                        ' On this tab, Txt_TName is the text box stored for the last-input check.
                        cnt = 20

                        Bln_LastInputCheck = True
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_Memo
                        cnt = 21
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_UseKind
                        cnt = 22
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_LinkDataParentID
                        cnt = 23
                    Case NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_DataInputLastDay
                        cnt = 24

                    ' An unmapped index ends the whole first pass, so any later text box items
                    ' stay unbound.
                    Case Else
                        Exit Do

                End Select

                '該当のコントロールを使用
                With DKind.Cls_TextBox(CtrlIndex)
                    ' cnt must match the NsdC_Turnaround1 control order for the right text box and
                    ' label to be bound.
                    .SetTextBox = NsdC_Turnaround1.Ctrl_Txt(CType(cnt, VelveNex.NSDC_Turnaround.SyneLinIndex))
                    .SetLabel = NsdC_Turnaround1.Ctrl_Label(CType(cnt, VelveNex.NSDC_Turnaround.SyneLinIndex))
                End With

                If Bln_LastInputCheck Then
                    ' Slot 9 belongs to this tab; slot 8 is the Sport tab's.
                    Cls_LastInputTextBoxCheck(9) = DKind.Cls_TextBox(CtrlIndex).SetTextBox
                End If

                '作成したコントロールをタブEnter対象とする
                If LabelCtrlFirst1 IsNot Nothing Then
                    DKind.Cls_TextBox(CtrlIndex).AddLabelCtrl(LabelCtrlFirst1, False)
                End If

                ' These calls run after binding, since each works on the completed slot.
                InitControl_TextBox_SetStdInfo(DKind.Cls_TextBox(CtrlIndex))

                CinfB.InitControl_OneTextBoxItem(CtrlIndex, M_TextBoxIndex, Bln_FirstFlag, WriteT, LableNo)

                InitControl_Button_SetStdInfo(DKind.Cls_TextBox(CtrlIndex))

                M_TextBoxIndex += 1
            Loop

            ' With no check box items, the check box array is left as it was.
            If CheckBoxMaxCount >= 1 Then

                ' Sized from the earlier count, discarding previous entries.
                ReDim DKind.Cls_CheckBox(CheckBoxMaxCount - 1)
                M_TextBoxIndex = NSDSystemTableWrite.NSD_CustomerTurnaroundInfo_TextIndex.Txt_No

                Do While M_TextBoxIndex <= TextBoxMaxIndex

                    If InputTableInfo.Items(M_TextBoxIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        M_TextBoxIndex = M_TextBoxIndex + 1
                        Continue Do
                    End If

                    Dim ChcIndex As Integer

                    ChcIndex = TableIndex_Info.Items(M_TextBoxIndex)

                    ' A fresh NSDCheckBox replaces any earlier one in this slot.
                    DKind.Cls_CheckBox(ChcIndex) = New NSDCheckBox

                    'コントロール初期化
                    InitControl_OneCheckBox(DKind, ChcIndex, M_TextBoxIndex)


                    Select Case M_TextBoxIndex

                    End Select


                    'テキストがNothingの時は枠を2にする
                    If String.IsNullOrEmpty(DKind.Cls_CheckBox(ChcIndex).SetCheckBox.Text) Then
                        ' Only uncaptioned check boxes get width 2.
                        DKind.Cls_CheckBox(ChcIndex).BorderWidth = 2
                    End If


                    If LabelCtrlFirst1 IsNot Nothing Then
                        DKind.Cls_CheckBox(ChcIndex).AddLabelCtrl(LabelCtrlFirst1)
                    End If

                    If LabelCtrlFirst2 IsNot Nothing Then
                        DKind.Cls_CheckBox(ChcIndex).AddLabelCtrl(LabelCtrlFirst2)
                    End If


                    With DKind.Cls_CheckBox(ChcIndex)
                        ' Leaves an empty message empty instead of producing the suffix alone.
                        If Not NSDIsNullOrEmpty(.CustomMsg) Then
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If
                    End With

                    ' The check box is enabled only when the item is not read-only.
                    DKind.Cls_CheckBox(ChcIndex).SetCheckBox.Enabled = Not InputTableInfo.Items(M_TextBoxIndex).Txt_ReadOnly

                    InitControl_CheckBox_SetStdInfo(DKind.Cls_CheckBox(ChcIndex))

                    M_TextBoxIndex += 1
                Loop
            End If

            ' Called only after both passes have filled the lists and slots.
            Set_AddChangeGetTextBox(DKind, ListBoxItm, TableIndex_Info)


            ' Existing move info and control list survive a repeated call; the multiline setting
            ' is applied only when the move info is newly made.
            If DKind.Cls_CtrlMoveInfo Is Nothing Then
                DKind.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                DKind.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If

            If DKind.Cls_CtrlList Is Nothing Then
                DKind.Cls_CtrlList = New ArrayList
            End If


            '保守ON/OFFでフォームに作成したコントロールにON/OFF設定を入れる
            TableMSet = New NSD_PG_MaintenanceCtrlSettingInfo
            ' Int_MIndex on this object is the loop counter, and only
            ' InitControl_SetMaintenanceCtrlInfo can move it past TextBoxMaxIndex to end the loop.
            TableMSet.Cls_DKind = DKind
            Ctrl_TabPage = Nothing

            'タブあり
            Do Until TableMSet.Int_MIndex > TextBoxMaxIndex

                '各コントロール選択不可設定のテーブル項目にとってコントロールがEnableかどうかを確認
                Dim Cls_InPutInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                ' Fetches the field info whose control kind and skip group are used below.
                ClsPub_SystemTableWrite.GetTableFieldName(TableNo, TableMSet.Int_MIndex, Cls_InPutInfo)

                '全てのコントロールを操作不可から操作可能に設定
                Dim Int_CntrlStyle As NSDControlMove.NSD_CM_Ctrl_Style = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                ' Kinds other than check box are treated as text box style.
                Select Case Cls_InPutInfo.Int_ControlKind

                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        Int_CntrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        Int_CntrlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select

                '保守ON/OFFでフォームに作成したコントロールにON/OFF設定を入れる
                Ctrl_TabPage = Nothing
                ' Each index gets a Nothing tab page and its own skip group number.
                With TableMSet
                    .Int_CStyle = Int_CntrlStyle
                    .Int_SkipGroupNo = Cls_InPutInfo.Int_SkipGroupNo
                    .Int_SIndex = TableMSet.Int_MIndex
                    Select Case .Int_MIndex

                    End Select
                    .Ctrl_TabPage = Ctrl_TabPage
                End With

                'コントロール設定情報の設定
                InitControl_SetMaintenanceCtrlInfo(TableMSet)
            Loop

            'スキップする項目の一覧を作成する
            DKind.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception

        Finally
            ' Releases the buffer info whether the method finished or an error was caught.
            If CinfB IsNot Nothing Then
                CinfB.Dispose()
                CinfB = Nothing
            End If
        End Try

    End Sub
#End Region

End Class
