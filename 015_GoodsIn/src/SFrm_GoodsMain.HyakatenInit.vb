' Builds the link between the goods form's controls and two department-store tables, one table per
' method. Each method reads its table's field layout and binds every text-box field to one of
' twelve prebuilt text, label and combo sets on a user control. It then creates a wrapper for
' every check-box field and registers each field for cursor movement. Both methods fill the
' per-table slot of Cls_MainCtrlInfo chosen by IntVal_Index, and both use form-level state such as
' Cls_LastInputTextBoxCheck and Cls_DropDownComboButtonImage. Per-field buffer setup goes through
' a short-lived NSD_ControlToBuffer_Info that is disposed at the end. The order is fixed: text
' boxes, check boxes, Set_AddChangeGetTextBox, movement entries, then SetSkipList.
Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

#Region "テーブルと画面表示（コントロール）とのインデックス（対比表）"

#Region "変数宣言"

    '一度使用したテキストボックス（前月繰越などの特殊な場合を除く）の常時チェックを
    '保持（可能性のあるもの全部）。変更されたときは自動更新する(詳しくは、LostFocus領域)

    'コントロール名のテーブルのフィールドNoを格納。ＤＢ反映処理とコントロールなどによって飛び番がでるので

    'ドロップダウンコンボのボタンイメージ用

    'コントロールの前にチェックしていたテキストボックスを保持

#End Region

#End Region

