' Builds and drives the data-entry controls of a receive-entry form, and handles its key and focus
' events. The setup helpers register each text box and check box in a move-order list and a shared
' control list, apply common display settings, and attach help lists, linked boxes and a
' write-program button to text boxes. SetCtrlToDataBuffer copies values between those controls and
' a record buffer. After a load into the controls, the current text of every text box is saved as
' its before-change value and the write button is disabled. The search-key handlers move focus
' through the visible search boxes; when no box follows, they look up a record by key, load it,
' and switch the form between new and edit mode through IntCls64_ReadDataID.
Option Explicit On

Imports NSDControlMove
Imports NSD_DenpyoDataInfo
Imports NSDClass
Imports NSDClass.NSD_ControlToBuffer_Info
Imports NSDCSV
Imports NSDDataFile
Imports NSDSystemTable
Imports NSDSystemTableWrite
Imports NSDTextBox

Partial Public Class SFrm_ReceiveMain
    Inherits System.Windows.Forms.Form

    'ファイル情報
    'コントロール情報インスタンス
    'ファンクションキー定義インスタンス

    '入力のないテキストボックスにフォーカスが移動したときのテキストボックス内容保持
    '最後のテキストボックスの格納

    '検索キー名称のテキストボックス格納配列

    'カナ漢字変換辞書があるフォルダ

    '各種検索画面のインデックス
    'データリード時のＩＤ
    '各種リストフォーム

    '呼び出し元のメインテーブル番号、データスタイルナンバー（初期値受け渡し用）

    '埋込処理中の変更区分数

