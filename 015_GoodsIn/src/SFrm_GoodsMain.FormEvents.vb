' Wires up the goods-in main form's search area and its keyboard and window events, and tears all
' of it down when the form closes. SetSearchKeyName reads the search definitions in Cls_FileInfo
' to fill the search-key combo box, the per-key field buffers and the search text box wrappers.
' FormClosed later detaches the handlers attached here and in the control tables and disposes the
' wrappers, so each AddHandler needs a matching RemoveHandler there. Function keys reach
' SFrm_Main_KeyDown_Sub twice over: through ProcessCmdKey before any control sees them, and
' through the form's KeyDown event. Most handlers swallow exceptions, so a failure part way leaves
' partially built state that the closing code has to tolerate.
Option Explicit On

Imports GoodsIn.Mdl_Msg
Imports GoodsIn.Mdl_Common
Imports GoodsIn.Mdl_Control
Imports GoodsIn.Mdl_BaseClass
Imports GoodsIn.Mdl_UserInfo
Imports GoodsIn.Mdl_MainStartUp
Imports GoodsIn.Mdl_SearchRun
Imports GoodsIn.Mdl_ReadMode
Imports GoodsIn.Mdl_DBTableName
Imports CYRIBEXConvertToBuffer.Mdl_ConvertToBuffer
Imports CYRIBEXConvertToBuffer.Mdl_NameControl
Imports CYRIBEXPermission.Mdl_Permission
Imports CYRIBEXFolder
Imports CYRIBEXDirectoryCheck.Mdl_FileDirectory
Imports CYRIBEXDataFile.Mdl_DataFileIO
Imports CYRIBEXDataFile.Mdl_FileCommon
Imports CYRIBEX_PG_CtrlInfo.Mdl_PG_CtrlInfo
Imports SyneLin

Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

#Region "Variables"
    '　ファイル情報


    'システムテーブル更新用クラス

    'コンボボックスグループクラス

    'ファンクションキーの定義

    'エンターなどで移動したときにテキストボックスを特定する

    'ヘルプコンボボックス表示用

    '   検索グループのテキストボックス配列

    '   検索グループの定義


    '伝票入力を呼び出したときtrueにする

    'フォームの再起動フラグ（trueのとき再起動します）

    'フォームの終了時にプログラムの位置を保存しない場合に設定する

    'フォームクロージング中フラグ

#End Region