#Region "テーブルと画面表示（コントロール）とのインデックス　初期設定処理"

    ''' <summary>
    ''' 百貨店１の入れ物設定と、対比表を設定する
    ''' </summary>
    ''' <param name="IntVal_Index"></param>
    ''' <remarks></remarks>
    Private Sub Init_GoodsHyakaten1InfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)
        ' Declared outside both Try blocks so the Finally can reach it whatever point setup got
        ' to; it is still Nothing there only if setup failed before the helper was created.
        Dim ClsControlToBuf As NSDClass.NSD_ControlToBuffer_Info = Nothing
        ' The outer Try exists only for the Finally that disposes the helper; errors are handled
        ' by the inner Try.
        Try
            ' Any exception raised below lands in the empty Catch at the end of this block, so the
            ' method returns normally and the controls keep whatever state they had reached when
            ' the error occurred.
            Try

                ' Always 0 in this method; the same value is used for every lookup in
                ' ClsPub_SystemTableWrite and is also handed to the buffer helper.
                Dim Int_DataStyleNo As Integer      'データの形式Ｎｏ
                Dim Int_TableNo As NSDSystemTable.TableNo
                Dim Int_FieldMaxCount As Integer    'テーブルのフィールドの数
                Dim Int_TextBoxMaxCount As Integer  'テキストボックスの数
                Dim Int_CheckBoxMaxCount As Integer 'チェックボックスの数
                Dim Int_TextBoxNo As Integer        '該当フィールドのテキストボックスNo
                Dim Int_CheckBoxNo As Integer       '該当サブコントロールのチェックボックスNo

                Dim Cls_AddChangeGetTextBox() As ArrayList   '同じ内容のテキストボックスを格納する配列
                Dim ClsSystemTableWrite As NSDSystemTableWrite.NSDTableItemInputInfo
                Dim Cls_TableItemIndexInfo As NSDSystemTableWrite.NSDTableItemIndexInfo

                Dim ClsCtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo  'コントロール名とコントロールを格納した配列群
                Dim SpecifiedCtrlList As NSD_PG_MaintenanceCtrlSettingInfo

                Dim Int_GHyakaten1Info_ItemIndex As NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex

                Dim ListLastControl As Object       'データ連続チェックのラベルを連続チェックする時に設定する
                Dim ListLastCheckControl As Object  'チェックボックスに追加で紐づけるラベル
                Dim Obj_TabPage As Object           'コントロールを配置するタブページ

                Dim IsFirstBoolean As Boolean       '初回時に取る項目かを判定（初回時に常にtrue、初回時でないときにfalse）
                Dim IsEnabledBoolean As Boolean     'コントロールを有効にするか
                Dim IsSimilarity As Boolean         '同じもの検索に登録するかの判定用
                Dim IsLenByte As Integer              'テキストボックスの入力制限文字数(バイト単位)
                Dim IsLastDataCheckButtonUse As Boolean '最終データチェックボタンを使用するかの判定（通常はFalse）
                Dim Int_TextBoxCtrlTableIndexNum As Integer 'テキストボックスのコントロールテーブルのインデックス

#Region "変数初期化"

                'データの形式Ｎｏを設定
                Int_DataStyleNo = 0
                ' IntVal_Index selects both the table number here and the control-info slot
                ' further down, which keeps the table and its set of controls paired.
                Int_TableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)
                ' Fills the three counts by reference. Int_FieldMaxCount is then used as the
                ' highest field index, since every loop below runs while the index is <= it. The
                ' text box and check box counts are element counts used to size arrays.
                InitControl_GetMaxCount(Int_TableNo, Int_DataStyleNo, _
                                        Int_FieldMaxCount, Int_TextBoxMaxCount, Int_CheckBoxMaxCount)

                ' ReDim takes an upper bound, so a field maximum of 14 gives 15 slots, 0 to 14,
                ' one per field index. Only text-box fields get an ArrayList below; every other
                ' slot stays Nothing when the array reaches Set_AddChangeGetTextBox.
                ReDim Cls_AddChangeGetTextBox(Int_FieldMaxCount)
                'テーブルのフィールドの数だけ領域確定
                ClsSystemTableWrite = ClsPub_SystemTableWrite(Int_TableNo, Int_DataStyleNo)
                'フィールドのインデックスのテーブルはテーブルNoにつき一つ
                Cls_TableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(Int_TableNo, Int_DataStyleNo)

                'テーブルフィールドの数だけもつ
                ClsCtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)

                'テキストボックスの分配列設定
                '以降初回時取得者を作るたびテキストボックスに領域設定
                ReDim ClsCtrlInfo.Cls_TextBox(Int_TextBoxMaxCount - 1)
                ' Cls_TextBox was just re-dimensioned without Preserve, so every call starts from
                ' empty slots. For example, 12 text boxes give slots 0 to 11. Every slot taken
                ' from Cls_TableItemIndexInfo must be below Int_TextBoxMaxCount.
                ClsControlToBuf = New NSDClass.NSD_ControlToBuffer_Info
                ' The helper gets the table number, the style number, this table's control info,
                ' the data file and the button image before any field is processed. Its
                ' InitControl_OneTextBoxItem relies on these values for every text box.
                With ClsControlToBuf
                    .SetTableNo = Int_TableNo
                    .DataStyleNo = Int_DataStyleNo
                    .CtrlInfo = ClsCtrlInfo
                    .SystemTableWrite = Cls_SystemTableWrite
                    .DataFile = ClsPub_DataFile
                    .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                    .SpeciallyIndexInfo = Nothing
                End With
                ' Both field loops start at Txt_No, so field indexes below that enum value are
                ' never visited.
                Int_GHyakaten1Info_ItemIndex = NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_No
                Int_TextBoxNo = 0
                ListLastControl = Nothing
                ListLastCheckControl = Nothing
                ' Reset again at the top of every text-box pass, so it is True for every field
                ' handed to InitControl_OneTextBoxItem.
                IsFirstBoolean = True
#End Region

                ' Walks every field index up to the maximum and skips fields that are not text
                ' boxes. Int_ControlKind from the table layout, not the Select Case below, decides
                ' which fields take part.
                Do While Int_GHyakaten1Info_ItemIndex <= Int_FieldMaxCount
                    If ClsSystemTableWrite.Items(Int_GHyakaten1Info_ItemIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                        Int_GHyakaten1Info_ItemIndex += 1
                        Continue Do
                    End If
#Region "変数初期化"
                    ' These per-field options are reset on each pass, so a setting made for one
                    ' field never carries over to the next.
                    IsLenByte = 0               'テキストボックスの入力制限文字数(バイト単位)
                    IsEnabledBoolean = True     'コントロールを有効にするか
                    IsSimilarity = False        '同じもの検索に登録するかの判定用(同一仕入先コードの登録であることから、必ずFalse)
                    ' Keeps an existing list if the same field index comes round again. On a first
                    ' visit it creates an empty list, which Set_AddChangeGetTextBox receives after
                    ' both loops.
                    If Cls_AddChangeGetTextBox(Int_GHyakaten1Info_ItemIndex) Is Nothing Then
                        '２件目以降の領域を設定
                        Cls_AddChangeGetTextBox(Int_GHyakaten1Info_ItemIndex) = New ArrayList
                    End If
                    ' Maps the field index to its slot in Cls_TextBox. If two fields map to the
                    ' same slot, the second pass finds the slot filled and reuses the NSDTextBox
                    ' created by the first instead of replacing it.
                    Int_TextBoxCtrlTableIndexNum = Cls_TableItemIndexInfo.Items(Int_GHyakaten1Info_ItemIndex)    'テキストボックスのコントロールテーブルのインデックス
                    If ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum) Is Nothing Then
                        ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum) = New NSDTextBox
                    End If
                    'テキストボックスのコントロール（ラベルとテキストボックス、ボタン）をセット
                    InitControl_OneTextBox(ClsCtrlInfo, Int_TextBoxCtrlTableIndexNum, Int_GHyakaten1Info_ItemIndex, Int_TableNo)

                    ' IsFirstBoolean is True and IsSimilarity is False for every field in this
                    ' method; both reach InitControl_OneTextBoxItem unchanged.
                    IsFirstBoolean = True
                    IsLastDataCheckButtonUse = False '最終データチェックボタンを使用するかの判定（通常はFalse）
#End Region
                    ' Turns the field into a position from 0 to 11 in the NsdG_Hyakaken011 control
                    ' arrays and sets its options. Txt_No, Txt_Memo, Txt_UseKind,
                    ' Txt_LinkDataParentID and Txt_DataInputLastDay are disabled. IsLenByte
                    ' becomes 2 or 1 for some fields and stays 0 for the rest. Only Txt_DGetCode
                    ' turns on the last-data check.
                    Select Case Int_GHyakaten1Info_ItemIndex
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_No
                            Int_TextBoxNo = 0
                            IsEnabledBoolean = False
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_HinName
                            Int_TextBoxNo = 1
                            IsLenByte = 2
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_A
                            Int_TextBoxNo = 2
                            IsLenByte = 2
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_Unit
                            Int_TextBoxNo = 3
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_Hikiai
                            Int_TextBoxNo = 4
                            IsLenByte = 2
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_MeisaiD
                            Int_TextBoxNo = 5
                            IsLenByte = 2
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_Bikou
                            Int_TextBoxNo = 6
                            IsLenByte = 2
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_DGetCode
                            Int_TextBoxNo = 7
                            IsLenByte = 1
                            IsLastDataCheckButtonUse = True
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_Memo
                            Int_TextBoxNo = 8
                            IsEnabledBoolean = False
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_UseKind
                            Int_TextBoxNo = 9
                            IsEnabledBoolean = False
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_LinkDataParentID
                            Int_TextBoxNo = 10
                            IsEnabledBoolean = False
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_DataInputLastDay
                            Int_TextBoxNo = 11
                            IsEnabledBoolean = False
                        ' A text-box field that is not in this list ends the whole text-box loop
                        ' at once, so no later field is bound in this pass. The check-box pass
                        ' still starts again from Txt_No.
                        Case Else
                            Exit Do
                    End Select
                    ' Runs after InitControl_OneTextBox, so the text box, label and combo set here
                    ' replace whatever that call stored. Enabled is then applied to the newly
                    ' bound text box.
                    With ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum)
                        .SetTextBox = NsdG_Hyakaken011.Ctrl_Txt(Int_TextBoxNo)
                        .SetLabel = NsdG_Hyakaken011.Ctrl_Label(Int_TextBoxNo)
                        .SetComboBox = NsdG_Hyakaken011.Ctrl_Cmb(Int_TextBoxNo)
                        '読み取り専用の設定を行う
                        .SetTextBox.Enabled = IsEnabledBoolean
                    End With

                    ' Stores the Txt_DGetCode text box under this table's key in the form-wide
                    ' array, replacing any earlier entry for the same key.
                    If IsLastDataCheckButtonUse = True Then
                        '最終日付チェックボタンを使用する場合
                        'データ連続チェック、ならではの処理。
                        Cls_LastInputTextBoxCheck(NSD_PG_CtrlTableInfo.Table_GoodsHyakaten1Info) = ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum).SetTextBox
                    End If
                    If ListLastControl IsNot Nothing Then
                        ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum).AddLabelCtrl(ListLastControl, False)
                    End If
                    ' Applied only once the control references are final, so the standard settings
                    ' act on the user-control text box bound just above.
                    InitControl_TextBox_SetStdInfo(ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum))
                    '明細番号設定
                    ClsControlToBuf.InitControl_OneTextBoxItem(Int_TextBoxCtrlTableIndexNum, Int_GHyakaten1Info_ItemIndex, _
                                                    IsFirstBoolean, IsSimilarity, IsLenByte)
                    'ボタン設定
                    InitControl_Button_SetStdInfo(ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum))
                    ' Advances only after a text box has been fully set up; non-text fields
                    ' advance through the skip branch at the top of the loop.
                    Int_GHyakaten1Info_ItemIndex += 1

                Loop
#Region "チェックボックス"

                ' With no check-box fields, Cls_CheckBox is not re-dimensioned and keeps whatever
                ' it held before this call.
                If Int_CheckBoxMaxCount >= 1 Then
                    ' A count of N gives slots 0 to N-1. Every index taken from
                    ' Cls_TableItemIndexInfo for a check-box field must fall in that range.
                    ReDim ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxMaxCount - 1)
                    Int_GHyakaten1Info_ItemIndex = NSDSystemTableWrite.NSD_GoodsHyakaten1Info_TextIndex.Txt_No
                    ' Starts again from Txt_No and walks the whole field range, this time keeping
                    ' only check-box fields.
                    Do While Int_GHyakaten1Info_ItemIndex <= Int_FieldMaxCount
                        If ClsSystemTableWrite.Items(Int_GHyakaten1Info_ItemIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                            Int_GHyakaten1Info_ItemIndex += 1
                            Continue Do
                        End If
                        Int_CheckBoxNo = Cls_TableItemIndexInfo.Items(Int_GHyakaten1Info_ItemIndex)    'コントロールを紐づけるためのインデックス
                        ' Always creates a new NSDCheckBox. Unlike the text-box pass, a second
                        ' field that maps to the same slot replaces the first field's object.
                        ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo) = New NSDCheckBox
                        InitControl_OneCheckBox(ClsCtrlInfo, Int_CheckBoxNo, Int_GHyakaten1Info_ItemIndex)

                        With Int_GHyakaten1Info_ItemIndex

                            ' BorderWidth becomes 2 only when InitControl_OneCheckBox left the
                            ' caption Nothing or empty, which gives a captionless box a visible
                            ' frame.
                            If String.IsNullOrEmpty(ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo).SetCheckBox.Text) = True Then
                                'チェックボックスの文字を空白にした時は枠線を表示する
                                ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo).BorderWidth = 2
                            End If

                            If ListLastControl IsNot Nothing Then
                                ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo).AddLabelCtrl(ListLastControl)
                            End If
                            If ListLastCheckControl IsNot Nothing Then
                                ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo).AddLabelCtrl(ListLastCheckControl)
                            End If
                        End With

                        '説明メッセージに追加文字
                        With ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo)
                            ' Appends the sentence only to a non-empty message. For example, a
                            ' message X becomes X followed by "in that case the box is checked";
                            ' an empty message stays empty.
                            If NSDIsNullOrEmpty(.CustomMsg) = False Then
                                .CustomMsg &= "の場合はチェックを付けます。"
                            End If
                        End With

                        '読み取り専用の設定を行う
                        ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo).SetCheckBox.Enabled = _
                            Not ClsSystemTableWrite.Items(Int_GHyakaten1Info_ItemIndex).Txt_ReadOnly
                        ' Runs after Enabled is set from Txt_ReadOnly, so the standard settings
                        ' see the final enabled state.
                        InitControl_CheckBox_SetStdInfo(ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo))    'チェックボックス
                        ' Advances only after a check box has been fully set up; other fields
                        ' advance in the skip branch.
                        Int_GHyakaten1Info_ItemIndex += 1
                    Loop
                End If
#End Region
                ' Runs after both loops, so every text-box slot it reaches through
                ' Cls_TableItemIndexInfo is already bound to its user-control text box.
                Set_AddChangeGetTextBox(ClsCtrlInfo, Cls_AddChangeGetTextBox, Cls_TableItemIndexInfo)

                '移動情報
                If ClsCtrlInfo.Cls_CtrlMoveInfo Is Nothing Then
                    ' Created only when missing. If a movement object is left from an earlier
                    ' call, it is reused and its MultilineMoveUpDown is not touched.
                    ClsCtrlInfo.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                    ClsCtrlInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
                End If

                'データチェック情報
                If ClsCtrlInfo.Cls_CtrlList Is Nothing Then
                    ' Created only when missing, so entries from an earlier call to this method
                    ' stay in the list.
                    ClsCtrlInfo.Cls_CtrlList = New ArrayList
                End If


                ' A fresh settings object for each call. Cls_DKind points at this table's
                ' ClsCtrlInfo, so every registration lands in this table's movement data.
                SpecifiedCtrlList = New NSD_PG_MaintenanceCtrlSettingInfo
                SpecifiedCtrlList.Cls_DKind = ClsCtrlInfo
                Obj_TabPage = Nothing

                ' The condition reads Int_MIndex, which this loop body never assigns, so each pass
                ' depends on InitControl_SetMaintenanceCtrlInfo to advance it.
                Do While SpecifiedCtrlList.Int_MIndex <= Int_FieldMaxCount
                    'Cls_TableItemIndexInfo.Items(.Int_MIndex)が２回目以降の「Tag」キー番号
                    Dim Cls_GetFieldNameInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                    'フィールド名取得
                    ClsPub_SystemTableWrite.GetTableFieldName(Int_TableNo, SpecifiedCtrlList.Int_MIndex, Cls_GetFieldNameInfo)
                    Dim ControlStyle As NSDControlMove.NSD_CM_Ctrl_Style

                    'とりえずコントロールの種類にせっていなかったら通常設定
                    ControlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                    ' Control kinds other than text box and check box keep the Style_TextBox
                    ' default set just above.
                    Select Case Cls_GetFieldNameInfo.Int_ControlKind
                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                            ControlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                            ControlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                    End Select

                    Obj_TabPage = Nothing
                    With SpecifiedCtrlList
                        .Int_CStyle = ControlStyle
                        ' The skip group comes straight from the table field info, and SetSkipList
                        ' later builds its list from these registrations.
                        .Int_SkipGroupNo = Cls_GetFieldNameInfo.Int_SkipGroupNo
                        .Int_SIndex = SpecifiedCtrlList.Int_MIndex
                        'タブページを捜すため非表示コントロールもタブページの設定が必須
                        Obj_TabPage = TabHyakkaten01
                        ' TabHyakkaten01 is set for every field, hidden ones included, so every
                        ' field is registered with this tab page.
                        .Ctrl_TabPage = CType(Obj_TabPage, TabPage)
                    End With
                    '設定
                    InitControl_SetMaintenanceCtrlInfo(SpecifiedCtrlList)
                Loop
                'スキップしてほしくないとのインデックス番号を設定
                ClsCtrlInfo.Cls_CtrlMoveInfo.SetSkipList()

            Catch ex As Exception

            End Try

        Finally
            ' Disposes the helper on every way out, including after an exception swallowed by the
            ' inner Catch.
            If ClsControlToBuf IsNot Nothing Then
                ClsControlToBuf.Dispose()
                ClsControlToBuf = Nothing
            End If
        End Try

    End Sub


    ''' <summary>
    ''' 百貨店０２の入れ物設定と、対比表を設定する
    ''' </summary>
    ''' <param name="IntVal_Index"></param>
    ''' <remarks></remarks>
    Private Sub Init_GoodsHyakaten02InfoControl(ByVal IntVal_Index As NSD_PG_CtrlTableInfo)
        ' Does the same work as the method above, but for the second department-store table. It
        ' binds fields to NsdG_Hyakaten021 and registers its last-data text box under
        ' Table_GoodsHyakaten02Info.
        Dim ClsControlToBuf As NSDClass.NSD_ControlToBuffer_Info = Nothing
        Try
            ' As in the first method, any exception below lands in an empty Catch, and the method
            ' returns with whatever had been set up by then.
            Try

                Dim Int_DataStyleNo As Integer      'データの形式Ｎｏ
                Dim Int_TableNo As NSDSystemTable.TableNo
                Dim Int_FieldMaxCount As Integer    'テーブルのフィールドの数
                Dim Int_TextBoxMaxCount As Integer  'テキストボックスの数
                Dim Int_CheckBoxMaxCount As Integer 'チェックボックスの数
                Dim Int_TextBoxNo As Integer        '該当フィールドのテキストボックスNo
                Dim Int_CheckBoxNo As Integer       '該当サブコントロールのチェックボックスNo

                Dim Cls_AddChangeGetTextBox() As ArrayList   '同じ内容のテキストボックスを格納する配列
                Dim ClsSystemTableWrite As NSDSystemTableWrite.NSDTableItemInputInfo
                Dim Cls_TableItemIndexInfo As NSDSystemTableWrite.NSDTableItemIndexInfo

                Dim ClsCtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo  'コントロール名とコントロールを格納した配列群
                Dim SpecifiedCtrlList As NSD_PG_MaintenanceCtrlSettingInfo

                Dim Int_GHyakaten02Info_ItemIndex As NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex

                Dim ListLastControl As Object       'データ連続チェックのラベルを連続チェックする時に設定する
                Dim ListLastCheckControl As Object  'チェックボックスに追加で紐づけるラベル
                Dim Obj_TabPage As Object           'コントロールを配置するタブページ

                Dim IsFirstBoolean As Boolean       '初回時に取る項目かを判定（初回時に常にtrue、初回時でないときにfalse）
                Dim IsEnabledBoolean As Boolean     'コントロールを有効にするか
                Dim IsSimilarity As Boolean         '同じもの検索に登録するかの判定用
                Dim IsLenByte As Integer              'テキストボックスの入力制限文字数(バイト単位)
                Dim IsLastDataCheckButtonUse As Boolean '最終データチェックボタンを使用するかの判定（通常はFalse）
                Dim Int_TextBoxCtrlTableIndexNum As Integer 'テキストボックスのコントロールテーブルのインデックス