#Region "Form初期化・終了処理"
    ''' <summary>
    ''' メンテナンスコントロール情報を設定します。
    ''' </summary>
    ''' <param name="ClsRef_DCSI"></param>
    ''' <remarks></remarks>
    Private Sub InitControl_SetMaintenanceCtrlInfo(ByRef ClsRef_DCSI As NSD_PG_MaintenanceCtrlSettingInfo)
        ' Three running counters on ClsRef_DCSI decide where each control lands: Int_MIndex counts
        ' every item, while Int_TxtBoxIndex and Int_CheckBoxIndex count only their own kind.
        ' Example: starting at 0/0/0, the calls text box, check box, other give text box 0 as item
        ' 0, check box 0 as item 1, and a Nothing entry as item 2. That leaves the counters at
        ' 3/1/1, and Cls_CtrlList holds one entry per item, so its position always equals the item
        ' index.
        Try
            With ClsRef_DCSI
                Select Case .Int_CStyle
                    Case NSD_CM_Ctrl_Style.Style_TextBox
                        'テキストフィールドの処理
                        .Cls_DKind.Cls_CtrlMoveInfo.AddControl(New NSD_CM_ItemInfo(.Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex).SetTextBox, .Int_CStyle, .Int_MIndex, True, False, .Ctrl_TabPage) With {
                            .SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo,
                            .SIndexNo = ClsRef_DCSI.Int_SIndex})


                        ' The maintenance info lets the text box find its own slot in both the
                        ' item numbering and the text-box list.
                        Dim StrItem As New NSD_PG_Text_MaintenanceInfo
                        StrItem.Int_TextIndex = .Int_TxtBoxIndex
                        StrItem.Int_ItemIndex = .Int_MIndex
                        StrItem.Int_CtrlStyle = NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
                        StrItem.Cls_TextList = .Cls_DKind.Cls_TextBoxList
                        .Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex).SetObject = StrItem
                        .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex))
                        ' Each control's info holds the same Cls_CtrlList reference, so entries
                        ' added for later items are visible through earlier controls too.
                        StrItem.Cls_CtrlList = .Cls_DKind.Cls_CtrlList

                        ' The text-box counter moves forward only after the current slot has been
                        ' filled, so the next text box call uses the next array element.
                        .Int_TxtBoxIndex += 1
                    Case NSD_CM_Ctrl_Style.Style_CheckBox
                        'チェックボックスの処理
                        .Cls_DKind.Cls_CtrlMoveInfo.AddControl(New NSD_CM_ItemInfo(.Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetCheckBox, .Int_CStyle, .Int_MIndex, True, False, .Ctrl_TabPage) With {
                            .SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo,
                            .SIndexNo = ClsRef_DCSI.Int_SIndex})

                        Dim StrItem As New NSD_PG_Text_MaintenanceInfo
                        ' Check boxes have no place in the text-box list, so the text index is -1
                        ' and no text list is attached.
                        StrItem.Int_TextIndex = -1
                        StrItem.Int_ItemIndex = .Int_MIndex
                        StrItem.Int_CtrlStyle = NSD_D_DDI_ITEM_CTRL_STYLE.Style_CheckBox
                        StrItem.Cls_TextList = Nothing
                        .Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetObject = StrItem
                        .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex))
                        StrItem.Cls_CtrlList = .Cls_DKind.Cls_CtrlList

                        .Int_CheckBoxIndex += 1
                    Case Else
                        ' For any other control style, a Nothing placeholder keeps Cls_CtrlList
                        ' positions aligned with Int_MIndex.
                        .Cls_DKind.Cls_CtrlList.Add(Nothing)
                End Select
            End With
        Catch ex As Exception
        Finally
            ' Because the item counter is advanced in Finally, it moves even when registration
            ' throws, so the items after it keep their expected indexes.
            ClsRef_DCSI.Int_MIndex += 1
        End Try
    End Sub

    ''' <summary>
    ''' ボタンが押されたときに標準の動きをするための設定をします。
    ''' </summary>
    ''' <param name="ClsRef_TextBox"></param>
    ''' <remarks></remarks>
    Private Sub InitControl_Button_SetStdInfo(ByRef ClsRef_TextBox As NSDTextBox)
        ' The handlers are hooked only when a button is already assigned to the text box, for
        ' example by Set_HelpList. AddHandler does not check for an existing handler, so a second
        ' call for the same box would fire each handler twice.
        Try
            With ClsRef_TextBox
                If .SetButton IsNot Nothing Then
                    AddHandler .Event_ButtonGotFocus, AddressOf Button_GotFocus
                    AddHandler .Event_ButtonLostFocus, AddressOf Button_LostFocus
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' チェックボックスの初期処理をします。
    ''' </summary>
    ''' <param name="ClsRef_CtrlInfo"></param>
    ''' <param name="IntVal_SetIndex"></param>
    ''' <param name="IntVal_Index"></param>
    ''' <remarks></remarks>
    Private Sub InitControl_OneCheckBox(ByRef ClsRef_CtrlInfo As NSD_OneTableCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_Index As Integer)
        ' Gives the check box at IntVal_SetIndex the shared cursor-key, colouring and border
        ' behaviour, and routes its status text to the form's two status-strip labels.
        Try
            With ClsRef_CtrlInfo.Cls_CheckBox(IntVal_SetIndex)
                .GetCursorKeyEvents = True
                .BackColorChange = True
                .LabelColorChange = True
                .PaintBorder = True
                .SetToolStripStatusLabel = Me.ToolStripStatusLabel1
                .SetToolStripStatusLabel2 = Me.ToolStripStatusLabel2
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' コントロールのForeColorを黒に設定します。
    ''' </summary>
    ''' <param name="CtrlRef_Control"></param>
    ''' <remarks></remarks>
    Private Sub InitControl_SetForeColorBlack(ByRef CtrlRef_Control As Control)
        ' Any failure while setting the colour is ignored, and the control keeps its previous
        ' colour.
        Try
            CtrlRef_Control.ForeColor = System.Drawing.Color.Black
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' コントロールのテーブルとデータスタイルのカウントを取得します。
    ''' </summary>
    ''' <param name="IntVal_TableNo">テーブルNo</param>
    ''' <param name="IntVal_DataStyle">データスタイル</param>
    ''' <param name="IntRef_MaxIndex">全体カウント</param>
    ''' <param name="IntRef_TextBoxMaxIndex">テキストボックスカウント</param>
    ''' <param name="IntRef_CheckBoxMaxIndex">チェックボックスカウント</param>
    ''' <remarks></remarks>
    Private Sub InitControl_GetMaxCount(ByVal IntVal_TableNo As Integer, ByVal IntVal_DataStyle As Integer, ByRef IntRef_MaxIndex As Integer,
                                        ByRef IntRef_TextBoxMaxIndex As Integer, ByRef IntRef_CheckBoxMaxIndex As Integer)

        ' All three counts come from the same table and data style with the normal header/footer
        ' mode; only the kind of count differs. If an earlier call throws, the later ByRef outputs
        ' keep the values the caller passed in.
        Try
            IntRef_MaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo, IntVal_DataStyle, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntRef_TextBoxMaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo, IntVal_DataStyle, NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntRef_CheckBoxMaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo, IntVal_DataStyle, NSD_MAX_INDEX_STYLE.Style_CheckBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' テキストボックス１つのプロパティ設定をします。
    ''' </summary>
    ''' <param name="ClsRef_CtrlInfo"></param>
    ''' <param name="IntVal_SetIndex"></param>
    ''' <param name="IntVal_Index"></param>
    ''' <param name="IntVal_TableNo"></param>
    ''' <remarks></remarks>
    Private Sub InitControl_OneTextBox(ByRef ClsRef_CtrlInfo As NSD_OneTableCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_Index As Integer, ByVal IntVal_TableNo As TableNo)

        ' Applies the shared settings to the text box at IntVal_SetIndex. IntVal_Index becomes its
        ' IndexNo, and the help key, input size and kana dictionary path come from system settings
        ' and form state.
        Try
            With ClsRef_CtrlInfo.Cls_TextBox(IntVal_SetIndex)
                .GotFocusSelectedText = True
                .BackColorChange = True
                .LabelColorChange = True
                .SetToolStripStatusLabel = Me.ToolStripStatusLabel1
                .SetToolStripStatusLabel2 = Me.ToolStripStatusLabel2
                .InputTextChangeWidth = True
                .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                .IndexNo = IntVal_Index
                .HelpOnKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                .IME_KanaFilePath = StrCls_IME_KanaFilePath
                ' An existing TableInfo is kept and only its table number is overwritten; a new
                ' one is created only when none is set.
                If .TableInfo Is Nothing Then
                    .TableInfo = New NSD_PG_CtrlInfo.NSD_PG_TableInfo
                End If
                With DirectCast(.TableInfo, NSD_PG_CtrlInfo.NSD_PG_TableInfo)
                    .TableNo = IntVal_TableNo
                End With
                ' ParentInfo points back to the owning control info, so the text box can reach its
                ' sibling controls.
                .ParentInfo = ClsRef_CtrlInfo

            End With
        Catch ex As Exception
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' AddChangeGetListからテキストボックスに連動変更を追加します。
    ''' </summary>
    ''' <param name="ClsRef_CtrlInfo"></param>
    ''' <param name="ClsRef_AddChangeGetTextBoxList"></param>
    ''' <param name="ClsVal_TableCtrlIndexInfo"></param>
    ''' <remarks></remarks>
    Private Sub Set_AddChangeGetTextBox(ByRef ClsRef_CtrlInfo As NSD_OneTableCtrlInfo,
                                        ByRef ClsRef_AddChangeGetTextBoxList() As ArrayList, ByVal ClsVal_TableCtrlIndexInfo As NSDTableItemIndexInfo)
        ' Each outer slot i of ClsRef_AddChangeGetTextBoxList belongs to item i, and every value
        ' stored in it is another item index. Both are turned into text-box indexes through
        ' ClsVal_TableCtrlIndexInfo.Items. Example: if slot 2 holds {5}, Items(2)=1 and
        ' Items(5)=3, then text box 3 is added as a linked-change box of text box 1.
        Try
            Dim IntLoopCount As Integer
            Dim IntLoopCount2 As Integer
            Dim IntTextIndex As Integer


            For IntLoopCount = 0 To ClsRef_AddChangeGetTextBoxList.Length - 1
                If ClsRef_AddChangeGetTextBoxList(IntLoopCount) IsNot Nothing Then
                    If ClsRef_AddChangeGetTextBoxList(IntLoopCount).Count <> 0 Then
                        For IntLoopCount2 = 0 To ClsRef_AddChangeGetTextBoxList(IntLoopCount).Count - 1
                            IntTextIndex = ClsVal_TableCtrlIndexInfo.Items(IntLoopCount)

                            With ClsRef_CtrlInfo.Cls_TextBox(IntTextIndex)
                                .AddChangeGetTextBox(ClsRef_CtrlInfo.Cls_TextBox(ClsVal_TableCtrlIndexInfo.Items(CInt(ClsRef_AddChangeGetTextBoxList(IntLoopCount)(IntLoopCount2)))))
                            End With
                        Next
                    End If
                    ' Every non-Nothing slot, including empty ones, is cleared and released after
                    ' use, so the input array is consumed; a second call with the same array adds
                    ' nothing.
                    ClsRef_AddChangeGetTextBoxList(IntLoopCount).Clear()
                    ClsRef_AddChangeGetTextBoxList(IntLoopCount) = Nothing
                End If

            Next

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' リストフォームを設定します。
    ''' </summary>
    ''' <param name="ClsRef_CtrlInfo"></param>
    ''' <param name="IntVal_SetIndex"></param>
    ''' <param name="IntVal_TableNo"></param>
    ''' <param name="ClsVal_ListButton"></param>
    ''' <param name="ClsVal_WritePgButton"></param>
    ''' <param name="BlnVal_LostFocusDataChange"></param>
    ''' <param name="BlnVal_AutoSearch"></param>
    ''' <remarks></remarks>
    Private Sub Set_HelpList(ByRef ClsRef_CtrlInfo As NSD_OneTableCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_TableNo As TableNo, ByVal ClsVal_ListButton As Button, ByVal ClsVal_WritePgButton As Button, ByVal BlnVal_LostFocusDataChange As Boolean, ByVal BlnVal_AutoSearch As Boolean, Optional ByVal IntVal_LinkSourceTableNo As TableNo = TableNo.Tbl_Unknown)
        Try
            Dim IntCtrlIndex As Integer
            With ClsRef_CtrlInfo.Cls_TextBox(IntVal_SetIndex)
                .LostFocusDataChange = BlnVal_LostFocusDataChange
                ' The dialog form is attached only when the table number is within Cls_HelpList;
                ' otherwise the text box keeps whatever dialog it already had.
                If Cls_HelpList.Length - 1 >= IntVal_TableNo Then
                    .SetDialogForm = Cls_HelpList(IntVal_TableNo)
                    If IntVal_LinkSourceTableNo <> TableNo.Tbl_Unknown Then
                        '連動元テーブル番号とメインで手に入れた番号を使用して連動させている場合は
                        '連動のためのパラメータアクセスをできるようにする。
                        DirectCast(.SetDialogForm, SFrm_HelpList).LinkSourceTableNo = IntVal_LinkSourceTableNo
                    End If
                End If
                .SetButton = ClsVal_ListButton
                ' Looks up the control index for the table number, passing -1 as the second
                ' argument; the result is stored in the link info below.
                IntCtrlIndex = ClsPub_SystemTableWrite.GetTableNoIndex(IntVal_TableNo, -1)
                ' The first image of the shared program image list is given to the write-program
                ' button only when the button has no image yet and the list holds at least one
                ' image.
                If ClsVal_WritePgButton IsNot Nothing AndAlso ClsVal_WritePgButton.Image Is Nothing AndAlso
                        ClsPub_PgImage IsNot Nothing AndAlso ClsPub_PgImage.IMGList IsNot Nothing AndAlso
                        ClsPub_PgImage.IMGList.Images.Count > 0 Then
                    ClsVal_WritePgButton.ImageList = ClsPub_PgImage.IMGList
                    ClsVal_WritePgButton.ImageIndex = 0
                End If

                .SetLinkInfoObject = New NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo(IntVal_TableNo, IntCtrlIndex)
                DirectCast(.SetLinkInfoObject, NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo).BlnCls_AutoSearch = BlnVal_AutoSearch
                .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList
                ' The write-program button stored here is what TextBox_PreviewKeyDown clicks when
                ' the show-write-program key is pressed in this text box.
                .SetOtherFormObject = New NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo(IntVal_TableNo, ClsVal_WritePgButton)

            End With
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' objectにコントロールオブジェクトを設定します。
    ''' </summary>
    ''' <param name="ObjRef_Object">objectの参照</param>
    ''' <param name="ObjRef_Ctrl">設定するcontrolオブジェクトの参照</param>
    ''' <remarks></remarks>
    Private Sub SetObjCtrol(ByRef ObjRef_Object As Object, ByRef ObjRef_Ctrl As Object)

        ' Both parameters are ByRef, so the caller's variable ends up referring to the object
        ' passed as ObjRef_Ctrl.
        Try
            ObjRef_Object = Nothing
            ObjRef_Object = ObjRef_Ctrl
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' コントロールからデータバッファに値を格納します。
    ''' </summary>
    ''' <param name="IntVal_Style"></param>
    ''' <param name="ClsRef_TableInfo"></param>
    ''' <remarks></remarks>
    Private Sub SetCtrlToDataBuffer(ByVal IntVal_Style As NSD_PG_SetCtrlBuffStyle, ByRef ClsRef_TableInfo As NSDTbl_OtodokeInfo)
        Try
            ' Before the control info has been built there is nothing to copy, so the call does
            ' nothing.
            If Cls_CtrlInfo Is Nothing Then
                Exit Sub
            End If
            ' The helper is disposed at the end of the Using block. It receives the current table,
            ' data style, controls, system table and data file, plus the current read ID, for the
            ' copy in the chosen direction.
            Using ClsLoc_CtlToBuffer As New NSDClass.NSD_ControlToBuffer_Info
                With ClsLoc_CtlToBuffer
                    .SetTableNo = IntCls_MainTableNo
                    .DataStyleNo = IntCls_DataStyleNo
                    .CtrlInfo = Cls_CtrlInfo
                    .SystemTableWrite = ClsPub_SystemTableWrite
                    .DataFile = ClsPub_DataFile

                    .SetCtrlToDataBuffer(IntVal_Style, ClsRef_TableInfo, IntCls64_ReadDataID)

                    ' Only a load into the controls refreshes the before-change values, so freshly
                    ' loaded data counts as unchanged. A copy from controls to the buffer leaves
                    ' them alone.
                    Select Case IntVal_Style
                        Case NSD_PG_SetCtrlBuffStyle.BufferToCtrl
                            SetTextBoxChangeBeforeValue()
                        Case NSD_PG_SetCtrlBuffStyle.CtrlToBuffer
                        Case Else
                    End Select

                End With
            End Using

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' テキストボックスの変更前の値を設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTextBoxChangeBeforeValue()
        ' Saves each text box's current text as its before-change value, which marks the form as
        ' unedited.
        Dim IntLoopCount As Integer

        Try
            If Cls_CtrlInfo Is Nothing = False AndAlso Cls_CtrlInfo.Cls_TextBox Is Nothing = False Then
                For IntLoopCount = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                    With Cls_CtrlInfo.Cls_TextBox(IntLoopCount)
                        .SetInputCheckObject = Nothing
                        ' Strings are immutable and Clone returns the same instance, so the saved
                        ' value does not follow later typing; editing puts a new string into Text.
                        .SetInputCheckObject = .SetTextBox.Text.Clone
                    End With
                Next
            End If
            ' The write button is disabled even when there is no control info or there are no text
            ' boxes.
            SetEnabled_WriteButton(False)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' 最大値表示ラベルを表示します。
    ''' </summary>
    ''' <param name="Int64_Count">カウント数</param>
    ''' <remarks></remarks>
    Private Sub SetLbl_MaxDataCount(ByVal Int64_Count As Long)

        ' NumericUpDown.Maximum is a Decimal, so the Long widens without loss. If that assignment
        ' throws, the label keeps its old text.
        Try
            NUD_DispData.Maximum = Int64_Count
            ' The "#,0" format adds group separators and no decimals, so 12345 is shown as
            ' "/12,345".
            Lbl_MaxDataCount.Text = "/" & Int64_Count.ToString("#,0")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' データのカウントを取得し表示します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLbl_WriteMaxDataCount()
        Try
            ' Counts every record in the current file, whatever its use kind; for example 1234
            ' records are shown as 登録数(1,234件).
            Lbl_WriteCount.Text = "登録数(" & ClsPub_DataFile.GetDataCount(Cls_FileInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN).ToString("#,0") & "件)"
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' 新規データか編集データかを表示します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLbl_EditKind()
        ' The number text box is looked up through its special index. When it exists, it is
        ' editable for a new record and read-only while an existing record is being edited.
        Dim TxtLoc_NoInputTextBox As NSDTextBox = Nothing
        Try
            If Cls_CtrlInfo Is Nothing = False AndAlso Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) IsNot Nothing Then
                TxtLoc_NoInputTextBox = Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput)
            End If

            ' A read ID of 0 means no record has been loaded, so the form is in new mode and the
            ' change-number menu item is off.
            If IntCls64_ReadDataID = 0 Then
                '新規の場合
                Lbl_EditKind.ForeColor = System.Drawing.Color.Red
                Lbl_EditKind.Text = "新規"
                Me.TSMI_ChangeNo.Enabled = False

                If TxtLoc_NoInputTextBox Is Nothing = False Then
                    TxtLoc_NoInputTextBox.SetTextBox.ReadOnly = False
                End If

            Else
                '編集の場合
                Lbl_EditKind.ForeColor = System.Drawing.Color.Blue
                Lbl_EditKind.Text = "編集"
                Me.TSMI_ChangeNo.Enabled = True

                If TxtLoc_NoInputTextBox Is Nothing = False Then
                    TxtLoc_NoInputTextBox.SetTextBox.ReadOnly = True
                End If
            End If

            ' The number box is drawn in its focused colours only when it is the form's active
            ' control; with no active control it is drawn unfocused.
            If TxtLoc_NoInputTextBox Is Nothing = False Then
                If Me.ActiveControl Is Nothing Then
                    TxtLoc_NoInputTextBox.ChangeColor(False)
                Else
                    TxtLoc_NoInputTextBox.ChangeColor(Me.ActiveControl.Equals(TxtLoc_NoInputTextBox.SetTextBox))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' データの書き込みを行います。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Btn_Write_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Write.Click
        ' Writes the record, the same action as pressing Enter in the last input box when that
        ' setting is on.
        Try
            '書込処理
            WriteData()

        Catch ex As Exception
        End Try
    End Sub

