' Builds the input-buffer state for two goods-detail panels from the system table's item
' definitions. Init_GoodsKaguInfoControl binds to NsdG_Kagu1 and Init_GoodsKashiInfoControl binds
' to NsdG_Kashi1. Each method reads the table's per-kind counts and walks the table items once to
' wrap text-box items in NSDTextBox buffers tied to designer controls. It then walks the items
' again for check-box items, registers every item with the control-move settings, and builds the
' skip list last. Both write into the shared Cls_MainCtrlInfo entry for the table they are given,
' and each uses a temporary NSD_ControlToBuffer_Info that is disposed on exit.
Imports NSD_DenpyoDataInfo
Imports NSDSystemTableWrite

Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ｺﾝﾄﾛｰﾙの初期化
    ''' </summary>
    ''' <param name="IntVal_Index">ｲﾝﾃﾞｯｸｽ</param>
    Private Sub Init_GoodsKaguInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)

        ' Sets up the panel for the entry named by IntVal_Index, and needs Cls_MainCtrlInfo to
        ' already hold that entry's table number and NSD_OneTableCtrlInfo. The helper is declared
        ' outside Try so that Finally can dispose it even when setup stops half way.
        Dim Cls_CToBufferInfo As NSDClass.NSD_ControlToBuffer_Info = Nothing

        Try

            ' The same style number goes to InitControl_GetMaxCount, to the item and index lookups
            ' and to the buffer helper, so all four read one layout of the table.
            Dim Int_SetDataStyleNo As Integer = 0 'ﾃﾞｰﾀｽﾀｲﾙ

            Dim Int_TableNo As NSDSystemTable.TableNo = Cls_MainCtrlInfo.Int_TableNo(CInt(IntVal_Index)) 'テーブル名

            '最大数取得
            Dim Int_MaxTextCount As Integer = 0 'TextBox数
            Dim Int_MaxComboCount As Integer = 0 'ComboBox数
            Dim Int_MaxCheckCount As Integer = 0 'CheckBox数
            ' The three counts come back through the arguments. The text count also bounds every
            ' item loop below, check-box items included, because those items are found by scanning
            ' the same range. VB array bounds are inclusive, so with a text count of 12 the list
            ' array declared next has slots 0 to 12, one per item number.
            Call InitControl_GetMaxCount(Int_TableNo, Int_SetDataStyleNo, _
                                         Int_MaxTextCount, Int_MaxComboCount, Int_MaxCheckCount)

            'スキップJumpNOを保存する
            Dim Cls_AddChangeGetTextBox(Int_MaxTextCount) As System.Collections.ArrayList

            ' Item definitions for the table, indexed by item number. Each entry carries the
            ' control kind and the read-only flag that the loops below test.
            Dim Cls_DataInfo As NSDTableItemInputInfo = _
                        ClsPub_SystemTableWrite(Int_TableNo, Int_SetDataStyleNo)

            ' Maps each item number to its slot in the per-kind buffer arrays (Cls_TextBox or
            ' Cls_CheckBox). Those slots are numbered separately from the item numbers.
            Dim Cls_ItemIndex As NSDTableItemIndexInfo = _
                    ClsPub_SystemTableWrite.TableCtrlIndex(Int_TableNo, Int_SetDataStyleNo)

            ' Shared entry in Cls_MainCtrlInfo. Everything built below is stored on it, so other
            ' code sees the result after this method returns.
            Dim Cls_OneInfo As NSD_OneTableCtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(IntVal_Index))

            '個数分用意する
            ReDim Cls_OneInfo.Cls_TextBox(Int_MaxComboCount - 1)

            ' The helper stores each text-box item in the entry's buffer through
            ' InitControl_OneTextBoxItem, so it must be fully configured before the first pass
            ' calls it.
            Cls_CToBufferInfo = New NSDClass.NSD_ControlToBuffer_Info

            With Cls_CToBufferInfo
                .SetTableNo = Int_TableNo
                .DataStyleNo = Int_SetDataStyleNo
                .CtrlInfo = Cls_OneInfo
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With

            Dim Int_SkipGrpNo As Integer
            ' The counter is typed as this panel's own enum so that each Case can name a field. It
            ' is compared with the plain text count, so the enum values act directly as item
            ' numbers.
            Dim Int_NIndex As NSD_GoodsKaguInfo_TextIndex

            '置換JumpNo設定
            Int_NIndex = NSD_GoodsKaguInfo_TextIndex.Txt_No
            Int_SkipGrpNo = 0
            Dim Obj_Label1 As Object = Nothing 'ﾗﾍﾞﾙ設定用
            Dim Obj_Label2 As Object = Nothing '集計用ラベル設定用

            Dim Bln_InputControl As Boolean = True
            Dim Bln_InputEnabled As Boolean
            Dim Bln_AllReadOnly As Boolean
            Dim Bln_DInput As Boolean
            Dim Int_ColCnt As Integer

            Dim Int_TextBoxLabelIndex As Integer

            Dim Cls_SystemFieldInfo As NSD_PG_TableFieldInfo
            Dim Enm_CSyle As NSDControlMove.NSD_CM_Ctrl_Style

            ' First pass: handles text-box items only, in ascending item number from Txt_No up to
            ' the text count inclusive.
            Do While Int_NIndex <= Int_MaxTextCount
                ' VB evaluates the two = signs left to right, so this reads (kind = Kind_TextBox)
                ' = False and skips every item that is not a text box. The counter must be
                ' advanced before Continue Do, or the loop would never end.
                If Cls_DataInfo.Items(Int_NIndex).Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox = False Then
                    Int_NIndex = CType(Int_NIndex + 1, NSD_GoodsKaguInfo_TextIndex)
                    Continue Do
                End If

                ' Per-item defaults are editable, not all read-only and a column count of 0, and
                ' only the Cases below change them. Int_SkipGrpNo is not reset here, but every
                ' Case that reaches the binding assigns it.
                Int_ColCnt = 0
                Bln_InputEnabled = True
                Bln_AllReadOnly = False

                ' Gives each text-box item an empty list in the array later passed to
                ' Set_AddChangeGetTextBox. Items of other kinds, and any item after an early Exit
                ' Do, keep Nothing in their slot.
                If Cls_AddChangeGetTextBox(Int_NIndex) Is Nothing = True Then
                    Cls_AddChangeGetTextBox(Int_NIndex) = New System.Collections.ArrayList
                End If

                ' Example: if the map gives 4 for item 6, that item's buffer lives at
                ' Cls_TextBox(4) while Int_NIndex stays 6.
                Int_TextBoxLabelIndex = Cls_ItemIndex.Items(Int_NIndex)

                ' A buffer is created only when the slot is empty, so an object already sitting in
                ' the slot is kept and configured again.
                If Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex) Is Nothing = True Then
                    'インスタンス作成(バッファークラス)
                    '********************************************************************
                    '*　WARNING
                    '*　このオブジェクトは、ｺﾝﾄﾛｰﾙではありません。
                    '********************************************************************
                    Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex) = New NSDTextBox
                End If

                ' Runs before the designer controls are attached below, so it works on the buffer
                ' alone.
                Call InitControl_OneTextBox(Cls_OneInfo, Int_TextBoxLabelIndex, CInt(Int_NIndex), Int_TableNo) 'ｺﾝﾄﾛｰﾙｲﾝﾃﾞｯｸｽ

                ' Bln_InputControl is True and Bln_AllReadOnly is False for every item. Only
                ' Bln_InputEnabled and Int_ColCnt vary per field when handed to the buffer helper.
                Bln_InputControl = True
                Bln_DInput = False


                '////////////////////////////////////////////////////////////////////////////////////////////
                '　ＴＥＸＴ番号毎のコントロール個別設定
                '//////////////////////////////////////////////////////////////////////////////////////////_/
                Select Case Int_NIndex

                    ' Each Case picks the field's slot in the designer panel and its options.
                    ' Txt_No, Txt_Memo, Txt_UseKind, Txt_LinkDataParentID and Txt_DataInputLastDay
                    ' get disabled text boxes, so they show values but take no typing.
                    Case NSD_GoodsKaguInfo_TextIndex.Txt_No
                        Int_SkipGrpNo = 0
                        Bln_InputEnabled = False
                    Case NSD_GoodsKaguInfo_TextIndex.Txt_HinName
                        Int_SkipGrpNo = 1
                    Case NSD_GoodsKaguInfo_TextIndex.Txt_Kikaku
                        Int_SkipGrpNo = 2
                    Case NSD_GoodsKaguInfo_TextIndex.Txt_Reference
                        Int_SkipGrpNo = 3

                        ' Int_ColCnt is 2 for the three note-style fields, 1 for Txt_DGetCode and
                        ' 0 otherwise. It is only passed on to InitControl_OneTextBoxItem.
                        Int_ColCnt = 2

                    Case NSD_GoodsKaguInfo_TextIndex.Txt_MeisaiBikou
                        Int_SkipGrpNo = 4
                        Int_ColCnt = 2

                    Case NSD_GoodsKaguInfo_TextIndex.Txt_Bikou
                        Int_SkipGrpNo = 5
                        Int_ColCnt = 2

                    Case NSD_GoodsKaguInfo_TextIndex.Txt_DGetCode
                        Int_SkipGrpNo = 6
                        Int_ColCnt = 1
                        ' Marks this field's text box as the one recorded in
                        ' Cls_LastInputTextBoxCheck for this table.
                        Bln_DInput = True

                    Case NSD_GoodsKaguInfo_TextIndex.Txt_Memo
                        Int_SkipGrpNo = 7
                        Bln_InputEnabled = False

                    Case NSD_GoodsKaguInfo_TextIndex.Txt_UseKind
                        Int_SkipGrpNo = 8
                        Bln_InputEnabled = False

                    Case NSD_GoodsKaguInfo_TextIndex.Txt_LinkDataParentID
                        Int_SkipGrpNo = 9
                        Bln_InputEnabled = False

                    Case NSD_GoodsKaguInfo_TextIndex.Txt_DataInputLastDay
                        Int_SkipGrpNo = 10
                        Bln_InputEnabled = False

                    Case Else
                        ' Exit Do leaves the whole first pass, not just this item. A text-box item
                        ' with no Case here stops setup of every later text-box item, and those
                        ' items get no binding and no list.
                        Exit Do

                End Select

                '///////////////////////////////////////////////////////////////////////////
                'OutPut

                With Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex)
                    ' Int_SkipGrpNo is also the index into the NsdG_Kagu1 control arrays, so each
                    ' Case value must match the designer's SyneLinIndex. For example, Txt_DGetCode
                    ' is 6 here but 8 on the Kashi screen, because that screen has three fields
                    ' before Txt_Reference where this one has two.
                    .SetTextBox = NsdG_Kagu1.Ctrl_Txt(CType(Int_SkipGrpNo, GalteDor.NSDG_Kagu.SyneLinIndex))
                    ' The label and combo box are taken from the same slot as the text box, so one
                    ' slot number ties a row's three controls to one buffer.
                    .SetLabel = NsdG_Kagu1.Ctrl_Label(CType(Int_SkipGrpNo, GalteDor.NSDG_Kagu.SyneLinIndex))
                    .SetComboBox = NsdG_Kagu1.Ctrl_Cmb(CType(Int_SkipGrpNo, GalteDor.NSDG_Kagu.SyneLinIndex))
                    ' Enabled can only be set after SetTextBox has been attached, so the order of
                    ' these assignments matters.
                    .SetTextBox.Enabled = Bln_InputEnabled
                End With

                '最後に入力したコントロールモードの場合
                If Bln_DInput = True Then
                    ' The array is indexed by table, so each screen keeps its own entry, and a
                    ' later assignment for the same table would replace this one.
                    Cls_LastInputTextBoxCheck(NSD_PG_CtrlTableInfo.Table_GoodsKaguInfo) = Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex).SetTextBox
                End If

                If Obj_Label1 Is Nothing = False Then
                    Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex).AddLabelCtrl(Obj_Label1, False)
                End If

                'InputControlセット
                Call InitControl_TextBox_SetStdInfo(Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex))


                'ｺﾝﾄﾛｰﾙbuffer格納()
                Call Cls_CToBufferInfo.InitControl_OneTextBoxItem(Int_TextBoxLabelIndex, CInt(Int_NIndex), _
                                                                  Bln_InputControl, Bln_AllReadOnly, Int_ColCnt)

                ' Button setup is the last step for the item. The counter is then advanced once,
                ' so every item that reaches this point moves the pass on by exactly one.
                Call InitControl_Button_SetStdInfo(Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex)) 'ボタンコントロール設定

                '次のINDEX番号へ
                Int_NIndex = CType(Int_NIndex + 1, NSD_GoodsKaguInfo_TextIndex)
            Loop

            'CHECKBOX
            If Int_MaxCheckCount >= 1 Then
                ' The second pass runs only when the table has check-box items. With a count of 3
                ' the array gets slots 0 to 2, and with a count of 0 the existing Cls_CheckBox
                ' array is left as it is.
                Dim Int_CheckBoxIndex As Integer
                ReDim Cls_OneInfo.Cls_CheckBox(Int_MaxCheckCount - 1)

                ' Restarts from Txt_No and scans the same item range as the first pass, keeping
                ' only check-box items this time. The text-box enum type is reused because only
                ' its numeric value is compared.
                Int_NIndex = NSD_GoodsKaguInfo_TextIndex.Txt_No

                Do While Int_NIndex <= Int_MaxTextCount
                    ' Uses the same left-to-right reading as the text-box test, here skipping
                    ' every item that is not a check box.
                    If Cls_DataInfo.Items(Int_NIndex).Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_CheckBox = False Then
                        Int_NIndex = CType(Int_NIndex + 1, NSD_GoodsKaguInfo_TextIndex)
                        Continue Do
                    End If
                    '///////////////////////////////////////////////////////////////////////////////////////
                    '//CheckBoxの場合、番号は関係ありません。
                    '//ADD 2006.11.06
                    '///////////////////////////////////////////////////////////////////////////////////////

                    Int_CheckBoxIndex = Cls_ItemIndex.Items(Int_NIndex)
                    ' Unlike the text-box pass, each visit replaces whatever the slot held with a
                    ' new NSDCheckBox.
                    Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex) = New NSDCheckBox
                    Call InitControl_OneCheckBox(Cls_OneInfo, Int_CheckBoxIndex, CInt(Int_NIndex))

                    Select Case Int_NIndex
                        Case NSD_GoodsKaguInfo_TextIndex.Txt_No

                    End Select

                    ' Only a check box without caption text gets BorderWidth 2, and a captioned
                    ' one keeps whatever InitControl_OneCheckBox set.
                    If String.IsNullOrEmpty(Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex).SetCheckBox.Text) = True Then
                        Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex).BorderWidth = 2
                    End If

                    If Obj_Label1 Is Nothing = False Then
                        Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex).AddLabelCtrl(Obj_Label1)
                    End If

                    If Obj_Label2 Is Nothing = False Then
                        Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex).AddLabelCtrl(Obj_Label2)
                    End If

                    'チェックボックス説明追加?
                    With Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex)
                        ' A non-empty CustomMsg gets a Japanese suffix asking the user to tick the
                        ' box in that case, which turns a condition into an instruction. An empty
                        ' message is left unchanged. Because the buffer was just created, the
                        ' suffix is added once per setup.
                        If NSDIsNullOrEmpty(.CustomMsg) = False Then
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If
                    End With

                    '編集できない場合は、読み取り専用にする
                    Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex).SetCheckBox.Enabled = _
                                        Cls_DataInfo.Items(Int_NIndex).Txt_ReadOnly = False

                    ' The statement above assigns the result of (Txt_ReadOnly = False), so
                    ' read-only items get a disabled check box before the standard settings are
                    ' applied.
                    Call InitControl_CheckBox_SetStdInfo(Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex))

                    '////////////////////////////////////////////////////////////////////////////////////
                    Int_NIndex = CType(Int_NIndex + 1, NSD_GoodsKaguInfo_TextIndex)
                    '--------------------------------------------------------------------------------------
                Loop
            End If

            '********************************************************************
            '*置き換えTextBoxを追加する(必須)
            '*テキストボックス、チェックボックスを追加します。
            '*追加の仕方は、DG_CtrlInfo内にテキストボックスを追加します。
            '*変数　Cls_AddChangeGetTextBox　これ内のパラメータにより、問い合わせのテキストボックス表示を行います。
            '********************************************************************
            Call Set_AddChangeGetTextBox(Cls_OneInfo, Cls_AddChangeGetTextBox, Cls_ItemIndex)

            ' Created only when missing, so a move-info object left from an earlier run is reused
            ' with whatever MultilineMoveUpDown value it already holds.
            If Cls_OneInfo.Cls_CtrlMoveInfo Is Nothing = True Then
                Cls_OneInfo.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                Cls_OneInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If
            ' Makes sure the entry has a control list before the registration pass below runs.
            If Cls_OneInfo.Cls_CtrlList Is Nothing = True Then
                Cls_OneInfo.Cls_CtrlList = New System.Collections.ArrayList
            End If

            ' One settings object is reused for every item. Its fields are overwritten on each
            ' iteration, and it points back at this table's entry through Cls_DKind.
            Dim Cls_MaintInfo As New NSD_PG_MaintenanceCtrlSettingInfo
            Cls_MaintInfo.Cls_DKind = Cls_OneInfo

            Dim Obj_TabPage As Object = Nothing 'TABコントロール

            ' The third pass covers every item number, whether text box or check box, starting
            ' from the object's initial Int_MIndex. Nothing in this body changes Int_MIndex, so
            ' the loop ends only when the InitControl_SetMaintenanceCtrlInfo call moves it past
            ' the text count.
            Do While Cls_MaintInfo.Int_MIndex <= Int_MaxTextCount

                Cls_SystemFieldInfo = Nothing
                ' The field info comes back through the third argument. Clearing it first means a
                ' lookup that assigns nothing leaves it Nothing, and the Select below would then
                ' throw and end setup in the Catch.
                Call ClsPub_SystemTableWrite.GetTableFieldName(Int_TableNo, Cls_MaintInfo.Int_MIndex, Cls_SystemFieldInfo)

                ' Any kind other than check box, combo boxes included, keeps the default text-box
                ' style.
                Enm_CSyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                Select Case Cls_SystemFieldInfo.Int_ControlKind
                    Case NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        Enm_CSyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        Enm_CSyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select

                Obj_TabPage = Nothing
                With Cls_MaintInfo
                    .Int_CStyle = Enm_CSyle
                    ' The skip group here comes from the table definition, not from the
                    ' Int_SkipGrpNo values chosen in the first pass.
                    .Int_SkipGroupNo = Cls_SystemFieldInfo.Int_SkipGroupNo
                    ' Copies the current item number so that the setup call knows which item it is
                    ' registering.
                    .Int_SIndex = Cls_MaintInfo.Int_MIndex
                    ' Obj_TabPage is always Nothing here, so the cast yields Nothing and no
                    ' tab page is attached.
                    .Ctrl_TabPage = CType(Obj_TabPage, TabPage)
                End With

                '////////////////////////////////////////////////////////////////
                'Set
                Call InitControl_SetMaintenanceCtrlInfo(Cls_MaintInfo)

            Loop

            '/////////////////////////////////////////////////////////////////////////
            '//JumpNex設定
            Cls_OneInfo.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception

        Finally
            ' Any exception in the three passes is caught with no report and no rethrow, so the
            ' entry can be left partly built. This block still disposes the buffer helper, which
            ' is only needed during setup.
            If Cls_CToBufferInfo Is Nothing = False Then
                Cls_CToBufferInfo.Dispose()
                Cls_CToBufferInfo = Nothing
            End If
        End Try


    End Sub

    ''' <summary>
    ''' ｺﾝﾄﾛｰﾙの初期化
    ''' </summary>
    ''' <param name="IntVal_Index">ｲﾝﾃﾞｯｸｽ</param>
    Private Sub Init_GoodsKashiInfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)

        ' Runs the same three-pass setup as the Kagu method, but bound to NsdG_Kashi1, counted
        ' with NSD_GoodsKashiInfo_TextIndex and recorded under Table_GoodsKashiInfo. Only the Case
        ' numbering and the column counts differ.
        Dim Cls_CToBufferInfo As NSDClass.NSD_ControlToBuffer_Info = Nothing

        Try

            Dim Int_SetDataStyleNo As Integer = 0 'ﾃﾞｰﾀｽﾀｲﾙ

            Dim Int_TableNo As NSDSystemTable.TableNo = Cls_MainCtrlInfo.Int_TableNo(CInt(IntVal_Index)) 'テーブル名

            '最大数取得
            Dim Int_MaxTextCount As Integer = 0 'TextBox数
            Dim Int_MaxComboCount As Integer = 0 'ComboBox数
            Dim Int_MaxCheckCount As Integer = 0 'CheckBox数
            ' As in the Kagu setup, the text count returned here bounds all three passes and sizes
            ' the list array as count + 1 slots.
            Call InitControl_GetMaxCount(Int_TableNo, Int_SetDataStyleNo, _
                                         Int_MaxTextCount, Int_MaxComboCount, Int_MaxCheckCount)

            'スキップJumpNOを保存する
            Dim Cls_AddChangeGetTextBox(Int_MaxTextCount) As System.Collections.ArrayList

            Dim Cls_DataInfo As NSDTableItemInputInfo = _
                        ClsPub_SystemTableWrite(Int_TableNo, Int_SetDataStyleNo)

            Dim Cls_ItemIndex As NSDTableItemIndexInfo = _
                    ClsPub_SystemTableWrite.TableCtrlIndex(Int_TableNo, Int_SetDataStyleNo)

            ' The ReDim that follows has no Preserve, so it drops any buffers left from a previous
            ' call, and each call rebuilds the text-box slots from empty.
            Dim Cls_OneInfo As NSD_OneTableCtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(IntVal_Index))

            '個数分用意する
            ReDim Cls_OneInfo.Cls_TextBox(Int_MaxComboCount - 1)

            ' Configured before the first pass, which calls it once per bound text-box item.
            Cls_CToBufferInfo = New NSDClass.NSD_ControlToBuffer_Info

            With Cls_CToBufferInfo
                .SetTableNo = Int_TableNo
                .DataStyleNo = Int_SetDataStyleNo
                .CtrlInfo = Cls_OneInfo
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Nothing
            End With

            Dim Int_SkipGrpNo As Integer
            Dim Int_NIndex As NSD_GoodsKashiInfo_TextIndex

            '置換JumpNo設定
            Int_NIndex = NSD_GoodsKashiInfo_TextIndex.Txt_No
            Int_SkipGrpNo = 0
            Dim Obj_Label1 As Object = Nothing 'ﾗﾍﾞﾙ設定用
            Dim Obj_Label2 As Object = Nothing '集計用ラベル設定用

            Dim Bln_InputControl As Boolean = True
            Dim Bln_InputEnabled As Boolean
            Dim Bln_AllReadOnly As Boolean
            Dim Bln_DInput As Boolean
            Dim Int_ColCnt As Integer

            Dim Int_TextBoxLabelIndex As Integer

            Dim Cls_SystemFieldInfo As NSD_PG_TableFieldInfo
            Dim Enm_CSyle As NSDControlMove.NSD_CM_Ctrl_Style

            ' Same first pass as on the Kagu panel: text-box items only, from Txt_No up to the
            ' text count inclusive.
            Do While Int_NIndex <= Int_MaxTextCount

                If Cls_DataInfo.Items(Int_NIndex).Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox = False Then
                    Int_NIndex = CType(Int_NIndex + 1, NSD_GoodsKashiInfo_TextIndex)
                    Continue Do
                End If

                Int_ColCnt = 0
                Bln_InputEnabled = True
                Bln_AllReadOnly = False

                If Cls_AddChangeGetTextBox(Int_NIndex) Is Nothing = True Then
                    Cls_AddChangeGetTextBox(Int_NIndex) = New System.Collections.ArrayList
                End If

                ' The slot comes from the item-to-slot map, not from the Kashi enum value.
                Int_TextBoxLabelIndex = Cls_ItemIndex.Items(Int_NIndex)

                If Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex) Is Nothing = True Then
                    'インスタンス作成(バッファークラス)
                    '********************************************************************
                    '*　WARNING
                    '*　このオブジェクトは、ｺﾝﾄﾛｰﾙではありません。
                    '********************************************************************
                    Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex) = New NSDTextBox
                End If

                Call InitControl_OneTextBox(Cls_OneInfo, Int_TextBoxLabelIndex, CInt(Int_NIndex), Int_TableNo) 'ｺﾝﾄﾛｰﾙｲﾝﾃﾞｯｸｽ

                Bln_InputControl = True
                Bln_DInput = False


                '////////////////////////////////////////////////////////////////////////////////////////////
                '　ＴＥＸＴ番号毎のコントロール個別設定
                '//////////////////////////////////////////////////////////////////////////////////////////_/
                Select Case Int_NIndex

                    ' Slot numbers here run from 0 to 12 for the thirteen listed fields.
                    ' Txt_CommonCode, Txt_Content1 and Txt_Content2 push every later field two
                    ' slots beyond its Kagu number; for example, Txt_Reference is 5 here and 3
                    ' there.
                    Case NSD_GoodsKashiInfo_TextIndex.Txt_No
                        Int_SkipGrpNo = 0
                        Bln_InputEnabled = False
                    Case NSD_GoodsKashiInfo_TextIndex.Txt_HinName
                        Int_SkipGrpNo = 1
                        ' Unlike on the Kagu panel, the name field here also gets a column count
                        ' of 2.
                        Int_ColCnt = 2

                    Case NSD_GoodsKashiInfo_TextIndex.Txt_CommonCode
                        Int_SkipGrpNo = 2
                        Int_ColCnt = 2

                    ' The content fields keep the default column count of 0 and stay editable.
                    Case NSD_GoodsKashiInfo_TextIndex.Txt_Content1
                        Int_SkipGrpNo = 3

                    Case NSD_GoodsKashiInfo_TextIndex.Txt_Content2
                        Int_SkipGrpNo = 4


                    Case NSD_GoodsKashiInfo_TextIndex.Txt_Reference
                        Int_SkipGrpNo = 5
                        Int_ColCnt = 2

                    Case NSD_GoodsKashiInfo_TextIndex.Txt_MeisaiBikou
                        Int_SkipGrpNo = 6
                        Int_ColCnt = 2

                    Case NSD_GoodsKashiInfo_TextIndex.Txt_Bikou
                        Int_SkipGrpNo = 7
                        Int_ColCnt = 2

                    ' Txt_DGetCode is slot 8 here and 6 on the Kagu panel, and it is still the
                    ' field recorded as last input.
                    Case NSD_GoodsKashiInfo_TextIndex.Txt_DGetCode
                        Int_SkipGrpNo = 8
                        Int_ColCnt = 1
                        Bln_DInput = True

                    Case NSD_GoodsKashiInfo_TextIndex.Txt_Memo
                        Int_SkipGrpNo = 9
                        Bln_InputEnabled = False

                    Case NSD_GoodsKashiInfo_TextIndex.Txt_UseKind
                        Int_SkipGrpNo = 10
                        Bln_InputEnabled = False

                    Case NSD_GoodsKashiInfo_TextIndex.Txt_LinkDataParentID
                        Int_SkipGrpNo = 11
                        Bln_InputEnabled = False

                    Case NSD_GoodsKashiInfo_TextIndex.Txt_DataInputLastDay
                        Int_SkipGrpNo = 12
                        Bln_InputEnabled = False


                    ' As on the Kagu panel, an unlisted text-box item ends the whole first pass.
                    Case Else
                        Exit Do

                End Select

                '///////////////////////////////////////////////////////////////////////////
                'OutPut

                With Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex)
                    ' Int_SkipGrpNo is also the index into the NsdG_Kashi1 control arrays and must
                    ' match that designer's SyneLinIndex.
                    .SetTextBox = NsdG_Kashi1.Ctrl_Txt(CType(Int_SkipGrpNo, GalteDor.NSDG_Kashi.SyneLinIndex))
                    .SetLabel = NsdG_Kashi1.Ctrl_Label(CType(Int_SkipGrpNo, GalteDor.NSDG_Kashi.SyneLinIndex))
                    .SetComboBox = NsdG_Kashi1.Ctrl_Cmb(CType(Int_SkipGrpNo, GalteDor.NSDG_Kashi.SyneLinIndex))
                    ' Enabled is applied to the NsdG_Kashi1 text box only after it has been
                    ' attached to the buffer.
                    .SetTextBox.Enabled = Bln_InputEnabled
                End With

                '最後に入力したコントロールモードの場合
                If Bln_DInput = True Then
                    ' Stored under the Kashi table's key, so it does not overwrite the Kagu
                    ' screen's entry.
                    Cls_LastInputTextBoxCheck(NSD_PG_CtrlTableInfo.Table_GoodsKashiInfo) = Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex).SetTextBox
                End If

                If Obj_Label1 Is Nothing = False Then
                    Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex).AddLabelCtrl(Obj_Label1, False)
                End If

                'InputControlセット
                Call InitControl_TextBox_SetStdInfo(Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex))


                'ｺﾝﾄﾛｰﾙbuffer格納()
                Call Cls_CToBufferInfo.InitControl_OneTextBoxItem(Int_TextBoxLabelIndex, CInt(Int_NIndex), _
                                                                  Bln_InputControl, Bln_AllReadOnly, Int_ColCnt)

                ' Button setup runs after the buffer helper has stored this item.
                Call InitControl_Button_SetStdInfo(Cls_OneInfo.Cls_TextBox(Int_TextBoxLabelIndex)) 'ボタンコントロール設定

                '次のINDEX番号へ
                Int_NIndex = CType(Int_NIndex + 1, NSD_GoodsKashiInfo_TextIndex)
            Loop

            'CHECKBOX
            If Int_MaxCheckCount >= 1 Then
                Dim Int_CheckBoxIndex As Integer
                ' Sized from the check-box count, for example slots 0 to 1 for a count of 2, and
                ' filled through the item-to-slot map.
                ReDim Cls_OneInfo.Cls_CheckBox(Int_MaxCheckCount - 1)

                Int_NIndex = NSD_GoodsKashiInfo_TextIndex.Txt_No

                Do While Int_NIndex <= Int_MaxTextCount
                    If Cls_DataInfo.Items(Int_NIndex).Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_CheckBox = False Then
                        Int_NIndex = CType(Int_NIndex + 1, NSD_GoodsKashiInfo_TextIndex)
                        Continue Do
                    End If
                    '///////////////////////////////////////////////////////////////////////////////////////
                    '//CheckBoxの場合、番号は関係ありません。
                    '//ADD 2006.11.06
                    '///////////////////////////////////////////////////////////////////////////////////////

                    Int_CheckBoxIndex = Cls_ItemIndex.Items(Int_NIndex)
                    ' A fresh check-box buffer replaces whatever the slot held.
                    Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex) = New NSDCheckBox
                    Call InitControl_OneCheckBox(Cls_OneInfo, Int_CheckBoxIndex, CInt(Int_NIndex))

                    Select Case Int_NIndex
                        Case NSD_GoodsKashiInfo_TextIndex.Txt_No

                    End Select

                    If String.IsNullOrEmpty(Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex).SetCheckBox.Text) = True Then
                        Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex).BorderWidth = 2
                    End If

                    If Obj_Label1 Is Nothing = False Then
                        Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex).AddLabelCtrl(Obj_Label1)
                    End If

                    If Obj_Label2 Is Nothing = False Then
                        Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex).AddLabelCtrl(Obj_Label2)
                    End If

                    'チェックボックス説明追加?
                    With Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex)
                        If NSDIsNullOrEmpty(.CustomMsg) = False Then
                            ' The suffix is added once, because the check-box buffer was created
                            ' new in this pass.
                            .CustomMsg &= "の場合はチェックを付けます。"
                        End If
                    End With

                    '編集できない場合は、読み取り専用にする
                    Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex).SetCheckBox.Enabled = _
                                        Cls_DataInfo.Items(Int_NIndex).Txt_ReadOnly = False

                    ' Applied after the read-only state has been set on the check box.
                    Call InitControl_CheckBox_SetStdInfo(Cls_OneInfo.Cls_CheckBox(Int_CheckBoxIndex))

                    '////////////////////////////////////////////////////////////////////////////////////
                    Int_NIndex = CType(Int_NIndex + 1, NSD_GoodsKashiInfo_TextIndex)
                    '--------------------------------------------------------------------------------------
                Loop
            End If

            '********************************************************************
            '*置き換えTextBoxを追加する(必須)
            '*テキストボックス、チェックボックスを追加します。
            '*追加の仕方は、DG_CtrlInfo内にテキストボックスを追加します。
            '*変数　Cls_AddChangeGetTextBox　これ内のパラメータにより、問い合わせのテキストボックス表示を行います。
            '********************************************************************
            Call Set_AddChangeGetTextBox(Cls_OneInfo, Cls_AddChangeGetTextBox, Cls_ItemIndex)

            ' An existing move-info object is kept, so the MultilineMoveUpDown value is set only
            ' when the object is created here.
            If Cls_OneInfo.Cls_CtrlMoveInfo Is Nothing = True Then
                Cls_OneInfo.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                Cls_OneInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
            End If
            If Cls_OneInfo.Cls_CtrlList Is Nothing = True Then
                Cls_OneInfo.Cls_CtrlList = New System.Collections.ArrayList
            End If

            ' A single settings object is refilled for every item and tied to this entry through
            ' Cls_DKind.
            Dim Cls_MaintInfo As New NSD_PG_MaintenanceCtrlSettingInfo
            Cls_MaintInfo.Cls_DKind = Cls_OneInfo

            Dim Obj_TabPage As Object = Nothing 'TABコントロール

            ' Int_MIndex must be moved past the text count by the setup call, since this body
            ' never changes it.
            Do While Cls_MaintInfo.Int_MIndex <= Int_MaxTextCount

                Cls_SystemFieldInfo = Nothing
                ' Clearing the field info first keeps a failed lookup from reusing the previous
                ' item's data.
                Call ClsPub_SystemTableWrite.GetTableFieldName(Int_TableNo, Cls_MaintInfo.Int_MIndex, Cls_SystemFieldInfo)

                Enm_CSyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                Select Case Cls_SystemFieldInfo.Int_ControlKind
                    Case NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        Enm_CSyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                    Case NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        Enm_CSyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                End Select

                Obj_TabPage = Nothing
                With Cls_MaintInfo
                    .Int_CStyle = Enm_CSyle
                    ' The skip group comes from the table definition for the item, independent of
                    ' the first pass's slot numbers.
                    .Int_SkipGroupNo = Cls_SystemFieldInfo.Int_SkipGroupNo
                    .Int_SIndex = Cls_MaintInfo.Int_MIndex
                    .Ctrl_TabPage = CType(Obj_TabPage, TabPage)
                End With

                '////////////////////////////////////////////////////////////////
                'Set
                Call InitControl_SetMaintenanceCtrlInfo(Cls_MaintInfo)

            Loop

            '/////////////////////////////////////////////////////////////////////////
            '//JumpNex設定
            Cls_OneInfo.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception

        Finally
            ' Runs whether setup finished or an exception was swallowed, so the helper never
            ' outlives this method.
            If Cls_CToBufferInfo Is Nothing = False Then
                Cls_CToBufferInfo.Dispose()
                Cls_CToBufferInfo = Nothing
            End If
        End Try


    End Sub

End Class