#Region "変数初期化"

                'データの形式Ｎｏを設定
                Int_DataStyleNo = 0
                ' IntVal_Index selects both the table and the control-info slot, keeping them
                ' paired as in the first method.
                Int_TableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_Index)
                InitControl_GetMaxCount(Int_TableNo, Int_DataStyleNo, _
                                        Int_FieldMaxCount, Int_TextBoxMaxCount, Int_CheckBoxMaxCount)

                ' One slot per field index from 0 up to Int_FieldMaxCount; only text-box fields
                ' receive an ArrayList.
                ReDim Cls_AddChangeGetTextBox(Int_FieldMaxCount)
                'テーブルのフィールドの数だけ領域確定
                ClsSystemTableWrite = ClsPub_SystemTableWrite(Int_TableNo, Int_DataStyleNo)
                'フィールドのインデックスのテーブルはテーブルNoにつき一つ
                Cls_TableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(Int_TableNo, Int_DataStyleNo)

                'テーブルフィールドの数だけもつ
                ClsCtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_Index)

                'テキストボックスの分配列設定
                '以降初回時取得者を作るたびテキストボックスに領域設定
                ReDim ClsCtrlInfo.Cls_TextBox(Int_TextBoxMaxCount - 1)
                ' Cls_TextBox was re-dimensioned without Preserve, so every slot from
                ' Cls_TableItemIndexInfo must be below Int_TextBoxMaxCount.
                ClsControlToBuf = New NSDClass.NSD_ControlToBuffer_Info
                ' Configured before the loops, because InitControl_OneTextBoxItem depends on these
                ' values for every text box.
                With ClsControlToBuf
                    .SetTableNo = Int_TableNo
                    .DataStyleNo = Int_DataStyleNo
                    .CtrlInfo = ClsCtrlInfo
                    .SystemTableWrite = Cls_SystemTableWrite
                    .DataFile = ClsPub_DataFile
                    .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                    .SpeciallyIndexInfo = Nothing
                End With
                Int_GHyakaten02Info_ItemIndex = NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_No
                Int_TextBoxNo = 0
                ListLastControl = Nothing
                ListLastCheckControl = Nothing
                IsFirstBoolean = True
