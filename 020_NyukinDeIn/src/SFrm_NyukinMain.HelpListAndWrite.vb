' Partial form code for the deposit entry form. It opens the search list dialog and loads the
' chosen record, and it passes a list dialog's result to the shared input helper for the calling
' textbox. It also rebuilds calendar sub-forms, sets a control's value by code and prepares header
' auto-calculation slots. Its main job is to check and write a header-plus-detail slip. WriteData
' relies on state kept on the form between calls: the read header and detail record numbers and
' their change counts. A write updates these, Clear_ReadIDInfo empties them, and that change makes
' the next write allocate fresh arrays. Nearly every method ends quietly on any exception; only
' WriteData's inner block reports one.
Imports Nyukin_DeIn.SFrm_NyukinMain.NSD_PG_Text_DenpyoInfo
Imports SyneLin

Partial Public Class SFrm_NyukinMain
    Inherits System.Windows.Forms.Form

#Region "メンバー変数"

#End Region


#Region "ヘルプリスト表示"
    ''' <summary>
    ''' リスト表示
    ''' </summary>
    ''' <param name="BlnRef_SelectData">データが選択された時true</param>
    ''' <remarks></remarks>
    Private Sub Btn_HelpList_Click_Sub(Optional ByRef BlnRef_SelectData As Boolean = False)
        ' Shows the search list dialog for this form's table. On OK, the selected keys are copied
        ' and the first hit is displayed. BlnRef_SelectData becomes True only when the whole OK
        ' path finishes; on cancel or an exception it keeps its incoming value.
        Try
            ' Using disposes the dialog once this block ends, so anything needed from it must be
            ' copied out before End Using.
            Using DFrm As New SFrm_HelpList
                With DFrm
                    .Title = StrCls_MyTableListName & "一覧"
                    .FileInfo = Cls_FileInfo

                    .SearchInfoNo = IntCls_SearchInfoNo

                    .UseKind = False

                    .FontSizeRate = SngCls_FontRate
                    .DataStyleFieldName = Mdl_Common.StrPub_Field_Name_DenpyouKind

                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                        ' Array.Clone makes a new (shallow) array, so the form keeps its own key
                        ' list after the dialog is disposed.
                        Cls_SearchKeyList = CType(.SearchKeyList.Clone, NSDDataFile.NSD_DATA_SearchKeyInfo())

                        With NUD_DispData
                            ' The maximum-count label is set from the number of selected keys
                            ' before any record is shown.
                            SetLbl_MaxDataCount(Cls_SearchKeyList.Length)
                            ' Assigning 1 when the counter already holds 1 is no change, so the
                            ' first record is displayed directly here. In the other case the
                            ' display is left to what reacts to the counter moving to 1.
                            If .Value = 1 Then
                                Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_First, 0, -1)
                            Else
                                .Value = 1
                            End If
                            ' With exactly one hit, focus goes to the slip number textbox. With
                            ' several hits focus is left where it is, so the user can page through
                            ' them.
                            If Cls_SearchKeyList IsNot Nothing AndAlso Cls_SearchKeyList.Length = 1 Then
                                If Cls_TextBox_JDenpyouNo IsNot Nothing Then
                                    Cls_TextBox_JDenpyouNo.Focus()
                                End If
                            End If
                        End With

                        BlnRef_SelectData = True
                    End If
                End With
            End Using
        Catch ex As Exception

        End Try
    End Sub
#End Region


#Region "ヘルプリストコントロール制御"
    ''' <summary>
    ''' サブフォーム終了処理
    ''' </summary>
    ''' <param name="sender">メッセージ送信オブジェクト</param>
    ''' <remarks>半角全角切替テキストボックスで使用</remarks>
    Private Sub SubFormClose(ByVal sender As Object)
        ' Runs when a calendar sub-form closes. Only a dialog whose Tag holds a month calendar is
        ' rebuilt: the old form and calendar are disposed and a new Dialog_Calender takes their
        ' place, so the next open starts from a fresh form. A sender that is not an NSDTextBox
        ' fails the cast and the exception is swallowed.
        Try
            Dim Ctrl_Sender As NSDTextBox
            Ctrl_Sender = CType(sender, NSDTextBox)

            If Ctrl_Sender.SetDialogForm IsNot Nothing Then
                If Ctrl_Sender.SetDialogForm.Tag IsNot Nothing Then
                    If TypeOf Ctrl_Sender.SetDialogForm.Tag Is NSDCalendar.NSDMonthCalendar Then
                        Dispose_SubForm(CType(sender, NSDTextBox))
                        ' Dispose_SubForm has just set SetDialogForm to Nothing, so a new dialog
                        ' must be created before the Tag can be set.
                        Ctrl_Sender.SetDialogForm = New Dialog_Calender
                        ' Putting the calendar back into Tag keeps the type check above, and in
                        ' Dispose_SubForm, working on later closes.
                        Ctrl_Sender.SetDialogForm.Tag = CType(Ctrl_Sender.SetDialogForm, Dialog_Calender).Month_Calender
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' サブフォーム破棄
    ''' </summary>
    ''' <param name="ClsRef_TextBox">テキストボックス</param>
    ''' <remarks></remarks>
    Private Sub Dispose_SubForm(ByRef ClsRef_TextBox As NSDTextBox)
        ' The month calendar held in Tag is disposed and detached first, then the form itself. A
        ' Tag of any other type is left on the form, which is still disposed.
        Try
            With ClsRef_TextBox
                If .SetDialogForm IsNot Nothing Then
                    If .SetDialogForm.Tag IsNot Nothing Then
                        If TypeOf ClsRef_TextBox.SetDialogForm.Tag Is NSDCalendar.NSDMonthCalendar Then
                            With CType(.SetDialogForm.Tag, Global.SyneLin.NSDCalendar.NSDMonthCalendar)
                                .Dispose()
                            End With
                            .SetDialogForm.Tag = Nothing
                        End If
                    End If
                    ' This runs whenever a dialog form exists, whatever its Tag holds.
                    .SetDialogForm.Dispose()
                    ' Setting the textbox's reference to Nothing is what makes SubFormClose's null
                    ' check treat the textbox as having no sub-form.
                    .SetDialogForm = Nothing
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "共通ヘルプリストイベント制御"
    ''' <summary>
    ''' Handles a list dialog's result. On OK it fills Cls_InpuCommon from the dialog and from the
    ''' textbox that opened it, then lets SetData_AnyCtrl load the chosen record into the controls.
    ''' Cancel changes nothing. In both cases the dialog's Caller reference is cleared afterwards,
    ''' unless an exception skips that step.
    ''' </summary>
    Private Sub HelpListResultEvent(ByVal sender As Object, ByVal e As SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE)
        Try
            Select Case e
                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_OK
                    ' This default only remains if the lines below throw before TableNo is read
                    ' from the dialog.
                    Dim TableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_ServerKanri
                    Dim StyleNo As Integer = 0
                    Dim RecodeNo As Long = 0
                    Dim IndexNo As Integer = 0
                    With CType(sender, SFrm_HelpList)
                        TableNo = CType(.TableNo, NSDSystemTable.TableNo)

                        ' MainTableNo is the list's own table unless a link source is set
                        ' (anything other than -1). For example, with TableNo A and
                        ' LinkSourceTableNo B, MainTableNo becomes B while SetData_AnyCtrl still
                        ' receives A.
                        Cls_InpuCommon.MainTableNo = TableNo

                        If .LinkSourceTableNo <> -1 Then
                            Cls_InpuCommon.MainTableNo = CType(.LinkSourceTableNo, NSDSystemTable.TableNo)
                        End If

                        ' Only the first selected key is used. An empty key list throws here,
                        ' which skips every step below, including clearing Caller.
                        RecodeNo = .SearchKeyList(0).Int64_RecodeNo
                        IndexNo = CType(.Caller, NSDTextBox).IndexNo
                        StyleNo = CType(.Caller, NSDTextBox).StyleNo
                        ' A caller style of -1 is passed on as 0.
                        If StyleNo = -1 Then StyleNo = 0

                        Cls_InpuCommon.OneDenpyouCtrlInfo = CType(CType(.Caller, NSDTextBox).ParentInfo, NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

                        ' StdIndex is only replaced when the caller carries table info; otherwise
                        ' the value from an earlier call stays in Cls_InpuCommon.
                        If CType(.Caller, NSDTextBox).TableInfo IsNot Nothing Then
                            Dim TableInfo As NSD_PG_CtrlInfo.NSD_PG_TableInfo
                            TableInfo = CType(CType(.Caller, NSDTextBox).TableInfo, NSD_PG_CtrlInfo.NSD_PG_TableInfo)

                            Cls_InpuCommon.StdIndex = TableInfo.StdIndex

                        End If
                    End With
                    Cls_InpuCommon.SetData_AnyCtrl(RecodeNo, CInt(TableNo), StyleNo, IndexNo, -1)
                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_Cancel
            End Select
            ' Drops the dialog's reference to the calling textbox once the result has been
            ' handled.
            CType(sender, SFrm_HelpList).Caller = Nothing
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "コントロール値変更時処理"
    ''' <summary>
    ''' コントロール値を変更した時の処理
    ''' </summary>
    ''' <param name="ClsRef_DInfo">伝票情報（テキストボックスコントロール）</param>
    ''' <param name="IntVal_ChangeNo">変更されるコントロールのインデックス</param>
    ''' <param name="StrVal_ChangeValue">変更値</param>
    ''' <remarks></remarks>
    Private Sub ChangeCtrlConditions(ByRef ClsRef_DInfo As SFrm_NyukinMain.NSD_PG_Text_DenpyoInfo, ByVal IntVal_ChangeNo As Integer, ByVal StrVal_ChangeValue As String)
        ' Sets one control in the slip's control list from a string. A textbox receives the text
        ' and then goes through the same lost-focus routine as typed input. A checkbox receives
        ' the string converted by NSD_CalcInfo.CBoolean. Any other control type is ignored, and an
        ' index outside the list throws and is swallowed.
        Try
            If TypeOf ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo) Is NSDTextBox Then
                Dim Ctrl_TextBox As NSDTextBox
                Ctrl_TextBox = CType(ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo), NSDTextBox)
                Ctrl_TextBox.SetTextBox.Text = StrVal_ChangeValue
                ' Running the lost-focus routine means a value set by code gets the same follow-up
                ' processing as one the user leaves.
                TextBox_LostFocus_Sub(Ctrl_TextBox)
            ElseIf TypeOf ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo) Is NSDCheckBox Then
                Dim DCalc As New NSDClass.NSD_CalcInfo
                Dim Ctrl_CheckBox As NSDCheckBox
                Ctrl_CheckBox = CType(ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo), NSDCheckBox)
                Ctrl_CheckBox.SetCheckBox.Checked = DCalc.CBoolean(StrVal_ChangeValue)
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "自動計算情報設定"
    ''' <summary>
    ''' ヘッダー自動計算情報を初期化する場合
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票種類情報</param>
    ''' <param name="IntVal_MaxIndex">自動計算列数</param>
    ''' <remarks></remarks>
    Private Sub Init_Calc_HeaderInfo(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_MaxIndex As Integer)
        ' ReDim uses IntVal_MaxIndex as the upper bound, so it creates IntVal_MaxIndex + 1 slots;
        ' for example, 2 gives slots 0, 1 and 2. Any earlier calculation info is discarded. This
        ' must run before the two setters below, because they index into this array.
        Try
            ReDim ClsRef_DKind.Cls_HeaderClacInfo(IntVal_MaxIndex)
            '計算情報クラスインスタンス
            For i As Integer = 0 To IntVal_MaxIndex
                ClsRef_DKind.Cls_HeaderClacInfo(i) = New NSD_DenpyoDataInfo.NSD_DenpyouCalcInfo
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 自動計算（合計）情報を設定する場合
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票種類情報</param>
    ''' <param name="IntVal_Style">計算情報styleインデックス</param>
    ''' <param name="ClsRef_TextBox">セットするテキストボックス情報</param>
    ''' <remarks></remarks>
    Private Sub Init_Calc_SetHeaderTotalTextInfo(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                                 ByVal IntVal_Style As Integer, _
                                                 ByRef ClsRef_TextBox As NSDTextBox)
        Try
            ' Marks the textbox as the total target for calculation slot IntVal_Style. A slot
            ' outside the array, or one not yet created, throws and is swallowed.
            ClsRef_DKind.Cls_HeaderClacInfo(IntVal_Style).Cls_TotalText = ClsRef_TextBox
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 自動計算情報を設定する場合
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票種類情報</param>
    ''' <param name="IntVal_Style">計算情報styleインデックス</param>
    ''' <param name="ClsRef_TextBox">セットするテキストボックス情報</param>
    ''' <remarks></remarks>
    Private Sub Init_Calc_SetHeaderAddItemTextInfo(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                                 ByVal IntVal_Style As Integer, _
                                                 ByRef ClsRef_TextBox As NSDTextBox)
        Try
            ' Registers one textbox as an input of calculation slot IntVal_Style; each
            ' contributing textbox needs its own call.
            ClsRef_DKind.Cls_HeaderClacInfo(IntVal_Style).AddCalcItem(ClsRef_TextBox)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "登録処理"
    Private Sub Btn_Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Write.Click
        Try
            ' The button only delegates to WriteData, which handles its own messages.
            WriteData()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 登録
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub WriteData()
        ' Writes the current slip in stages, and any stage can stop it with a message. The stages
        ' are: change detection, required header fields, compaction of detail rows, required
        ' detail fields, optional confirmation, then building the write descriptor. After a
        ' successful write the stored record numbers are refreshed and the form either starts a
        ' new slip or updates the edit-kind label.
        Try
            ' A slip kind of zero or below means no kind is selected, so nothing is written.
            If IntCls_DenpyouKind <= 0 Then Exit Sub                'エラー防止

            With Cls_NowDenpyouKind
                Try
                    ' This data type number selects the table definitions used by every lookup
                    ' below and by the write itself.
                    Dim IntLocal_DataTypeNo As Integer = GetDataTypeNo(Cls_NowDenpyouKind)
                    Dim TableNo_Head As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
                    Dim TableNo_Meisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

                    ' The deposit slip kind always uses the deposit tables. Other kinds pick the
                    ' table pair from their receivable style, and an unmatched style leaves both
                    ' tables as Tbl_Unknown.
                    Select Case Cls_NowDenpyouKind.Int_Kind
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_NyukinDenpyou
                            TableNo_Head = NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                            TableNo_Meisai = NSDSystemTable.TableNo.Tbl_NyukinMeisai
                        Case Else
                            Select Case Cls_NowDenpyouKind.Int_SaikenStyle
                                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                    TableNo_Head = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                                    TableNo_Meisai = NSDSystemTable.TableNo.Tbl_UriageMeisai
                                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                                    TableNo_Head = NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                                    TableNo_Meisai = NSDSystemTable.TableNo.Tbl_NyukinMeisai
                                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                                    TableNo_Head = NSDSystemTable.TableNo.Tbl_SiireDenpyou
                                    TableNo_Meisai = NSDSystemTable.TableNo.Tbl_SiireMeisai
                                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                                    TableNo_Head = NSDSystemTable.TableNo.Tbl_SiharaiDenpyou
                                    TableNo_Meisai = NSDSystemTable.TableNo.Tbl_SiharaiMeisai
                            End Select
                    End Select

                    Dim BlnLocal_Mod As Boolean                 'データ変更フラグ
                    Dim IntLocal_Loop As Integer                'ループ用
                    Dim IntLocal_Loop1 As Integer               'ループ用
                    BlnLocal_Mod = False
                    ' The scan stops at the first changed textbox. Checkboxes are only scanned
                    ' when no textbox changed and a checkbox array exists.
                    For IntLocal_Loop = 0 To .Cls_TextBox.Length - 1
                        BlnLocal_Mod = Is_ChangeInputData(.Cls_TextBox(IntLocal_Loop))
                        If BlnLocal_Mod = True Then Exit For
                    Next
                    If BlnLocal_Mod = False AndAlso .Cls_CheckBox IsNot Nothing Then
                        For IntLocal_Loop1 = 0 To .Cls_CheckBox.Length - 1
                            BlnLocal_Mod = Is_ChangeInputData(.Cls_CheckBox(IntLocal_Loop1))
                            If BlnLocal_Mod = True Then Exit For
                        Next
                    End If
                    ' Nothing to write: the write button is disabled until something changes.
                    If BlnLocal_Mod = False Then
                        NSDMsgBox("入力データが無いか、データの変更が行われていません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
                        SetEnabled_WriteButton(False)
                        Exit Sub
                    End If

                    Dim IntLocal_MeisaiCount As Integer                                         '明細件数（取得）
                    Dim IntLocal_Meisai_Index As Integer                                        '明細（見出し）インデックス
                    Dim IntLocal_Meisai_FieldCount As Integer                                   '明細フィールド件数（取得）
                    Dim IntLocal_Meisai_FieldTextBoxCount As Integer                            '明細（見出し）テキストボックス情報件数（取得）
                    IntLocal_MeisaiCount = 0

                    ' For the header table, two counts are read: one over all fields and one over
                    ' textbox fields only. The textbox count is also where the detail textboxes
                    ' begin inside Cls_TextBox.
                    IntLocal_Meisai_FieldCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Head, IntLocal_DataTypeNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                    IntLocal_Meisai_FieldTextBoxCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Head, IntLocal_DataTypeNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

                    '明細項目の必須チェック
                    For IntLocal_Loop = 0 To IntLocal_Meisai_FieldCount
                        ' Header item i of the table definition is paired with Cls_TextBox(i). The
                        ' loop runs from 0 to the returned count inclusive, so that count is used
                        ' as the last index.
                        Dim TableInfo As NSDSystemTableWrite.NSDTableItemInputInfo_Entry
                        TableInfo = ClsPub_SystemTableWrite.TableInfo(TableNo_Head, IntLocal_DataTypeNo).Items(IntLocal_Loop)
                        ' Items marked ON or FixON are required. Combo-value items need a
                        ' selection, where SelectedIndex -1 means none; a textbox without a combo
                        ' is not checked. All other required items need non-empty text. The first
                        ' failure shows a message, focuses the control and cancels the write.
                        Select Case TableInfo.Int_NecessaryInput
                            Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_ON, NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixON
                                If (TableInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then
                                    If .Cls_TextBox(IntLocal_Loop).SetComboBox IsNot Nothing Then
                                        If .Cls_TextBox(IntLocal_Loop).SetComboBox.SelectedIndex = -1 Then
                                            NSDMsgBox("「" & TableInfo.Str_Name & "」を選択してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
                                            .Cls_TextBox(IntLocal_Loop).SetComboBox.Focus()
                                            Exit Sub
                                        End If
                                    End If
                                Else
                                    If String.IsNullOrEmpty(.Cls_TextBox(IntLocal_Loop).SetTextBox.Text) = True Then
                                        NSDMsgBox("「" & TableInfo.Str_Name & "」を入力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
                                        .Cls_TextBox(IntLocal_Loop).SetTextBox.Focus()
                                        Exit Sub
                                    End If
                                End If
                        End Select
                    Next
                    Dim IntLocal_Meisai_FieldTextBoxCount2 As Integer
                    ' This detail textbox count is the width of one detail row inside Cls_TextBox.
                    IntLocal_Meisai_FieldTextBoxCount2 = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TableNo_Meisai, IntLocal_DataTypeNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

                    Dim IntLocal_MeisaiIndexFlg() As Boolean                                     '明細有り無し
                    ' There is one flag for each possible detail row, set when any textbox in that
                    ' row has text.
                    ReDim IntLocal_MeisaiIndexFlg(0 To Me.IntCls_MaxMeisaiCount - 1)              '明細件数

                    ' Each textbox after the header block maps to row Fix((i - header count) / row
                    ' width). For example, with 10 header boxes and a row width of 5, index 23
                    ' gives 13 / 5 = 2.6, which truncates to row 2.
                    For IntLocal_Loop = IntLocal_Meisai_FieldTextBoxCount To .Cls_TextBox.Length - 1
                        With .Cls_TextBox(IntLocal_Loop)
                            If .SetTextBox IsNot Nothing Then
                                If String.IsNullOrEmpty(.SetTextBox.Text) = False Then
                                    '入力有り
                                    IntLocal_Meisai_Index = CInt(Fix((IntLocal_Loop - IntLocal_Meisai_FieldTextBoxCount) / IntLocal_Meisai_FieldTextBoxCount2))
                                    IntLocal_MeisaiIndexFlg(IntLocal_Meisai_Index) = True
                                End If
                            End If
                        End With
                    Next
                    For IntLocal_Loop = 0 To IntLocal_MeisaiIndexFlg.Length - 1
                        If IntLocal_MeisaiIndexFlg(IntLocal_Loop) = True Then IntLocal_MeisaiCount = IntLocal_MeisaiCount + 1
                    Next

                    ' A slip with no filled detail row is refused.
                    If IntLocal_MeisaiCount = 0 Then
                        NSDMsgBox("明細行を入力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
                        Exit Sub
                    End If
                    Dim IntLocal_DelFromIndex As Integer                                    '削除開始ボックスインデックス
                    Dim IntLocal_DelToIndex As Integer                                      '削除終了ボックスインデックス
                    ' Moves filled rows up so that rows 0 to count-1 are the filled ones. For
                    ' example, flags [T, F, T] with a count of 2: row 1 is empty, so row 2's text
                    ' moves into row 1, the flags become [T, T, F], and the last row is cleared.
                    ' The While loop ends because the remaining true flags keep shifting forward.
                    For IntLocal_Loop = 0 To IntLocal_MeisaiCount - 1                           '入力されている明細数分

                        Do While IntLocal_MeisaiIndexFlg(IntLocal_Loop) = False
                            '明細なし→以降のデータが存在する場合詰める処理
                            IntLocal_DelFromIndex = IntLocal_Meisai_FieldTextBoxCount + (IntLocal_Meisai_FieldTextBoxCount2 * IntLocal_Loop)
                            IntLocal_DelToIndex = .Cls_TextBox.Length - 1 - IntLocal_Meisai_FieldTextBoxCount2
                            For IntLocal_Loop1 = IntLocal_DelFromIndex To IntLocal_DelToIndex
                                .Cls_TextBox(IntLocal_Loop1).SetTextBox.Text = .Cls_TextBox(IntLocal_Loop1 + IntLocal_Meisai_FieldTextBoxCount2).SetTextBox.Text
                            Next
                            For IntLocal_Loop1 = IntLocal_Loop To IntLocal_MeisaiIndexFlg.Length - 2      '存在フラグを前へ移動
                                IntLocal_MeisaiIndexFlg(IntLocal_Loop1) = IntLocal_MeisaiIndexFlg(IntLocal_Loop1 + 1)
                            Next
                            ' One row has been removed, so the last row position is now empty.
                            IntLocal_MeisaiIndexFlg(IntLocal_MeisaiIndexFlg.Length - 1) = False

                            '最終明細行は全てクリアする処理
                            '表示結果から求められる最終入力明細行を１件分削除
                            ClearAllDenpyouCtrl(Cls_NowDenpyouKind, IntLocal_MeisaiIndexFlg.Length - 1)
                            SetFixData(Cls_NowDenpyouKind, IntLocal_MeisaiIndexFlg.Length - 1)      '固定情報表示
                        Loop
                    Next
                    '明細行の必須チェック
                    For IntLocal_Loop = 0 To IntLocal_MeisaiCount - 1                           '入力されている明細数分
                        Dim IntLocal_StartNo As Integer = 0
                        Dim IntLocal_EndNo As Integer = 0
                        ' GetStartEndNo gives the textbox index range of detail row IntLocal_Loop.
                        ' The counter below pairs each textbox in that range, in order, with
                        ' detail table items from 0 upward.
                        Call GetStartEndNo(NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox, Cls_NowDenpyouKind, IntLocal_Loop, IntLocal_StartNo, IntLocal_EndNo)
                        Dim IntLocal_Meisai_DataTableCount As Integer = 0
                        For IntLocal_Loop1 = IntLocal_StartNo To IntLocal_EndNo
                            Dim TableInfo As NSDSystemTableWrite.NSDTableItemInputInfo_Entry
                            TableInfo = ClsPub_SystemTableWrite.TableInfo(TableNo_Meisai, IntLocal_DataTypeNo).Items(IntLocal_Meisai_DataTableCount)
                            Select Case TableInfo.Int_NecessaryInput
                                Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_ON, NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixON
                                    If (TableInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then
                                        If .Cls_TextBox(IntLocal_Loop1).SetComboBox IsNot Nothing Then
                                            If .Cls_TextBox(IntLocal_Loop1).SetComboBox.SelectedIndex = -1 Then
                                                NSDMsgBox("「" & TableInfo.Str_Name & "」を選択してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
                                                .Cls_TextBox(IntLocal_Loop1).SetComboBox.Focus()
                                                Exit Sub
                                            End If
                                        End If
                                    Else
                                        If String.IsNullOrEmpty(.Cls_TextBox(IntLocal_Loop1).SetTextBox.Text) = True Then
                                            NSDMsgBox("「" & TableInfo.Str_Name & "」を入力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
                                            .Cls_TextBox(IntLocal_Loop1).SetTextBox.Focus()
                                            Exit Sub
                                        End If
                                    End If
                            End Select
                            IntLocal_Meisai_DataTableCount = IntLocal_Meisai_DataTableCount + 1
                        Next
                    Next

                    ' Confirmation is asked only when the system setting requests it; answering No
                    ' cancels the write.
                    If ClsPub_PgInfo.Cls_SystemInfo.Bln_BeforeWriteMsg = True Then
                        If NSDMsgBox("登録します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    End If

                    Dim ObjLocal_HeaderWriteData As Object = Nothing                            '書き込み用データ（ヘッダー）
                    Dim ObjLocal_MeisaiWriteData() As Object = Nothing                         '書き込み用データ（明細）
                    ' Control values are copied into the shared header and detail buffers. The
                    ' header buffer object itself is written, while only the first
                    ' IntLocal_MeisaiCount detail buffers are taken.
                    SetControlToBuff_NyukinDenpyou(ClsPub_NyukinDenpyou_Header_FileData, ClsPub_NyukinDenpyou_Meisai_FileData)
                    ObjLocal_HeaderWriteData = ClsPub_NyukinDenpyou_Header_FileData         'ヘッダー入力情報
                    ReDim ObjLocal_MeisaiWriteData(0 To IntLocal_MeisaiCount - 1)           '明細入力情報コピー
                    For IntLocal_Loop = 0 To ObjLocal_MeisaiWriteData.Length - 1
                        ' Row numbers are renumbered from 1 after compaction, so three rows get
                        ' "1", "2" and "3".
                        ClsPub_NyukinDenpyou_Meisai_FileData(IntLocal_Loop).Str_GyouNo = (IntLocal_Loop + 1).ToString
                        ObjLocal_MeisaiWriteData(IntLocal_Loop) = ClsPub_NyukinDenpyou_Meisai_FileData(IntLocal_Loop)
                    Next

                    ' The error state is reset before the write, so ErrNo afterwards describes
                    ' this write only.
                    ClsPub_DataFile.NOTSET_ERR_SUCCESS = True
                    ClsPub_DataFile.ErrNo = NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_SUCCESS
                    Dim DataStyInfo As New NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO
                    With DataStyInfo
                        ReDim .Cls_HeaerData(0)
                        .Cls_HeaerData(0) = ObjLocal_HeaderWriteData

                        ReDim .Int64_HeaderRecodeNo(0)
                        .Int64_HeaderRecodeNo(0) = IntCls64_ReadDataID

                        ReDim .Int_HeaderFileNo(0)
                        .Int_HeaderFileNo(0) = Cls_NowDenpyouKind.Int_HeaderFileNo

                        .Int_DataStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
                        .Str_DenpyouNoField = StrPub_Field_Name_JisyaDenpyouNo
                        .Str_HeaderMeisaiId_Field = StrPub_Field_Name_DenpyouMeisaiID

                        .Int_DenpyouNoStyle = Cls_DenpyouNoInfo.Int_DenpyoNoStyle
                        .Str_DenpyouNoStyleYMField = Cls_DenpyouNoInfo.GetYmdFieldName

                        ' A single-entry zero array is used unless change counts were kept from an
                        ' earlier read or write; if they were, a copy of them replaces it.
                        ReDim .Int32_HeaderChangeCount(0)
                        If IntCls32_HeaderChangeCount IsNot Nothing Then
                            .Int32_HeaderChangeCount = CType(IntCls32_HeaderChangeCount.Clone, Integer())
                        End If

                        ReDim .Cls_MeisaiData(ObjLocal_MeisaiWriteData.Length - 1)
                        For IntLocal_Loop = 0 To ObjLocal_MeisaiWriteData.Length - 1
                            .Cls_MeisaiData(IntLocal_Loop) = ObjLocal_MeisaiWriteData(IntLocal_Loop)
                        Next

                        ' When no detail record numbers are stored yet, an array of
                        ' IntCls_MaxMeisaiCount default entries is created. This lets the copy
                        ' below fill every row slot, not just the entered rows.
                        If IntCls64_ReadMeisaiDataID Is Nothing Then
                            ReDim IntCls64_ReadMeisaiDataID(0 To Me.IntCls_MaxMeisaiCount - 1)
                        End If

                        ReDim .Int64_MeisaiRecodeNo(0 To Me.IntCls_MaxMeisaiCount - 1)
                        For IntLocal_Loop = 0 To .Int64_MeisaiRecodeNo.Length - 1
                            .Int64_MeisaiRecodeNo(IntLocal_Loop) = IntCls64_ReadMeisaiDataID(IntLocal_Loop)
                        Next
                        If IntCls32_MeisaiChangeCount IsNot Nothing Then
                            .Int32_MeisaiChangeCount = CType(IntCls32_MeisaiChangeCount.Clone, Integer())
                        End If

                        ReDim .Int_MeisaiFileNo(0)
                        .Int_MeisaiFileNo(0) = Cls_NowDenpyouKind.Int_MeisaiFileNo

                        .Str_MeisaiHeaderId_Field = StrPub_Field_Name_DenpyouAtamagakiID

                        .Int_HeaderMeisaiLinkStyle = NSDDataFile.NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID

                    End With

                    ' On success the descriptor is read back for the header record number, the
                    ' detail record numbers and the slip number.
                    If ClsPub_DataFile.Write_DenpyouFile(DataStyInfo, IntLocal_DataTypeNo) = True Then
                        '登録成功

                        Dim StrLocal_HeaderNo As String = Nothing

                        With DataStyInfo

                            ' The slip number is read by reflection from the header object's
                            ' public field named by Str_DenpyouNoField.
                            StrLocal_HeaderNo = CType(.Cls_HeaerData(0).GetType.GetField(.Str_DenpyouNoField).GetValue(.Cls_HeaerData(0)), String)

                        End With
                        ' The record numbers just written are stored, so a following write from
                        ' this form refers to them.
                        IntCls64_ReadDataID = DataStyInfo.Int64_HeaderRecodeNo(0)
                        IntCls64_ReadMeisaiDataID = CType(DataStyInfo.Int64_MeisaiRecodeNo.Clone, Long())

                        Dim JDenpyouNoTitle As String = Nothing
                        ' Styles not listed leave the title as Nothing, so the message shows only
                        ' the colon and the number.
                        Select Case Cls_NowDenpyouKind.Int_SaikenStyle
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                                JDenpyouNoTitle = "自社伝票№"
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                                JDenpyouNoTitle = "伝票№"
                        End Select

                        NSDMsgBox("登録しました。" & vbCrLf & vbCrLf & JDenpyouNoTitle & "：" & StrLocal_HeaderNo, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
                        ' With the new-data-after-write setting on, a new slip starts only when
                        ' there is no search list or just one hit; while browsing several hits the
                        ' form stays on the record. With the setting off, the edit-kind label is
                        ' refreshed instead.
                        If ClsPub_PgInfo.Cls_SystemInfo.Bln_WriteAfterNewData = True Then
                            Dim Bln_Kakunin As Boolean = False
                            If Cls_SearchKeyList Is Nothing OrElse Cls_SearchKeyList.Length <= 1 Then
                                Bln_Kakunin = True
                            End If
                            If Bln_Kakunin = True Then
                                Call Btn_New_Click_Sub(False, True)
                            End If
                        Else
                            SetLbl_EditKind()
                        End If
                    Else
                        '登録失敗
                        Select Case ClsPub_DataFile.ErrNo
                            ' ERR_CHANGE_DATA means another client changed the data first;
                            ' ERR_DUPLICATION_DATA names the duplicated item from ErrItemInfo.
                            Case NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_CHANGE_DATA
                                NSDMsgBox("既に他のクライアントでデータが変更されています。" & vbCrLf & "データの変更を行う前に、再度データを呼び出してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                            Case NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_DUPLICATION_DATA
                                NSDMsgBox("同一の" & ClsPub_DataFile.ErrItemInfo & "が存在します。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                            Case Else
                                NSDMsgBox("登録に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                        End Select
                    End If
                Catch ex As Exception
                    ' Unlike the outer handler, this one shows the exception text to the user.
                    NSDMsgBox("登録に失敗しました。" & vbCrLf & ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                Finally

                End Try
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clearing these makes the next WriteData treat the slip as unread: it creates a fresh detail
    ''' record number array and a single zero header change count.
    ''' </summary>
    Private Sub Clear_ReadIDInfo()
        Try
            IntCls64_ReadDataID = Nothing
            IntCls64_ReadMeisaiDataID = Nothing
            IntCls32_HeaderChangeCount = Nothing
            IntCls32_MeisaiChangeCount = Nothing
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "終了処理"
    ''' <summary>
    ''' フォーカス取得時（ステータスバー表示用）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_End_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_End.GotFocus
        ' Shows in the status bar what the end button does while it has focus.
        Try
            ToolStripStatusLabel1.Text = "アプリケーションを終了します。"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_End_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_End.Click
        Try
            ' Closing the form ends the screen the same way as the window's close box.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
#End Region


End Class
