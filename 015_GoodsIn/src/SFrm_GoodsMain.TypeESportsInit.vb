' Builds the input screens for the TypeE and Sports goods tables by binding a wrapper object for
' each field to a control on the NsdG_TypeE1 or NsdG_Sports1 panel. Each method looks up the table
' number for its slot in Cls_MainCtrlInfo and sizes its arrays from the counts
' InitControl_GetMaxCount produces. It then walks the field indexes twice, first for text boxes
' and then for check boxes. Field settings come from ClsPub_SystemTableWrite, and the wrappers are
' written into the Cls_OneTableInfo entry for that slot. After the fields,
' Set_AddChangeGetTextBox, the move info and the maintenance registration run in that order, and
' SetSkipList runs last; any exception ends setup quietly.
Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

#Region "クラス変数"



#End Region


#Region "個別処理（作成画面構成）関数"
    ''' <summary>
    ''' 品種情報の画面構成/情報関連設定（フラグなし）
    ''' </summary>
    ''' <param name="IntVal_Index">読込を行うコントロールハンドルとデータ格納テーブルの保存番号</param>
    ''' <remarks>コントロール関連はクラスに読み込みます。</remarks>
    Private Sub Init_GoodsTypeEInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)
        ' Declared outside the Try so the Finally block can dispose it whether setup finishes or
        ' fails partway.
        Dim Cls_CtrlToBuffer As NSDClass.NSD_ControlToBuffer_Info = Nothing
        Try

            Dim Bln_ErrFlg As Boolean
            Dim Cls_AddChangeGetTextBoxDefault() As ArrayList 'テキストボックス切替用デフォルトデータ
            Dim Cls_DKind As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim CLs_MCtrlInfo As NSD_PG_MaintenanceCtrlSettingInfo
            Dim Cls_TIndex As NSDSystemTableWrite.NSDTableItemIndexInfo  '項目情報をINDEXから取得
            Dim Cls_TItem As NSDSystemTableWrite.NSDTableItemInputInfo   '項目情報
            Dim Int_CNo As Integer
            Dim Int_TextIndex As NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex
            Dim Int_TotalCntIndex As Integer = 0
            Dim Int_TotalCnt As Integer = 0
            Dim Int_TotalCntCB As Integer = 0
            Dim Int_TNo As NSDSystemTable.TableNo
            Dim Int_TSCnt As Integer
            Dim Obj_FChange As Object
            Dim Obj_FGotFocus As Object

            Dim BoolVal_UseEnabled As Boolean
            Dim IntVal_MaxLineCount As Integer
            Dim BoolVal_SpeciallyIndex As Boolean 'ＤＢ保存時に特別なINDEXを使用する
            Dim IntVal_Dtab_Index As Integer
            Dim Dt_Field As NSDSystemTableWrite.NSD_PG_TableFieldInfo

            Dim IntVal_MoveStyleType As NSDControlMove.NSD_CM_Ctrl_Style
            Dim BoolVal_Load_TextBox As Boolean  'テキストボックスを読み込むか
            ' Data style 0 is used for the count lookup, the field settings and the index map
            ' alike.
            Int_TSCnt = 0
            Int_TNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)
            ' The counts it leaves in Int_TotalCnt, Int_TotalCntIndex and Int_TotalCntCB set the
            ' highest field index the loops visit and the sizes of the text box and check box
            ' wrapper arrays.
            Call InitControl_GetMaxCount(Int_TNo, Int_TSCnt, Int_TotalCnt, Int_TotalCntIndex, Int_TotalCntCB)

            ' ReDim with Int_TotalCnt gives slots 0 to Int_TotalCnt, one per field index; for
            ' example, 13 slots when Int_TotalCnt is 12. Only text box fields get a list below,
            ' and the others stay Nothing.
            ReDim Cls_AddChangeGetTextBoxDefault(Int_TotalCnt)
            ' Per-field settings for this table and style, indexed by field index; the loops read
            ' each field's control kind and read-only flag from it.
            Cls_TItem = ClsPub_SystemTableWrite(Int_TNo, Int_TSCnt)
            ' Maps a field index to the position of its wrapper in Cls_TextBox or Cls_CheckBox.
            ' That position can differ from the field index itself.
            Cls_TIndex = ClsPub_SystemTableWrite.TableCtrlIndex(Int_TNo, Int_TSCnt)

            Cls_DKind = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)
            ' Holds Int_TotalCntIndex wrappers in slots 0 to Int_TotalCntIndex - 1, and discards
            ' any earlier ones; with a count of 0 the bound is -1 and the array is empty.
            ReDim Cls_DKind.Cls_TextBox(Int_TotalCntIndex - 1)

            '変換クラス宣言
            Cls_CtrlToBuffer = New NSDClass.NSD_ControlToBuffer_Info
            ' Carries the table, style, control info and data sources that
            ' InitControl_OneTextBoxItem uses for each text box; no special index info is given.
            With Cls_CtrlToBuffer
                .SetTableNo = Int_TNo
                .DataStyleNo = Int_TSCnt
                .CtrlInfo = Cls_DKind
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With


            '■■■テキストボックス処理部
            Int_TextIndex = NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_No
            Int_CNo = 0
            Obj_FChange = Nothing
            Obj_FGotFocus = Nothing
            Bln_ErrFlg = True  '最初はTextChanged


            ' Visits every field index from Txt_No up to Int_TotalCnt inclusive, and each pass
            ' moves to the next enum value.
            Do While (Int_TextIndex <= Int_TotalCnt)

                '■項目情報が使用されている場合、入力チェックタイプのスタイルをセットする
                '指定された SystemTable テーブルの名称選択
                '変更_20091225
                If Cls_TItem.Items(Int_TextIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    ' Check boxes and any other non-text fields are skipped here; the check box
                    ' loop below picks up the check boxes.
                    Int_TextIndex = CType(Int_TextIndex + 1, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex)
                    Continue Do
                End If

                ' These options are reset on each pass so that a value set for one field, such as
                ' a line count of 2, does not carry over to the next field.
                IntVal_MaxLineCount = 0
                BoolVal_UseEnabled = True
                BoolVal_SpeciallyIndex = False


                ' Set_AddChangeGetTextBox reads these per-field lists after both loops.
                If Cls_AddChangeGetTextBoxDefault(Int_TextIndex) Is Nothing Then
                    Cls_AddChangeGetTextBoxDefault(Int_TextIndex) = New ArrayList
                End If

                ' The index map must return a slot below Int_TotalCntIndex for every text box
                ' field, or the array access throws and the Catch ends setup.
                IntVal_Dtab_Index = Cls_TIndex.Items(Int_TextIndex)
                ' A new wrapper is made unless an earlier field already mapped to the same slot
                ' since the ReDim.
                If Cls_DKind.Cls_TextBox(IntVal_Dtab_Index) Is Nothing Then
                    Cls_DKind.Cls_TextBox(IntVal_Dtab_Index) = New NSDTextBox
                End If

                'コントロールの設定
                Call InitControl_OneTextBox(Cls_DKind, IntVal_Dtab_Index, Int_TextIndex, Int_TNo)

                ' Reset to True before each field and then passed to InitControl_OneTextBoxItem.
                Bln_ErrFlg = True
                ' Only the Txt_DGetCode case sets this flag.
                BoolVal_Load_TextBox = False
                ' Int_CNo picks the control slot on NsdG_TypeE1 and must follow the SyneLinIndex
                ' order, 0 to 12. Txt_No, Txt_Memo, Txt_UseKind, Txt_LinkDataParentID and
                ' Txt_DataInputLastDay are shown but not editable. IntVal_MaxLineCount is passed as
                ' is to InitControl_OneTextBoxItem: 0 by default, 1 or 2 where set.
                Select Case Int_TextIndex

                    Case NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_No
                        Int_CNo = 0
                        BoolVal_UseEnabled = False

                    Case NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_HinName
                        Int_CNo = 1

                    Case NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_KataBan
                        Int_CNo = 2

                    Case NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_Code
                        Int_CNo = 3
                        IntVal_MaxLineCount = 2

                    Case NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_HatyuNo
                        Int_CNo = 4
                        IntVal_MaxLineCount = 2


                    Case NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_MeisaiCheck
                        Int_CNo = 5
                        IntVal_MaxLineCount = 2


                    Case NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_MeisaiTekiyou
                        Int_CNo = 6
                        IntVal_MaxLineCount = 2

                    Case NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_Bikou
                        Int_CNo = 7
                        IntVal_MaxLineCount = 2

                    Case NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_DGetCode
                        Int_CNo = 8
                        IntVal_MaxLineCount = 1
                        BoolVal_Load_TextBox = True


                    Case NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_Memo
                        Int_CNo = 9
                        BoolVal_UseEnabled = False

                    Case NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_UseKind
                        Int_CNo = 10
                        BoolVal_UseEnabled = False

                    Case NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_LinkDataParentID
                        Int_CNo = 11
                        BoolVal_UseEnabled = False

                    Case NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_DataInputLastDay
                        Int_CNo = 12
                        BoolVal_UseEnabled = False


                    ' A text box field whose index has no Case above ends the whole text box loop,
                    ' so later text box fields get no controls.
                    Case Else
                        Exit Do

                End Select


                'テキストボックス等コントロールの設定
                With Cls_DKind.Cls_TextBox(IntVal_Dtab_Index)
                    ' The wrapper is bound to its text box, label and combo box before the
                    ' standard setup calls below, which all receive this wrapper.
                    .SetTextBox = NsdG_TypeE1.Ctrl_Txt(CType(Int_CNo, GalteDor.NSDG_TypeE.SyneLinIndex))
                    .SetLabel = NsdG_TypeE1.Ctrl_Label(CType(Int_CNo, GalteDor.NSDG_TypeE.SyneLinIndex))
                    .SetComboBox = NsdG_TypeE1.Ctrl_Cmb(CType(Int_CNo, GalteDor.NSDG_TypeE.SyneLinIndex))
                    .SetTextBox.Enabled = BoolVal_UseEnabled
                End With
                ' Txt_DGetCode is the only flagged field, so the TypeE entry of
                ' Cls_LastInputTextBoxCheck ends up holding its text box.
                If BoolVal_Load_TextBox = True Then

                    '前回入力記録に追加する
                    Cls_LastInputTextBoxCheck(NSD_PG_CtrlTableInfo.Table_GoodsTypeEInfo) = Cls_DKind.Cls_TextBox(IntVal_Dtab_Index).SetTextBox

                End If

                '関連づけされたラベル・複数のコントロールのラベルをコレクションに追加
                If Not Obj_FChange Is Nothing Then
                    Call Cls_DKind.Cls_TextBox(IntVal_Dtab_Index).AddLabelCtrl(Obj_FChange, False)
                End If


                'テキストボックスのイベントハンドラ追加処理
                Call InitControl_TextBox_SetStdInfo(Cls_DKind.Cls_TextBox(IntVal_Dtab_Index))

                '入力設定等のチェック項目初期設定
                Cls_CtrlToBuffer.InitControl_OneTextBoxItem(IntVal_Dtab_Index, CType(Int_TextIndex, Integer), Bln_ErrFlg, BoolVal_SpeciallyIndex, IntVal_MaxLineCount)
                ' The button setup runs after the item's input settings have been applied by
                ' InitControl_OneTextBoxItem.
                Call InitControl_Button_SetStdInfo(Cls_DKind.Cls_TextBox(IntVal_Dtab_Index))
                ' The next enum value is one above the current one; the loop ends once it passes
                ' Int_TotalCnt.
                Int_TextIndex = CType(Int_TextIndex + 1, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex)

            Loop


            '■■■チェックボックス処理部
            If Int_TotalCntCB >= 1 Then
                '対象となるチェックボックス数分の配列を確保する
                ReDim Cls_DKind.Cls_CheckBox(Int_TotalCntCB - 1)
                ' Reached only when there is at least one check box, and otherwise Cls_CheckBox is
                ' not touched. The loop walks the same index range again, this time taking only
                ' check box fields.
                Int_TextIndex = NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex.Txt_No
                Do While (Int_TextIndex <= Int_TotalCnt)

                    If Cls_TItem.Items(Int_TextIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        Int_TextIndex = CType(Int_TextIndex + 1, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex)
                        Continue Do
                    End If

                    IntVal_Dtab_Index = Cls_TIndex.Items(Int_TextIndex)
                    ' Unlike text boxes, a new wrapper is always created here. The mapped slot
                    ' must be below Int_TotalCntCB; with two check boxes, for example, the only
                    ' valid slots are 0 and 1.
                    Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index) = New NSDCheckBox

                    'コントロールの設定
                    Call InitControl_OneCheckBox(Cls_DKind, IntVal_Dtab_Index, Int_TextIndex)

                    'チェックボックスのラベル設定（未設定である場合）
                    Select Case Int_TextIndex
                        ' Case Else is the only branch, so every check box whose caption is still
                        ' empty after InitControl_OneCheckBox gets a border width of 2.
                        Case Else
                            If String.IsNullOrEmpty(Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index).SetCheckBox.Text) Then
                                Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index).BorderWidth = 2
                            End If
                    End Select

                    '関連づけされたラベル・複数のコントロールのラベルをコレクションに追加
                    If Not Obj_FChange Is Nothing Then
                        Call Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index).AddLabelCtrl(Obj_FChange)
                    End If
                    If Not Obj_FGotFocus Is Nothing Then
                        Call Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index).AddLabelCtrl(Obj_FGotFocus)
                    End If

                    'チェックボックスのカスタムメッセージがある場合にそのメッセージを表示
                    With (Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index))
                        ' A non-empty custom message gets a fixed Japanese suffix that tells the
                        ' user to tick the box in that case.
                        If NSDIsNullOrEmpty(.CustomMsg) = False Then
                            .CustomMsg = .CustomMsg & "の場合はチェックを付けます。"
                        End If
                    End With
                    'ReadOnly設定があればチェックボックスを表示不可にする
                    Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index).SetCheckBox.Enabled = Not Cls_TItem.Items(Int_TextIndex).Txt_ReadOnly
                    ' The standard check box setup runs after Enabled has been set from the
                    ' field's read-only flag.
                    Call InitControl_CheckBox_SetStdInfo(Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index))
                    Int_TextIndex = CType(Int_TextIndex + 1, NSDSystemTableWrite.NSD_GoodsTypeEInfo_TextIndex)

                Loop

            End If

            '個別にGET・チェンジする必要がある項目の設定処理
            Call Set_AddChangeGetTextBox(Cls_DKind, Cls_AddChangeGetTextBoxDefault, Cls_TIndex)

            '画面上の移動設定
            If Cls_DKind.Cls_CtrlMoveInfo Is Nothing Then
                ' Move info and the control list are created only when missing, so running setup
                ' again keeps the ones already held for this table slot.
                Cls_DKind.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                Cls_DKind.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If

            If Cls_DKind.Cls_CtrlList Is Nothing Then
                Cls_DKind.Cls_CtrlList = New ArrayList
            End If

            ' One settings object is reused for every field; on each pass only its style, skip
            ' group, index and tab page change.
            CLs_MCtrlInfo = New NSD_PG_MaintenanceCtrlSettingInfo
            CLs_MCtrlInfo.Cls_DKind = Cls_DKind


            Dim Obj_TabPage As Object = Nothing
            ' Nothing in this loop changes Int_MIndex, so the loop ends only if
            ' InitControl_SetMaintenanceCtrlInfo advances it past Int_TotalCnt.
            While CLs_MCtrlInfo.Int_MIndex <= Int_TotalCnt
                Dt_Field = Nothing
                ' Reads the field definition for the current maintenance index, which supplies the
                ' control kind and skip group used below.
                ClsPub_SystemTableWrite.GetTableFieldName(Int_TNo, CLs_MCtrlInfo.Int_MIndex, Dt_Field)

                ' Any control kind other than a check box is registered with the text box move
                ' style.
                IntVal_MoveStyleType = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                Select Case Dt_Field.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        IntVal_MoveStyleType = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        IntVal_MoveStyleType = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select


                Obj_TabPage = Nothing
                With CLs_MCtrlInfo
                    .Int_CStyle = IntVal_MoveStyleType
                    .Int_SkipGroupNo = Dt_Field.Int_SkipGroupNo
                    .Int_SIndex = CLs_MCtrlInfo.Int_MIndex
                    ' Obj_TabPage is always Nothing here, so every field is registered with no tab
                    ' page.
                    .Ctrl_TabPage = CType(Obj_TabPage, TabPage)
                End With
                'メンテナンスコントロール情報を記録する
                Call InitControl_SetMaintenanceCtrlInfo(CLs_MCtrlInfo)
            End While
            ' Called only after the loop has registered every field up to Int_TotalCnt.
            Cls_DKind.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception
#If DEBUG Then
            ' The error goes to the debug output only in DEBUG builds. In any build the method
            ' returns with whatever arrays and wrappers were already set, and the caller gets no
            ' signal.
            System.Diagnostics.Debug.Print("NSDテスト⇒" & ex.ToString)
#End If
            Exit Sub
        Finally
            ' Runs both on success and after the Exit Sub in the Catch.
            If Cls_CtrlToBuffer Is Nothing = False Then
                Cls_CtrlToBuffer.Dispose()
                Cls_CtrlToBuffer = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' 商品情報一般の画面構成/情報関連設定（フラグなし）
    ''' </summary>
    ''' <param name="IntVal_Index">読込を行うコントロールハンドルとデータ格納テーブルの保存番号</param>
    ''' <remarks>コントロール関連はクラスに読み込みます。</remarks>
    Private Sub Init_GoodsSportsInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)
        ' Follows the same steps as the TypeE setup, but reads the Sports table slot and binds to
        ' the NsdG_Sports1 panel.
        Dim Cls_CtrlToBuffer As NSDClass.NSD_ControlToBuffer_Info = Nothing
        Try

            Dim Bln_ErrFlg As Boolean
            Dim Cls_AddChangeGetTextBoxDefault() As ArrayList 'テキストボックス切替用デフォルトデータ
            Dim Cls_DKind As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim CLs_MCtrlInfo As NSD_PG_MaintenanceCtrlSettingInfo
            Dim Cls_TIndex As NSDSystemTableWrite.NSDTableItemIndexInfo  '項目情報をINDEXから取得
            Dim Cls_TItem As NSDSystemTableWrite.NSDTableItemInputInfo   '項目情報
            Dim Int_CNo As Integer
            Dim Int_TextIndex As NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex
            Dim Int_TotalCntIndex As Integer = 0
            Dim Int_TotalCnt As Integer = 0
            Dim Int_TotalCntCB As Integer = 0
            Dim Int_TNo As NSDSystemTable.TableNo
            Dim Int_TSCnt As Integer
            Dim Obj_FChange As Object
            Dim Obj_FGotFocus As Object

            Dim BoolVal_UseEnabled As Boolean
            Dim IntVal_MaxLineCount As Integer
            Dim BoolVal_SpeciallyIndex As Boolean 'ＤＢ保存時に特別なINDEXを使用する
            Dim IntVal_Dtab_Index As Integer
            Dim Dt_Field As NSDSystemTableWrite.NSD_PG_TableFieldInfo

            Dim IntVal_MoveStyleType As NSDControlMove.NSD_CM_Ctrl_Style
            Dim BoolVal_Load_TextBox As Boolean  'テキストボックスを読み込むか
            Int_TSCnt = 0
            Int_TNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)
            ' As in the TypeE setup, these counts decide both loop ranges and all array sizes for
            ' this table.
            Call InitControl_GetMaxCount(Int_TNo, Int_TSCnt, Int_TotalCnt, Int_TotalCntIndex, Int_TotalCntCB)

            ' For example, with Int_TotalCnt at 16 this gives 17 default lists, slots 0 to 16, one
            ' for each Sports field index.
            ReDim Cls_AddChangeGetTextBoxDefault(Int_TotalCnt)
            Cls_TItem = ClsPub_SystemTableWrite(Int_TNo, Int_TSCnt)
            Cls_TIndex = ClsPub_SystemTableWrite.TableCtrlIndex(Int_TNo, Int_TSCnt)

            Cls_DKind = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)
            ' Any wrappers from an earlier run for this slot are dropped here; a count of 0 leaves
            ' an empty array.
            ReDim Cls_DKind.Cls_TextBox(Int_TotalCntIndex - 1)

            '変換クラス宣言
            Cls_CtrlToBuffer = New NSDClass.NSD_ControlToBuffer_Info
            With Cls_CtrlToBuffer
                .SetTableNo = Int_TNo
                .DataStyleNo = Int_TSCnt
                .CtrlInfo = Cls_DKind
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With


            '■■■テキストボックス処理部
            Int_TextIndex = NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_No
            Int_CNo = 0
            Obj_FChange = Nothing
            Obj_FGotFocus = Nothing
            Bln_ErrFlg = True  '最初はTextChanged


            ' The enum variable is compared with the integer count directly, so the enum values
            ' must line up with the field numbering that InitControl_GetMaxCount counts.
            Do While (Int_TextIndex <= Int_TotalCnt)

                '■項目情報が使用されている場合、入力チェックタイプのスタイルをセットする
                '指定された SystemTable テーブルの名称選択
                '変更_20091225
                If Cls_TItem.Items(Int_TextIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    Int_TextIndex = CType(Int_TextIndex + 1, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex)
                    Continue Do
                End If

                ' Per-field options start from their defaults: line count 0, editable, and no
                ' special index.
                IntVal_MaxLineCount = 0
                BoolVal_UseEnabled = True
                BoolVal_SpeciallyIndex = False


                If Cls_AddChangeGetTextBoxDefault(Int_TextIndex) Is Nothing Then
                    Cls_AddChangeGetTextBoxDefault(Int_TextIndex) = New ArrayList
                End If

                ' The wrapper position comes from the Sports index map, not from the field index.
                IntVal_Dtab_Index = Cls_TIndex.Items(Int_TextIndex)
                If Cls_DKind.Cls_TextBox(IntVal_Dtab_Index) Is Nothing Then
                    Cls_DKind.Cls_TextBox(IntVal_Dtab_Index) = New NSDTextBox
                End If

                'コントロールの設定
                Call InitControl_OneTextBox(Cls_DKind, IntVal_Dtab_Index, Int_TextIndex, Int_TNo)

                ' The error flag is set again for every text box field before it is passed on.
                Bln_ErrFlg = True
                BoolVal_Load_TextBox = False
                ' Int_CNo picks the control slot on NsdG_Sports1 and must follow its SyneLinIndex
                ' order, 0 to 16. The first field and the last four are shown but not editable.
                Select Case Int_TextIndex

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_No
                        Int_CNo = 0
                        BoolVal_UseEnabled = False

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_HinName
                        Int_CNo = 1

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Hinban
                        Int_CNo = 2

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Kikaku
                        Int_CNo = 3

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Size1
                        Int_CNo = 4

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Size2
                        Int_CNo = 5

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Size3
                        Int_CNo = 6

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Size4
                        Int_CNo = 7

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Tani
                        Int_CNo = 8

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Kuran
                        Int_CNo = 9
                        IntVal_MaxLineCount = 2

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_MeisaiBikou
                        Int_CNo = 10
                        IntVal_MaxLineCount = 2

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Bikou
                        Int_CNo = 11
                        IntVal_MaxLineCount = 2

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_DGetCode
                        Int_CNo = 12
                        IntVal_MaxLineCount = 1
                        ' Txt_DGetCode is the only Sports field recorded for last input.
                        BoolVal_Load_TextBox = True


                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_Memo
                        Int_CNo = 13
                        BoolVal_UseEnabled = False

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_UseKind
                        Int_CNo = 14
                        BoolVal_UseEnabled = False

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_LinkDataParentID
                        Int_CNo = 15
                        BoolVal_UseEnabled = False

                    Case NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_DataInputLastDay
                        Int_CNo = 16
                        BoolVal_UseEnabled = False


                    ' An unlisted text box field stops the loop, so fields after it in index order
                    ' are not bound to the panel.
                    Case Else
                        Exit Do

                End Select


                'テキストボックス等コントロールの設定
                With Cls_DKind.Cls_TextBox(IntVal_Dtab_Index)
                    ' Slot Int_CNo supplies the text box, label and combo box together, so all
                    ' three always come from the same slot on NsdG_Sports1.
                    .SetTextBox = NsdG_Sports1.Ctrl_Txt(CType(Int_CNo, GalteDor.NSDG_Sports.SyneLinIndex))
                    .SetLabel = NsdG_Sports1.Ctrl_Label(CType(Int_CNo, GalteDor.NSDG_Sports.SyneLinIndex))
                    .SetComboBox = NsdG_Sports1.Ctrl_Cmb(CType(Int_CNo, GalteDor.NSDG_Sports.SyneLinIndex))
                    .SetTextBox.Enabled = BoolVal_UseEnabled
                End With
                ' This sets the Sports table's own entry in Cls_LastInputTextBoxCheck, separate
                ' from the TypeE entry.
                If BoolVal_Load_TextBox = True Then

                    '前回入力記録に追加する
                    Cls_LastInputTextBoxCheck(NSD_PG_CtrlTableInfo.Table_GoodsSportsInfo) = Cls_DKind.Cls_TextBox(IntVal_Dtab_Index).SetTextBox

                End If

                '関連づけされたラベル・複数のコントロールのラベルをコレクションに追加
                If Not Obj_FChange Is Nothing Then
                    Call Cls_DKind.Cls_TextBox(IntVal_Dtab_Index).AddLabelCtrl(Obj_FChange, False)
                End If


                'テキストボックスのイベントハンドラ追加処理
                Call InitControl_TextBox_SetStdInfo(Cls_DKind.Cls_TextBox(IntVal_Dtab_Index))

                '入力設定等のチェック項目初期設定
                Cls_CtrlToBuffer.InitControl_OneTextBoxItem(IntVal_Dtab_Index, CType(Int_TextIndex, Integer), Bln_ErrFlg, BoolVal_SpeciallyIndex, IntVal_MaxLineCount)
                ' Called for every text box field that reaches this point, after its input
                ' settings are in place.
                Call InitControl_Button_SetStdInfo(Cls_DKind.Cls_TextBox(IntVal_Dtab_Index))
                Int_TextIndex = CType(Int_TextIndex + 1, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex)

            Loop


            '■■■チェックボックス処理部
            If Int_TotalCntCB >= 1 Then
                '対象となるチェックボックス数分の配列を確保する
                ReDim Cls_DKind.Cls_CheckBox(Int_TotalCntCB - 1)
                Int_TextIndex = NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex.Txt_No
                ' The same full range of field indexes is scanned again; only check box fields are
                ' used.
                Do While (Int_TextIndex <= Int_TotalCnt)

                    If Cls_TItem.Items(Int_TextIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                        Int_TextIndex = CType(Int_TextIndex + 1, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex)
                        Continue Do
                    End If

                    IntVal_Dtab_Index = Cls_TIndex.Items(Int_TextIndex)
                    ' Each check box slot is overwritten with a new wrapper; its position comes
                    ' from the Sports index map.
                    Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index) = New NSDCheckBox

                    'コントロールの設定
                    Call InitControl_OneCheckBox(Cls_DKind, IntVal_Dtab_Index, Int_TextIndex)

                    'チェックボックスのラベル設定（未設定である場合）
                    Select Case Int_TextIndex
                        ' Every check box that still has no caption text gets a border width of 2.
                        Case Else
                            If String.IsNullOrEmpty(Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index).SetCheckBox.Text) Then
                                Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index).BorderWidth = 2
                            End If
                    End Select

                    '関連づけされたラベル・複数のコントロールのラベルをコレクションに追加
                    If Not Obj_FChange Is Nothing Then
                        Call Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index).AddLabelCtrl(Obj_FChange)
                    End If
                    If Not Obj_FGotFocus Is Nothing Then
                        Call Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index).AddLabelCtrl(Obj_FGotFocus)
                    End If

                    'チェックボックスのカスタムメッセージがある場合にそのメッセージを表示
                    With (Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index))
                        ' The suffix is appended once for each wrapper built here.
                        If NSDIsNullOrEmpty(.CustomMsg) = False Then
                            .CustomMsg = .CustomMsg & "の場合はチェックを付けます。"
                        End If
                    End With
                    'ReadOnly設定があればチェックボックスを表示不可にする
                    Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index).SetCheckBox.Enabled = Not Cls_TItem.Items(Int_TextIndex).Txt_ReadOnly
                    Call InitControl_CheckBox_SetStdInfo(Cls_DKind.Cls_CheckBox(IntVal_Dtab_Index))
                    Int_TextIndex = CType(Int_TextIndex + 1, NSDSystemTableWrite.NSD_GoodsSportsInfo_TextIndex)

                Loop

            End If

            '個別にGET・チェンジする必要がある項目の設定処理
            Call Set_AddChangeGetTextBox(Cls_DKind, Cls_AddChangeGetTextBoxDefault, Cls_TIndex)

            '画面上の移動設定
            If Cls_DKind.Cls_CtrlMoveInfo Is Nothing Then
                ' A new move info object is created only when the slot has none, and is then set
                ' for multiline up/down movement.
                Cls_DKind.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                Cls_DKind.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If

            If Cls_DKind.Cls_CtrlList Is Nothing Then
                Cls_DKind.Cls_CtrlList = New ArrayList
            End If

            CLs_MCtrlInfo = New NSD_PG_MaintenanceCtrlSettingInfo
            CLs_MCtrlInfo.Cls_DKind = Cls_DKind


            Dim Obj_TabPage As Object = Nothing
            ' As in the TypeE setup, the loop depends on InitControl_SetMaintenanceCtrlInfo to
            ' advance Int_MIndex.
            While CLs_MCtrlInfo.Int_MIndex <= Int_TotalCnt
                Dt_Field = Nothing
                ' Dt_Field is cleared before the lookup, so each pass reads the current field's
                ' definition rather than the previous one.
                ClsPub_SystemTableWrite.GetTableFieldName(Int_TNo, CLs_MCtrlInfo.Int_MIndex, Dt_Field)

                IntVal_MoveStyleType = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                Select Case Dt_Field.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        IntVal_MoveStyleType = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        IntVal_MoveStyleType = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select


                Obj_TabPage = Nothing
                With CLs_MCtrlInfo
                    .Int_CStyle = IntVal_MoveStyleType
                    .Int_SkipGroupNo = Dt_Field.Int_SkipGroupNo
                    .Int_SIndex = CLs_MCtrlInfo.Int_MIndex
                    .Ctrl_TabPage = CType(Obj_TabPage, TabPage)
                End With
                'メンテナンスコントロール情報を記録する
                Call InitControl_SetMaintenanceCtrlInfo(CLs_MCtrlInfo)
            End While
            ' The skip list is built only after every Sports field has been registered.
            Cls_DKind.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception
#If DEBUG Then
            ' Only DEBUG builds print the error; the method then returns with setup left as far as
            ' it got.
            System.Diagnostics.Debug.Print("NSDテスト⇒" & ex.ToString)
#End If
            Exit Sub
        Finally
            ' The conversion object is disposed and cleared on every exit path.
            If Cls_CtrlToBuffer Is Nothing = False Then
                Cls_CtrlToBuffer.Dispose()
                Cls_CtrlToBuffer = Nothing
            End If
        End Try

    End Sub

#End Region

End Class