#End Region

                ' Text-box fields only; Int_ControlKind from the table layout decides which fields
                ' take part.
                Do While Int_GHyakaten02Info_ItemIndex <= Int_FieldMaxCount
                    If ClsSystemTableWrite.Items(Int_GHyakaten02Info_ItemIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                        Int_GHyakaten02Info_ItemIndex += 1
                        Continue Do
                    End If
#Region "変数初期化"
                    IsLenByte = 0               'テキストボックスの入力制限文字数(バイト単位)
                    IsEnabledBoolean = True     'コントロールを有効にするか
                    IsSimilarity = False        '同じもの検索に登録するかの判定用(同一仕入先コードの登録であることから、必ずFalse)
                    If Cls_AddChangeGetTextBox(Int_GHyakaten02Info_ItemIndex) Is Nothing Then
                        '２件目以降の領域を設定
                        Cls_AddChangeGetTextBox(Int_GHyakaten02Info_ItemIndex) = New ArrayList
                    End If
                    ' Fields that share a slot reuse the NSDTextBox created for the first of them.
                    Int_TextBoxCtrlTableIndexNum = Cls_TableItemIndexInfo.Items(Int_GHyakaten02Info_ItemIndex)    'テキストボックスのコントロールテーブルのインデックス
                    If ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum) Is Nothing Then
                        ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum) = New NSDTextBox
                    End If
                    'テキストボックスのコントロール（ラベルとテキストボックス、ボタン）をセット
                    InitControl_OneTextBox(ClsCtrlInfo, Int_TextBoxCtrlTableIndexNum, Int_GHyakaten02Info_ItemIndex, Int_TableNo)

                    IsFirstBoolean = True
                    IsLastDataCheckButtonUse = False '最終データチェックボタンを使用するかの判定（通常はFalse）