#Region "共通キー関連"
    ''' <summary>
    ''' メニューバーのショートカットがメニューバーに存在しない場合送られてくるキー情報です。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Txt_SearchTextBox_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try

            ' KeyData includes modifier keys, so the configured help key must match exactly,
            ' modifiers included. The list opens only while the help-list button is enabled.
            Select Case e.KeyData
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    If Me.Btn_HelpList.Enabled Then
                        Btn_HelpList_Click_Sub()
                    End If
            End Select

        Catch Ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' キー検索項目のキー操作を行います。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Txt_SearchTextBox_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        Try
            Dim IntLoc_KeyIndex As Integer
            Dim IntLoc_EnabledIndex As Integer
            Dim IntLoc_NextIndex As Integer

            Select Case e.KeyCode
                Case Keys.PageUp '前の検索SriptIndex
                    ' PageUp and PageDown step the search-key selection one entry at a time and
                    ' stop at the first and last entries.
                    If Me.Cmb_SearchKeyName.SelectedIndex <> 0 Then
                        Me.Cmb_SearchKeyName.SelectedIndex -= 1
                    End If
                Case Keys.PageDown '次の検索SriptIndex
                    If Me.Cmb_SearchKeyName.SelectedIndex < Me.Cmb_SearchKeyName.Items.Count - 1 Then
                        Me.Cmb_SearchKeyName.SelectedIndex += 1
                    End If

                Case Keys.Up
                    '前の入力項目へ
                    IntLoc_KeyIndex = -1
                    ' Finds the sender's position among the search boxes, or leaves -1 when it is
                    ' not one of them.
                    For IntLoc_EnabledIndex = 0 To Cls_SearchTextBox.Length - 1
                        If Object.Equals(Cls_SearchTextBox(IntLoc_EnabledIndex).SetTextBox, sender) Then
                            IntLoc_KeyIndex = IntLoc_EnabledIndex
                            Exit For
                        End If
                    Next

                    ' At the first search box there is nothing above, so Up does nothing. For an
                    ' unknown sender, the upward loop starts at -2 and runs zero times.
                    If IntLoc_KeyIndex = 0 Then
                        Exit Sub 'キーが表示されていない
                    End If

                    '表示されている一つ上にフォーカスをセット
                    IntLoc_NextIndex = -1
                    ' Hidden search boxes are skipped. Example: with box 1 hidden, pressing Up in
                    ' box 2 moves focus to box 0.
                    For IntLoc_EnabledIndex = IntLoc_KeyIndex - 1 To 0 Step -1
                        If Cls_SearchTextBox(IntLoc_EnabledIndex).SetTextBox.Visible Then
                            IntLoc_NextIndex = IntLoc_EnabledIndex
                            Exit For
                        End If
                    Next
                    If IntLoc_NextIndex <> -1 Then
                        Cls_SearchTextBox(IntLoc_NextIndex).SetTextBox.Focus()
                    End If

                ' Enter and Down go to the next visible search box. An unknown sender leaves the
                ' index at -1, so the search starts from box 0.
                Case Keys.Enter, Keys.Down
                    IntLoc_KeyIndex = -1
                    For IntLoc_EnabledIndex = 0 To Cls_SearchTextBox.Length - 1
                        If Object.Equals(Cls_SearchTextBox(IntLoc_EnabledIndex).SetTextBox, sender) Then
                            IntLoc_KeyIndex = IntLoc_EnabledIndex
                            Exit For
                        End If
                    Next
                    '表示されている一つしたにフォーカスをセット
                    IntLoc_NextIndex = -1
                    For IntLoc_EnabledIndex = IntLoc_KeyIndex + 1 To Cls_SearchTextBox.Length - 1
                        If Cls_SearchTextBox(IntLoc_EnabledIndex).SetTextBox.Visible Then
                            IntLoc_NextIndex = IntLoc_EnabledIndex
                            Exit For
                        End If
                    Next
                    ' When no visible search box follows, the key entry is complete, so a record
                    ' lookup runs instead of a focus move.
                    If IntLoc_NextIndex = -1 Then
                        '次の入力項目が表示されていない場合

                        '検索リスト処理
                        Dim BlnLoc_ReadRes As Boolean = False
                        ' GetSearchDataList returns the record ID to load, with 0 meaning no
                        ' record was chosen.
                        Dim Int64_KeyDataID As Int64 = GetSearchDataList()
                        If Int64_KeyDataID <> 0 Then
                            BlnLoc_ReadRes = True
                        End If

                        If BlnLoc_ReadRes Then
                            Dim ClsLoc_TableInfo As Object = Nothing

                            ' If the read fails, neither the read ID nor the form is reset, so the
                            ' current contents stay on screen.
                            If ClsPub_DataFile.Read_DataFile(ClsLoc_TableInfo, Int32Cls_ChangeCount, Cls_FileInfo.FileNo, Int64_KeyDataID, Nothing) Then
                                Dim IntLoc_Loop As Integer
                                Dim RcvLoc_Info As NSDTbl_OtodokeInfo = ClsLoc_TableInfo
                                SetCtrlToDataBuffer(NSD_PG_SetCtrlBuffStyle.BufferToCtrl, RcvLoc_Info)
                                ' The buffer is passed ByRef, so it is copied back in case the
                                ' load replaced the object before the key values are read from it.
                                ClsLoc_TableInfo = RcvLoc_Info

                                '読み込みデータからキー情報を読み込んで、セットする
                                Dim StrLoc_SearchKeyName() As Object = Nothing
                                ' The key values of the loaded record refill the search boxes in
                                ' order, so there must be at least as many search boxes as values
                                ' returned.
                                ClsPub_DataFile.GetSearchKeyDataValue(ClsLoc_TableInfo, Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames, StrLoc_SearchKeyName)
                                For IntLoc_Loop = 0 To StrLoc_SearchKeyName.Length - 1
                                    Me.Cls_SearchTextBox(IntLoc_Loop).SetTextBox.Text = StrLoc_SearchKeyName(IntLoc_Loop)
                                Next

                                '読込ID更新
                                IntCls64_ReadDataID = Int64_KeyDataID
                                SetLbl_EditKind()
                            End If
                        Else
                            'データの新規化
                            ClearData(True)
                        End If
                        ' After any lookup, focus moves to the first data text box.
                        Me.Cls_CtrlInfo.Cls_TextBox(0).SetTextBox.Focus()
                    Else
                        Me.Cls_SearchTextBox(IntLoc_NextIndex).SetTextBox.Focus()
                    End If
            End Select

        Catch ex As Exception
        End Try
    End Sub