#Region "InitSetFileInitInfo()"
    '　ファイル情報より必要な設定（ヘルプ用テーブル情報、検索コンボボックス設定）
    Private Sub SetSearchKeyName()
        ' Builds three related structures from Cls_FileInfo.SearchInfo: the combo items that name
        ' the search keys, one field buffer per key, and a shared set of search text boxes sized
        ' to the key with the most fields.
        Dim And_I As Integer
        Dim And_J As Integer
        Dim Int_MaxField As Integer

        Try
            'クリア
            Me.Cmb_SearchKeyName.Items.Clear()
            ' Returning early when SearchInfo is Nothing also skips the field buffers and text
            ' boxes, so Cls_SearchFieldInfo and Cls_SearchTextBox stay as they were.
            With Cls_FileInfo

                If .SearchInfo Is Nothing Then
                    Exit Sub
                End If

                '---------------------------------------------------
                'ヘルプコンボボックスを作成
                '---------------------------------------------------
                For And_I = 0 To .SearchInfo.Length - 1
                    'キーを表示するかを調べる
                    If (.SearchInfo(And_I).SearchHelpDispInfo.DispListStyle(0) And 1) <> 0 Then
                        '表示するので追加
                        ReDim Preserve Cls_HelpComboBoxList(And_I)
                        ' The array is redimensioned to the SearchInfo index, not to a running
                        ' count, so hidden keys leave Nothing slots; with keys 0 and 2 shown and
                        ' key 1 hidden, the array has three elements and element 1 is Nothing,
                        ' which is why FormClosed checks each element.
                        Cls_HelpComboBoxList(And_I) = New CYRIBEXSearchDataInfo.NSD_HelpSelsectDispInfo
                        Cls_HelpComboBoxList(And_I).Cls_SearchDataNameInfo = .SearchInfo(And_I)
                        Cls_HelpComboBoxList(And_I).Name = CStr(Cls_HelpComboBoxList(And_I).Cls_SearchDataNameInfo.Name.Clone)
                        ' Int_Index keeps the position in SearchInfo, so a combo item can be
                        ' mapped back to its search definition even though hidden keys make combo
                        ' positions and SearchInfo positions differ.
                        Cls_HelpComboBoxList(And_I).Int_Index = And_I
                        Me.Cmb_SearchKeyName.Items.Add(Cls_HelpComboBoxList(And_I))
                    End If
                Next

                '検索キーの初期設定
                If Me.Cmb_SearchKeyName.Items.Count <> 0 Then
                    ' Selecting the first item raises SelectedIndexChanged on the combo, so any
                    ' handler on it runs now, before the search text boxes below exist.
                    Me.Cmb_SearchKeyName.SelectedIndex = 0
                End If

            End With

            '索引名の項目数だけ検索用テキストボックスを作る
            Int_MaxField = 0
            ' Unlike the combo list, the field buffers are built for every SearchInfo entry,
            ' whether or not its key is shown in the combo.
            Cls_SearchFieldInfo = Nothing
            With Cls_FileInfo
                ReDim Cls_SearchFieldInfo(.SearchInfo.Length - 1)

                For And_I = 0 To .SearchInfo.Length - 1
                    Cls_SearchFieldInfo(And_I) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                    ' Int_MaxField ends as the largest upper bound across all keys; keys with 2
                    ' and 4 fields give 1 and 3, so Int_MaxField becomes 3 and four search text
                    ' boxes are prepared below.
                    If Int_MaxField < .SearchInfo(And_I).FieldNames.Length - 1 Then
                        Int_MaxField = .SearchInfo(And_I).FieldNames.Length - 1
                    End If
                    ' Item is sized to the key's field count, so Item(n) lines up with
                    ' FieldNames(n) of the same key.
                    ReDim Preserve Cls_SearchFieldInfo(And_I).Item(.SearchInfo(And_I).FieldNames.Length - 1)

                    '検索キーの項目数だけコントロールを初期化（最初の検索がNULLになるのを防ぐため）
                    For And_J = 0 To .SearchInfo(And_I).FieldNames.Length - 1
                        Cls_SearchFieldInfo(And_I).Item(And_J) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELD_INFO
                        With Cls_SearchFieldInfo(And_I).Item(And_J)
                            .FieldName = CStr(Cls_FileInfo.SearchInfo(And_I).FieldNames(And_J).Clone)
                            .SearchData = Nothing
                        End With
                    Next

                Next

            End With


            'テキストボックスを配置
            ReDim Cls_SearchTextBox(Int_MaxField)

            'クラスの内容を表示
            For And_I = 0 To Cls_SearchTextBox.Length - 1

                '検索用キーテキストボックスを追加
                Cls_SearchTextBox(And_I) = New NSDTextBox()
                ' Only slots 0 to 4 are bound to the designer's Txt_Search01 to Txt_Search05
                ' boxes, so a key with more than five fields has no box for the extra slots.
                Select Case And_I
                    Case 0
                        Cls_SearchTextBox(And_I).SetTextBox = Txt_Search01
                    Case 1
                        Cls_SearchTextBox(And_I).SetTextBox = Txt_Search02
                    Case 2
                        Cls_SearchTextBox(And_I).SetTextBox = Txt_Search03
                    Case 3
                        Cls_SearchTextBox(And_I).SetTextBox = Txt_Search04
                    Case 4
                        Cls_SearchTextBox(And_I).SetTextBox = Txt_Search05

                End Select

                'テキストボックスを一旦不可視にする -> 必要な場所ではフォームロードで可視にするので（配置をコントロールならそこでやってもいい）
                Select Case And_I
                    ' Slot 0 keeps its current visibility and every other slot is hidden here, so
                    ' only the boxes that the selected key needs are shown again later.
                    Case 0
                    Case Else
                        Cls_SearchTextBox(And_I).SetTextBox.Visible = False
                End Select

                '連動するコントロールをセットする
                Cls_SearchTextBox(And_I).AddLabelCtrl(Me.GB_Search, False)

                'テキストボックスプロパティー設定
                With Cls_SearchTextBox(And_I)
                    '入力制限設定
                    .InputString = CYRIBEXTextBox.INPUT_STRING.ALL

                    '取得時に値を選択状態にする
                    .GotFocusSelectedText = True

                    ' Focus-driven colour and label changes rely on the label linked through
                    ' AddLabelCtrl just above, which is why the group box link is set before these
                    ' properties.
                    .BackColorChange = True     'フォーカスが変わるとBackColorが変わるか？
                    .LabelColorChange = True    'フォーカスが変わるとTextがBold/Colorが変わるか？

                    '設定ステータスバーを設定
                    .SetToolStripStatusLabel = Me.ToolStripStatusLabel1
                    .SetToolStripStatusLabel2 = Me.ToolStripStatusLabel2

                    .InputTextChangeWidth = False

                    ' The input text size comes from the client display settings in ClsPub_PgInfo,
                    ' so every search box follows the same configured size.
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize

                End With

                'キー関連イベントのハンドラーを追加
                AddHandler Cls_SearchTextBox(And_I).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                ' These two handlers are removed again in FormClosed; a new handler added here
                ' needs a matching RemoveHandler there.
                AddHandler Cls_SearchTextBox(And_I).SetTextBox.PreviewKeyDown, AddressOf Txt_SearchTextBox_PreviewKeyDown

                'データセット
                InitControl_TextBox_SetStdInfo(Cls_SearchTextBox(And_I))

            Next

        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "SetImageList()"
    ''' <summary>
    ''' Clears the image list and reloads it; an exception while loading is caught and ignored, so
    ''' the list keeps whatever was added before the failure.
    ''' </summary>
    Private Sub SetImageList()

        Try
            With Me.ImageList1.Images
                'クリア
                .Clear()
                'イメージリストに読み込むデータ
                .Add(Image.FromFile(""))

            End With

        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Form_Move()"
    ''' <summary>
    ''' Forcing a repaint after a move raises Paint again, so the menu underline drawn by
    ''' SFrm_Main_Paint is redrawn.
    ''' </summary>
    Private Sub SFrm_Main_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        Try
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Form_ResizeEnd()"
    ''' <summary>
    ''' Repaints once the user finishes resizing, not on every intermediate size, so the custom menu
    ''' drawing is refreshed without repainting continuously.
    ''' </summary>
    Private Sub SFrm_Main_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Try
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Form_Paint()"
    ''' <summary>
    ''' PaintMenuUnderLine draws through the form's PaintEventArgs, so the underline exists only as
    ''' long as repaints keep calling it; Move and ResizeEnd force those repaints.
    ''' </summary>
    Private Sub SFrm_Main_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            PaintMenuUnderLine(Me.MenuStrip1, e)
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Form_Closing()"
    Private Sub SFrm_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            ' The flag is true only while this handler runs; the Finally block resets it on every
            ' exit path, including the Exit Sub branches and a cancelled close.
            BlnCls_Form1_FormClosing = True
            ' The confirmation runs only when the form was not opened for slip input, the system
            ' setting Bln_PgEndMsg asks for it, and the close is not a restart; in every other
            ' case the close goes ahead without a prompt.
            If Not BlnCls_CallDenpyouInput Then
                'クロージング前にプログラムが終了しないケース
                If ClsPub_PgInfo.Cls_SystemInfo.Bln_PgEndMsg Then
                    If BlnCls_Restart Then
                        'プログラムの再起動の場合
                        Exit Sub
                    End If
                    '終了の確認メッセージ表示 -> 閉じない場合 -> プログラムを終わらない
                    If CYRIBEXMsgBox("プログラムを終了します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = DialogResult.No Then
                        ' Setting Cancel keeps the form open, so FormClosed does not run and none
                        ' of the teardown below happens.
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    '終了の確認メッセージを出さない場合

                End If

            Else
                '伝票入力を呼び出したとき
                Exit Sub
            End If

        Catch ex As Exception
        Finally
            BlnCls_Form1_FormClosing = False
        End Try

    End Sub
#End Region
#Region "Form_Closed()"
    Private Sub SFrm_Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim And_I As Integer
        Dim And_J As Integer
        Dim Cls_Combo As CYRIBEXClass.NSD_Combobox_Info
        Dim And_Cnt As Integer
        Dim Cls_DispLabel As CYRIBEXLabel
        Dim And_Ctrlcnt As Integer

        Dim Cls_Run As CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo
        Dim Cls_LinkInfo As CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo

        ' Teardown order matters: handlers are removed before the wrapper objects are disposed,
        ' and the search key and program settings are saved before the controls they read are
        ' released.
        Try
            '解放
            If Cls_KeyInfo IsNot Nothing Then
                ' Cls_KeyInfo is disposed first; SFrm_Main_KeyDown_Sub reads it for the write key,
                ' so no key handling may run after this point.
                Cls_KeyInfo.Dispose()
                Cls_KeyInfo = Nothing
            End If

            'クラス変数の解放
            If Cls_LastInputTextBox IsNot Nothing Then
                Cls_LastInputTextBox = Nothing
            End If

            'クラス変数の解放
            If Cls_LastInputTextBoxCheck IsNot Nothing Then
                For And_I = 0 To Cls_LastInputTextBoxCheck.Length - 1
                    Cls_LastInputTextBoxCheck(And_I) = Nothing
                Next
                Cls_LastInputTextBoxCheck = Nothing
            End If


            'グループボックス解放
            If Cls_CmbBoxList IsNot Nothing Then
                'イベントをはずす
                For And_Cnt = 0 To Cls_CmbBoxList.Count - 1
                    ' Each combo wrapper has its four event handlers removed before Dispose, so no
                    ' handler fires on a wrapper that is being disposed.
                    Cls_Combo = Cls_CmbBoxList.Item(And_Cnt)
                    With Cls_Combo
                        RemoveHandler Cls_Combo.Cls_Cmb.GotFocus, AddressOf Cmb_GotFocus
                        RemoveHandler Cls_Combo.Cls_Cmb.LostFocus, AddressOf Cmb_LostFocus
                        RemoveHandler Cls_Combo.Cls_Cmb.SelectedIndexChanged, AddressOf Cmb_SelectedIndexChanged
                        RemoveHandler Cls_Combo.Cls_Cmb.KeyDown, AddressOf Cmb_KeyDown

                        .Dispose()
                    End With
                    Cls_Combo = Nothing
                Next
                Cls_CmbBoxList.Clear()
                Cls_CmbBoxList = Nothing
            End If

            '今の検索キーを保存する
            If Me.Cmb_SearchKeyName.Items.Count <> 0 Then
                ' The selected index is stored per main table number in the client settings, and
                ' it must be stored before WriteProgramIni below for the choice to be saved with
                ' the other settings; it is -1 if nothing is selected.
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(CInt(Me.IntCls_MainTableNo)) = Me.Cmb_SearchKeyName.SelectedIndex
            End If

            'プログラム情報を書き込む
            If BlnCls_CallDenpyouInput = False _
            AndAlso BlnCls_WriteProgramIni_NotSave = False Then
                ' Settings are written only when the form was not opened for slip input and
                ' no-save was not requested; the restart path can set
                ' BlnCls_WriteProgramIni_NotSave so the form's position is not saved.
                WriteProgramIni(ClsPub_PgInfo, Nothing, Nothing, True)
            End If

            'ヘルプコンボボックスラベル解放
            If Cls_HelpLabelList IsNot Nothing Then
                ' Each help label is disposed before the list is cleared, because Clear only drops
                ' the references and does not dispose the labels.
                For And_Cnt = 0 To Cls_HelpLabelList.Count - 1
                    Cls_DispLabel = Cls_HelpLabelList.Item(And_Cnt)
                    Cls_DispLabel.Dispose()
                    Cls_DispLabel = Nothing
                Next
                Cls_HelpLabelList.Clear()
                Cls_HelpLabelList = Nothing
            End If

            '連動するコントロールをクリア
            SetHelpList(False)

            'フォーム情報を解放(ペイントイベントを参照するため次に移動) -> 解放
            SetOtherFormInfo(False)

            If Cls_InpuCommon IsNot Nothing Then
                Cls_InpuCommon.Dispose()
                Cls_InpuCommon = Nothing
            End If

            ' Only the references are cleared here; the search definitions that the entries point
            ' to still belong to Cls_FileInfo.
            If Cls_HelpComboBoxList IsNot Nothing Then
                For And_I = 0 To Cls_HelpComboBoxList.Length - 1
                    If Cls_HelpComboBoxList(And_I) IsNot Nothing Then
                        Cls_HelpComboBoxList(And_I).Cls_SearchDataNameInfo = Nothing
                        Cls_HelpComboBoxList(And_I) = Nothing
                    End If
                Next
                Cls_HelpComboBoxList = Nothing
            End If

            '検索用キーテキストボックスを解放
            If Cls_SearchTextBox IsNot Nothing Then
                ' Elements or SetTextBox values left as Nothing by a setup that stopped partway
                ' are skipped.
                For And_I = 0 To Cls_SearchTextBox.Length - 1
                    If Cls_SearchTextBox(And_I) IsNot Nothing Then
                        '   イベント解放
                        If Cls_SearchTextBox(And_I).SetTextBox IsNot Nothing Then
                            RemoveHandler Cls_SearchTextBox(And_I).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                            RemoveHandler Cls_SearchTextBox(And_I).SetTextBox.PreviewKeyDown, AddressOf Txt_SearchTextBox_PreviewKeyDown
                        End If

                        RemoveHandler Cls_SearchTextBox(And_I).Event_TextGotFocus, AddressOf Me.TextBox_GotFocus
                        RemoveHandler Cls_SearchTextBox(And_I).Event_TextLostFocus, AddressOf Me.TextBox_LostFocus

                        Cls_SearchTextBox(And_I).Dispose()
                        Cls_SearchTextBox(And_I) = Nothing
                    End If
                Next
                Cls_SearchTextBox = Nothing

            End If

            'フォームのコントロールオブジェクトを解放
            If Cls_MainCtrlInfo IsNot Nothing Then
                'テキスト
                For And_I = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                    ' Each table entry may be Nothing, and within it each text box slot may be
                    ' Nothing, so every level is checked before handlers are removed or objects
                    ' disposed.
                    If Cls_MainCtrlInfo.Cls_OneTableInfo(And_I) IsNot Nothing Then

                        With Cls_MainCtrlInfo.Cls_OneTableInfo(And_I)
                            If .Cls_TextBox IsNot Nothing Then
                                For And_Ctrlcnt = 0 To .Cls_TextBox.Length - 1
                                    If .Cls_TextBox(And_Ctrlcnt) IsNot Nothing Then
                                        If .Cls_TextBox(And_Ctrlcnt).SetTextBox IsNot Nothing Then
                                            RemoveHandler .Cls_TextBox(And_Ctrlcnt).Event_TextGotFocus, AddressOf Me.TextBox_GotFocus
                                            RemoveHandler .Cls_TextBox(And_Ctrlcnt).SetTextBox.KeyDown, AddressOf Me.TextBox_KeyDown
                                            RemoveHandler .Cls_TextBox(And_Ctrlcnt).Event_TextPreviewKeyDown, AddressOf Me.TextPreviewKeyDown
                                            RemoveHandler .Cls_TextBox(And_Ctrlcnt).Event_TextPreviewKeyDown, AddressOf Me.TextBox_PreviewKeyDown
                                            RemoveHandler .Cls_TextBox(And_Ctrlcnt).Event_TextLostFocus, AddressOf Me.TextBox_LostFocus

                                        End If
                                        If .Cls_TextBox(And_Ctrlcnt).SetButton IsNot Nothing Then
                                            RemoveHandler .Cls_TextBox(And_Ctrlcnt).Event_ButtonGotFocus, AddressOf Me.Button_GotFocus
                                            RemoveHandler .Cls_TextBox(And_Ctrlcnt).Event_ButtonLostFocus, AddressOf Me.Button_LostFocus

                                        End If
                                        If .Cls_TextBox(And_Ctrlcnt).SetOtherFormObject IsNot Nothing Then
                                            ' SetOtherFormObject must hold a
                                            ' NSD_PG_OtherFormRunInfo, or this cast throws.
                                            Cls_Run = CType(.Cls_TextBox(And_Ctrlcnt).SetOtherFormObject, CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo)
                                            ' The button's Click handler must come off before the
                                            ' run info is disposed, so a late click cannot reach
                                            ' FromShow_Button_Click through a disposed object.
                                            With Cls_Run
                                                If .Cls_Button IsNot Nothing Then
                                                    '終わる時にイベントを削除する
                                                    RemoveHandler Cls_Run.Cls_Button.Click, AddressOf FromShow_Button_Click

                                                End If
                                                .Dispose()
                                            End With
                                            Cls_Run = Nothing
                                        End If
                                    End If

                                    ' The link cleanup repeats the null checks by full path
                                    ' because it runs even when the text box's SetTextBox is
                                    ' Nothing, which the block above skips.
                                    If Cls_MainCtrlInfo.Cls_OneTableInfo(And_I) IsNot Nothing Then
                                        If Cls_MainCtrlInfo.Cls_OneTableInfo(And_I).Cls_TextBox(And_Ctrlcnt) IsNot Nothing Then
                                            If Cls_MainCtrlInfo.Cls_OneTableInfo(And_I).Cls_TextBox(And_Ctrlcnt).SetLinkInfoObject IsNot Nothing Then
                                                Cls_LinkInfo = CType(Cls_MainCtrlInfo.Cls_OneTableInfo(And_I).Cls_TextBox(And_Ctrlcnt).SetLinkInfoObject, CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo)
                                                With Cls_LinkInfo
                                                    If .Cls_SettingObject IsNot Nothing Then
                                                        ' Cls_SettingObject must hold a
                                                        ' CYRIBEX_READ_AND_SETTING_CONTROL_INFO, or this
                                                        ' cast throws.
                                                        CType(.Cls_SettingObject, CYRIBEXDataFile.NSD_READ_AND_SETTING_CONTROL_INFO).Dispose()
                                                        ' Clearing Cls_SettingObject after disposing it
                                                        ' keeps the link info from pointing at a disposed
                                                        ' settings object.
                                                        .Cls_SettingObject = Nothing
                                                    End If
                                                End With
                                                Cls_LinkInfo = Nothing
                                            End If
                                        End If
                                    End If

                                Next
                            End If
                        End With
                        ' The table entry is disposed only after all of its text boxes, run infos
                        ' and link infos have been cleaned up, and the container Cls_MainCtrlInfo
                        ' only after every entry.
                        Cls_MainCtrlInfo.Cls_OneTableInfo(And_I).Dispose()
                        Cls_MainCtrlInfo.Cls_OneTableInfo(And_I) = Nothing
                    End If
                Next
                Cls_MainCtrlInfo.Dispose()
                Cls_MainCtrlInfo = Nothing
            End If

            'システム制御テーブル解放
            If Cls_SystemTableWrite IsNot Nothing Then
                Cls_SystemTableWrite.Dispose()
                Cls_SystemTableWrite = Nothing
            End If

            If Cls_TabManager IsNot Nothing Then
                Cls_TabManager.Dispose()
                Cls_TabManager = Nothing
            End If

            ' Pg_End_Dispose runs last so that program shutdown follows the release of every form
            ' resource, and it is skipped when the form was opened for slip input.
            Cls_SpeciallyIndexInfo = Nothing
            '   フォームアイコン解放
            Dispose_MyIcon()

            'プログラムクローズ
            If BlnCls_CallDenpyouInput = False Then
                'プログラム終了処理
                Pg_End_Dispose()
            End If

        Catch ex As Exception
        End Try

    End Sub
#End Region
#Region "Dispose_MyIcon()"
    ''' <summary>
    ''' Detaches the icon by clearing the form's Icon property; an exception here is swallowed so
    ''' the rest of FormClosed continues.
    ''' </summary>
    Private Sub Dispose_MyIcon()

        Try
            If Me.Icon IsNot Nothing Then
                Me.Icon = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "Form_KeyDown()"
    Private Sub SFrm_Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            SFrm_Main_KeyDown_Sub(e.KeyCode)
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "SFrm_Main_KeyDown_Sub()"
    ''' <summary>
    ''' Maps the configured system keys to form actions. It receives a bare Keys value:
    ''' ProcessCmdKey passes keyData with any modifier bits, while the KeyDown handler passes
    ''' e.KeyCode without them.
    ''' </summary>
    Private Sub SFrm_Main_KeyDown_Sub(ByVal IntVal_Keys As Keys)
        Dim Bln_KeyClear As Boolean

        Try
            Select Case IntVal_Keys
                ' Select Case takes the first matching branch, so if two configured keys share a
                ' value, the earlier branch (END before NEWData and so on) wins.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    Bln_KeyClear = False

                    'コンボボックスがドロップ
                    If Me.Cmb_SearchKeyName.DroppedDown = True _
                    OrElse Me.Cmb_UseKind.DroppedDown = True _
                    Then
                        Bln_KeyClear = True
                    End If

                    ' When either combo list is dropped down, the END key does not close the
                    ' program, so pressing END while a list is open leaves the form running.
                    If Bln_KeyClear = False Then
                        PgEnd()
                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData
                    ' ClearData is called with True on the new-data key; no enabled-state check is
                    ' made here, unlike the navigation keys below.
                    ClearData(True)

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write
                    ' Writing is allowed only when the Cls_KeyInfo entry for the write key is
                    ' True, so the key follows the same on/off state as the write function key.
                    If Me.Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write) = True Then
                        WriteData()
                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData
                    ' The navigation keys check the matching button's Enabled state first, so the
                    ' keyboard can move only where the buttons allow; at the first record a
                    ' disabled Btn_BeforeData also blocks the before-data key.
                    If Me.Btn_FirstData.Enabled = True Then
                        Btn_FirstData_Click_Sub()
                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData
                    If Me.Btn_BeforeData.Enabled = True Then
                        Btn_BeforeData_Click_Sub()
                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData
                    If Me.Btn_NextData.Enabled = True Then
                        Btn_NextData_Click_Sub()
                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData
                    If Me.Btn_LastData.Enabled = True Then
                        Btn_LastData_Click_Sub()
                    End If

            End Select

        Catch ex As Exception
        End Try

    End Sub
#End Region
#Region "ProcessCmdKey()"
    ''' <summary>
    ''' Intercepts the configured system keys before the focused control handles them, so keys such
    ''' as Enter-free function keys act the same whichever text box or combo has focus.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete, _
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList, _
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, _
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData, _
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write, _
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LookFolder, _
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData, _
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData, _
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_INSERT, _
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, _
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData, _
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData
                ' Returning True marks the key as handled, so the control with focus and the
                ' form's KeyDown do not see it again; Delete, HELPList, Print, LookFolder and
                ' INSERT have no branch in SFrm_Main_KeyDown_Sub and are consumed here without
                ' further action.
                SFrm_Main_KeyDown_Sub(keyData)
                Return True
        End Select

        ' Any key that is not a configured system key goes through normal processing, which
        ' includes the focused control and the form's KeyDown handler.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
#End Region

End Class