#End Region
                    ' Maps this table's fields onto positions 0 to 11 of NsdG_Hyakaten021.
                    ' Txt_SCode, Txt_Check and Txt_MeisaiBikou fill positions 2, 4 and 5, the
                    ' places that the first table's fields take. The disabled fields and the
                    ' Txt_DGetCode last-data check match the first method.
                    Select Case Int_GHyakaten02Info_ItemIndex
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_No
                            Int_TextBoxNo = 0
                            IsEnabledBoolean = False
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_HinName
                            Int_TextBoxNo = 1
                            IsLenByte = 2
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_SCode
                            Int_TextBoxNo = 2
                            IsLenByte = 2
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_Unit
                            Int_TextBoxNo = 3
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_Check
                            Int_TextBoxNo = 4
                            IsLenByte = 2
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_MeisaiBikou
                            Int_TextBoxNo = 5
                            IsLenByte = 2
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_Bikou
                            Int_TextBoxNo = 6
                            IsLenByte = 2
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_DGetCode
                            Int_TextBoxNo = 7
                            IsLenByte = 1
                            IsLastDataCheckButtonUse = True
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_Memo
                            Int_TextBoxNo = 8
                            IsEnabledBoolean = False
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_UseKind
                            Int_TextBoxNo = 9
                            IsEnabledBoolean = False
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_LinkDataParentID
                            Int_TextBoxNo = 10
                            IsEnabledBoolean = False
                        Case NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_DataInputLastDay
                            Int_TextBoxNo = 11
                            IsEnabledBoolean = False
                        ' A text-box field outside this list ends the text-box loop, so no later
                        ' field is bound in that pass.
                        Case Else
                            Exit Do
                    End Select
                    ' Replaces the references stored by InitControl_OneTextBox with the
                    ' user-control controls, then applies Enabled to the new text box.
                    With ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum)
                        .SetTextBox = NsdG_Hyakaten021.Ctrl_Txt(Int_TextBoxNo)
                        .SetLabel = NsdG_Hyakaten021.Ctrl_Label(Int_TextBoxNo)
                        .SetComboBox = NsdG_Hyakaten021.Ctrl_Cmb(Int_TextBoxNo)
                        '読み取り専用の設定を行う
                        .SetTextBox.Enabled = IsEnabledBoolean
                    End With

                    ' Stores the Txt_DGetCode text box under the second table's key, separate from
                    ' the first table's entry.
                    If IsLastDataCheckButtonUse = True Then
                        '最終日付チェックボタンを使用する場合
                        'データ連続チェック、ならではの処理。
                        Cls_LastInputTextBoxCheck(NSD_PG_CtrlTableInfo.Table_GoodsHyakaten02Info) = ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum).SetTextBox
                    End If
                    If ListLastControl IsNot Nothing Then
                        ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum).AddLabelCtrl(ListLastControl, False)
                    End If
                    InitControl_TextBox_SetStdInfo(ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum))
                    '明細番号設定
                    ClsControlToBuf.InitControl_OneTextBoxItem(Int_TextBoxCtrlTableIndexNum, Int_GHyakaten02Info_ItemIndex, _
                                                    IsFirstBoolean, IsSimilarity, IsLenByte)
                    'ボタン設定
                    InitControl_Button_SetStdInfo(ClsCtrlInfo.Cls_TextBox(Int_TextBoxCtrlTableIndexNum))
                    Int_GHyakaten02Info_ItemIndex += 1

                Loop