#End Region

#Region "テキストボックスイベント"

    ''' <summary>
    ''' テキストボックスがフォーカスされた時の処理をします
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_GotFocus(sender As System.Object, e As System.EventArgs)

        ' Enables the shortcut keys for the focused box and draws its focused border.
        Try
            'テキストボックスにフォーカスが設定されたとき
            Cls_KeyInfo.SetKeyEnabled(sender, True, True)
            TextBox_BorderColor(sender, True, False)

            ' When the number box gets focus, its text on entry is kept in
            ' StrCls_NoInputTextBoxGotFocusText.
            If Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Equals(sender) Then
                StrCls_NoInputTextBoxGotFocusText = Cls_CtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter in the last input box writes the record only when the system setting for writing on
    ''' the last input is on. Shift+Enter never writes.
    ''' </summary>
    Private Sub TextBox_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        Try
            If Cls_LastInputTextBox Is Nothing = False AndAlso
            Cls_LastInputTextBox.Equals(sender) Then
                Select Case e.KeyCode
                    Case Keys.Enter
                        If e.Shift = False AndAlso ClsPub_PgInfo.Cls_SystemInfo.Bln_LastDataInputWrite Then
                            WriteData()
                        End If
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' テキストボックスでのキー操作を行います。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try

            ' The sender is cast with DirectCast, so this handler must only be attached where the
            ' sender is an NSDTextBox.
            If e.KeyData = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg Then
                Dim TxtLoc_TextBox As NSDTextBox = DirectCast(sender, NSDTextBox)

                ' Only text boxes given other-form info with a button, as Set_HelpList does,
                ' react. Their write-program button handler runs with that button as the sender
                ' and Nothing as the event arguments.
                If TxtLoc_TextBox.SetOtherFormObject IsNot Nothing AndAlso
                    DirectCast(TxtLoc_TextBox.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button IsNot Nothing Then
                    FromShow_Button_Click(DirectCast(TxtLoc_TextBox.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button, Nothing)
                End If
            End If


        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