#Region "チェックボックス"

                ' Cls_CheckBox is left as it was when there are no check-box fields.
                If Int_CheckBoxMaxCount >= 1 Then
                    ReDim ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxMaxCount - 1)
                    Int_GHyakaten02Info_ItemIndex = NSDSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_No
                    Do While Int_GHyakaten02Info_ItemIndex <= Int_FieldMaxCount
                        If ClsSystemTableWrite.Items(Int_GHyakaten02Info_ItemIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox Then
                            Int_GHyakaten02Info_ItemIndex += 1
                            Continue Do
                        End If
                        Int_CheckBoxNo = Cls_TableItemIndexInfo.Items(Int_GHyakaten02Info_ItemIndex)    'コントロールを紐づけるためのインデックス
                        ' Always a new object, so a duplicate slot index replaces the earlier
                        ' check box.
                        ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo) = New NSDCheckBox
                        InitControl_OneCheckBox(ClsCtrlInfo, Int_CheckBoxNo, Int_GHyakaten02Info_ItemIndex)

                        With Int_GHyakaten02Info_ItemIndex

                            ' Gives a captionless check box a frame of width 2.
                            If String.IsNullOrEmpty(ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo).SetCheckBox.Text) = True Then
                                'チェックボックスの文字を空白にした時は枠線を表示する
                                ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo).BorderWidth = 2
                            End If

                            If ListLastControl IsNot Nothing Then
                                ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo).AddLabelCtrl(ListLastControl)
                            End If
                            If ListLastCheckControl IsNot Nothing Then
                                ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo).AddLabelCtrl(ListLastCheckControl)
                            End If
                        End With

                        '説明メッセージに追加文字
                        With ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo)
                            ' The sentence is appended only to a non-empty message.
                            If NSDIsNullOrEmpty(.CustomMsg) = False Then
                                .CustomMsg &= "の場合はチェックを付けます。"
                            End If
                        End With

                        '読み取り専用の設定を行う
                        ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo).SetCheckBox.Enabled = _
                            Not ClsSystemTableWrite.Items(Int_GHyakaten02Info_ItemIndex).Txt_ReadOnly
                        InitControl_CheckBox_SetStdInfo(ClsCtrlInfo.Cls_CheckBox(Int_CheckBoxNo))    'チェックボックス
                        Int_GHyakaten02Info_ItemIndex += 1
                    Loop
                End If
#End Region
                ' Runs only after every text box and check box is bound.
                Set_AddChangeGetTextBox(ClsCtrlInfo, Cls_AddChangeGetTextBox, Cls_TableItemIndexInfo)

                '移動情報
                If ClsCtrlInfo.Cls_CtrlMoveInfo Is Nothing Then
                    ClsCtrlInfo.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
                    ClsCtrlInfo.Cls_CtrlMoveInfo.MultilineMoveUpDown = True
                End If

                'データチェック情報
                If ClsCtrlInfo.Cls_CtrlList Is Nothing Then
                    ClsCtrlInfo.Cls_CtrlList = New ArrayList
                End If


                ' A new settings object whose Cls_DKind points at this table's control info.
                SpecifiedCtrlList = New NSD_PG_MaintenanceCtrlSettingInfo
                SpecifiedCtrlList.Cls_DKind = ClsCtrlInfo
                Obj_TabPage = Nothing

                ' This body never assigns Int_MIndex, so each pass depends on
                ' InitControl_SetMaintenanceCtrlInfo to move it forward.
                Do While SpecifiedCtrlList.Int_MIndex <= Int_FieldMaxCount
                    'Cls_TableItemIndexInfo.Items(.Int_MIndex)が２回目以降の「Tag」キー番号
                    Dim Cls_GetFieldNameInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                    'フィールド名取得
                    ClsPub_SystemTableWrite.GetTableFieldName(Int_TableNo, SpecifiedCtrlList.Int_MIndex, Cls_GetFieldNameInfo)
                    Dim ControlStyle As NSDControlMove.NSD_CM_Ctrl_Style

                    'とりえずコントロールの種類にせっていなかったら通常設定
                    ControlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                    ' Kinds other than text box and check box keep the Style_TextBox default.
                    Select Case Cls_GetFieldNameInfo.Int_ControlKind
                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                            ControlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                            ControlStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                    End Select

                    Obj_TabPage = Nothing
                    With SpecifiedCtrlList
                        .Int_CStyle = ControlStyle
                        .Int_SkipGroupNo = Cls_GetFieldNameInfo.Int_SkipGroupNo
                        .Int_SIndex = SpecifiedCtrlList.Int_MIndex
                        .Ctrl_TabPage = CType(Obj_TabPage, TabPage)
                    End With
                    '設定
                    InitControl_SetMaintenanceCtrlInfo(SpecifiedCtrlList)
                Loop
                'スキップしてほしくないとのインデックス番号を設定
                ClsCtrlInfo.Cls_CtrlMoveInfo.SetSkipList()

            Catch ex As Exception

            End Try

        Finally
            ' Disposes the helper whether setup finished or stopped part way.
            If ClsControlToBuf IsNot Nothing Then
                ClsControlToBuf.Dispose()
                ClsControlToBuf = Nothing
            End If
        End Try

    End Sub

#End Region


End Class
