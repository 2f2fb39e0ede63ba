' Handles focus highlighting and keyboard navigation for the form's combo boxes, text boxes and
' radio-button groups. InitControl_ComboBox records each combo box with its frame controls in
' Cls_CmbBoxList and wires its handlers; the combo focus handlers later find the sender in that
' list and recolor its frame. Text boxes recolor their NSDGroupBox labels through
' TextBox_BorderColor, and the focus handlers set the help-key flag in Cls_KeyInfo. The KeyDown
' handlers set their own focus order: Up or Shift+Enter moves back, Down or Enter moves forward,
' and the text-box walk skips hidden or disabled boxes in Cls_CtrlInfo.Cls_TextBox. Every handler
' wraps its work in a Try whose Catch is empty, so an error stops that handler where it occurred
' and shows no message.
Option Explicit On

Imports NSDClass
Imports SyneLin
Imports NSDDataFile.NSD_DataFileInfo
Imports NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
Imports NSDSystemTable

Partial Public Class SFrm_Main
    Inherits System.Windows.Forms.Form

#Region "内部変数"

    '**************************************************
    '   個別宣言
    '**************************************************

    '**************************************************
    '   コントロール情報
    '**************************************************

    '**************************************************
    '   キー情報
    '**************************************************

    '**************************************************
    '   使用している入力コントロール情報
    '**************************************************

    '**************************************************
    '   集計・外枠：フォーカスを持つ時の色
    '**************************************************

    '**************************************************
    '   他画面呼び出し：インデックス
    '**************************************************

    '**************************************************
    '   コントロール
    '**************************************************

#End Region

#Region "コンボボックス宣言"

    ''' <summary>
    ''' コンボボックスにフォーカス発生時処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントソース</param>
    ''' <remarks>コンボボックスにフォーカスが発生した場合に
    ''' コンボボックス親Windowコントロールの背景色を変更する
    ''' </remarks>
    Private Sub Cmb_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim IntLoopCounter As Integer       'ループ数
        Dim ClsFctn_ComboBoxWinInfo As NSD_Combobox_Info

        Try
            ' Cls_CmbBoxList stays Nothing until InitControl_ComboBox registers the first combo
            ' box, so focus events before that point change nothing.
            If Cls_CmbBoxList Is Nothing Then Exit Try

            ' Finds the sender by comparing references with each registered combo. The Exit For
            ' below stops at the first match, so only one entry is recolored even if a combo was
            ' registered twice.
            For IntLoopCounter = 0 To Cls_CmbBoxList.Count - 1
                ClsFctn_ComboBoxWinInfo = CType(Cls_CmbBoxList.Item(IntLoopCounter), NSD_Combobox_Info)
                If sender.Equals(ClsFctn_ComboBoxWinInfo.Cls_Cmb) Then
                    ' The inner Try keeps a failure while recoloring inside this entry, so the
                    ' Exit For still runs and the search ends.
                    Try
                        'Window枠が存在すればフォーカス表示設定
                        If ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl IsNot Nothing Then
                            Dim intLoopCount As Integer

                            ' Cls_BColorChangeCtrl holds whatever was passed as
                            ' ClsRef_ParentBColorChange. It may be one control or an array of
                            ' them, and its members are reached by late binding.
                            If IsArray(ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl) = True Then
                                For intLoopCount = 0 To ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl.Length - 1
                                    ' Labels show focus by coloring their text. Every other frame
                                    ' control shows it by coloring its BorderColor. For example,
                                    ' an array of one label and one group box gets a colored
                                    ' caption and a colored border.
                                    If TypeOf (ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl(intLoopCount)) Is Label Then
                                        'ラベルの場合
                                        ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl(intLoopCount).ForeColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                                    Else
                                        'その他のコントロール
                                        ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl(intLoopCount).BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                                    End If

                                    ' Refresh repaints each control at once, so the highlight
                                    ' appears while the combo box holds focus and does not wait
                                    ' for the next paint cycle.
                                    ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl(intLoopCount).Refresh()
                                Next
                            Else
                                ' A single non-array control is treated as a bordered frame, never
                                ' as a label, so it must expose BorderColor.
                                ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                                ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl.Refresh()
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' コンボボックスにフォーカスを喪失した時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントソース</param>
    ''' <remarks>コンボボックスのフォーカスを喪失した場合に
    ''' コンボボックス親Windowコントロールの背景色を元に戻す
    ''' </remarks>
    Private Sub Cmb_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim IntLoopCounter As Integer       'ループ数
        Dim ClsFctn_ComboBoxWinInfo As NSDClass.NSD_Combobox_Info

        Try
            If Cls_CmbBoxList Is Nothing Then Exit Try

            For IntLoopCounter = 0 To Cls_CmbBoxList.Count - 1
                ClsFctn_ComboBoxWinInfo = CType(Cls_CmbBoxList.Item(IntLoopCounter), NSDClass.NSD_Combobox_Info)
                ' Uses the same lookup as Cmb_GotFocus, but this handler restores fixed colors,
                ' not saved ones.
                If sender.Equals(ClsFctn_ComboBoxWinInfo.Cls_Cmb) Then
                    Try
                        'Window枠が存在すればフォーカス表示設定
                        If ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl IsNot Nothing Then
                            Dim intLoopCount As Integer

                            ' Label text returns to Black and borders return to White. A frame
                            ' whose designed color was different therefore ends up black or white
                            ' after the first focus loss.
                            If IsArray(ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl) = True Then
                                For intLoopCount = 0 To ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl.Length - 1
                                    If TypeOf (ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl(intLoopCount)) Is Label Then
                                        'ラベルの場合
                                        ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl(intLoopCount).ForeColor = Color.Black
                                    Else
                                        'その他のコントロール
                                        ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl(intLoopCount).BorderColor = Color.White
                                    End If
                                    ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl(intLoopCount).Refresh()
                                Next
                            Else
                                ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl.BorderColor = Color.White
                                ClsFctn_ComboBoxWinInfo.Cls_BColorChangeCtrl.Refresh()
                            End If
                        End If

                    Catch ex As Exception
                    End Try

                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' コンボボックスが選択された時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントソース</param>
    ''' <remarks>コンボボックス選択時処理
    ''' </remarks>
    Private Sub Cmb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim IntLoopCounter As Integer       'ループ数
        Dim ClsFctn_ComboBoxWinInfo As NSDClass.NSD_Combobox_Info
        Dim IntFocus_SelectedIndex As Integer

        Try
            If Cls_CmbBoxList Is Nothing Then Exit Try

            For IntLoopCounter = 0 To Cls_CmbBoxList.Count - 1
                ClsFctn_ComboBoxWinInfo = CType(Cls_CmbBoxList.Item(IntLoopCounter), NSDClass.NSD_Combobox_Info)
                If sender.Equals(ClsFctn_ComboBoxWinInfo.Cls_Cmb) Then
                    Try
                        ' Reads the new index from the sender itself. SelectedIndex is -1 when the
                        ' selection is cleared, and that value is stored unchanged.
                        IntFocus_SelectedIndex = CType(sender, ComboBox).SelectedIndex
                        ' Both the before index and the current index are set to the same value,
                        ' so after this event the two always match for this combo.
                        ClsFctn_ComboBoxWinInfo.Int_BeforeSelectedIndex = IntFocus_SelectedIndex
                        ClsFctn_ComboBoxWinInfo.Int_SelectedIndex = IntFocus_SelectedIndex

                    Catch ex As Exception
                    End Try

                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' コントロールの初期表示
    ''' </summary>
    ''' <param name="ClsRef_Cmb">コンボボックス・コントロール</param>
    ''' <param name="ClsRef_ParentBColorChange">Windows上の枠設定コントロール</param>
    ''' <param name="ClsRef_TabControl">タブコントロール</param>
    ''' <remarks>コントロールの初期設定を行う
    ''' </remarks>
    Private Sub InitControl_ComboBox(ByRef ClsRef_Cmb As ComboBox, _
                              ByRef ClsRef_ParentBColorChange As Object, _
                              ByRef ClsRef_TabControl As Object)

        Try
            ' The list is created on first use, so this method must run before any combo focus
            ' handler can find its entry.
            If Cls_CmbBoxList Is Nothing Then
                Cls_CmbBoxList = New ArrayList
            End If

            ' Each call adds a new entry and does not check for an existing one. Registering the
            ' same combo twice leaves two entries and wires each handler twice.
            Cls_CmbBoxList.Add(New NSD_Combobox_Info(ClsRef_Cmb, ClsRef_ParentBColorChange, ClsRef_TabControl))

            ' The handlers are attached here instead of with Handles clauses, so only combo boxes
            ' passed through this method get frame highlighting and index tracking.
            AddHandler ClsRef_Cmb.GotFocus, AddressOf Cmb_GotFocus                              'フォーカス発生
            AddHandler ClsRef_Cmb.LostFocus, AddressOf Cmb_LostFocus                            'フォーカスを喪失
            AddHandler ClsRef_Cmb.SelectedIndexChanged, AddressOf Cmb_SelectedIndexChanged      'テキストが変更された
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "テキストボックス宣言"

    ''' <summary>
    ''' テキストボックスにフォーカス発生時処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントソース</param>
    ''' <remarks>テキストボックスにフォーカスが発生した場合に
    ''' テキストボックス親Windowコントロールのボーダー色を変更する
    ''' </remarks>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim BlnFunctionKey_HELPList As Boolean

        Try

            'ヘルプ許可設定
            BlnFunctionKey_HELPList = False
            ' The help-list key is allowed only when the text box has an attached SetButton that
            ' is currently enabled. In every other case the flag is set to False.
            With CType(sender, NSDTextBox)
                If .SetButton IsNot Nothing Then
                    If .SetButton.Enabled = True Then
                        BlnFunctionKey_HELPList = True
                    End If
                End If
            End With
            ' Cls_KeyInfo is indexed by the help-list key code from the system key table. The flag
            ' written here is what the key handling checks when that function key is pressed.
            Cls_KeyInfo.Item(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = BlnFunctionKey_HELPList

            'テキストボックスボーダー色変更
            TextBox_BorderColor(CType(sender, NSDTextBox), True)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' 検索情報テキストボックスを離れた時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントソース</param>
    ''' <remarks></remarks>
    Private Sub Txt_SearchTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            If Chk_AutoNoCount.Checked = True Then
                ' Runs SetAutoNoCount only while Chk_AutoNoCount is checked. It passes the form's
                ' file info, table number and search info number, and the sender as the text box
                ' argument.
                SetAutoNoCount(ClsPrv_FileInfo, IntCls_TableNo, IntCls_SearchInfoNo, Nothing, CType(sender, TextBox))
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' テキストボックスを離れた時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントソース</param>
    ''' <remarks></remarks>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            'テキストボックス枠色
            TextBox_LostFocus_Sub(sender)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' テキストボックスを離れた時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_LostFocus_Sub(ByVal sender As Object)

        Dim IntGroupNo As Integer

        Try

            ' The border is restored first, so the highlight is cleared even if the group handling
            ' below throws.
            TextBox_BorderColor(CType(sender, NSDTextBox), False)

            If sender.Equals(Cls_CustomerGroupText) Then
                IntGroupNo = 0
                ' Non-numeric text leaves the group number at 0. Numeric text converts implicitly
                ' to Integer, so a decimal such as "2.6" becomes 3.
                If IsNumeric(Txt_CustomerGroup.Text) Then
                    IntGroupNo = Txt_CustomerGroup.Text
                End If
                Select Case IntGroupNo
                    ' Out-of-range numbers fall back to group 0. With five groups (Length 5), "7"
                    ' and "-1" both become 0, while "3" stays 3. With an empty group table the
                    ' index becomes 0, and the lookup two lines down then throws into the outer
                    ' Catch after the text has already been written.
                    Case Is < 0, Is > ClsPub_Table.MyCustomerGroupInfo.Cls_Item.Length - 1
                        IntGroupNo = 0
                End Select

                ' The normalized number is written back to the group list's code text box, and the
                ' matching group name is shown in its label, so the two always stay consistent
                ' after focus leaves.
                Cls_CustomerGroupList.GroupNoCodeTextBox.SetTextBox.Text = IntGroupNo
                Cls_CustomerGroupList.GroupNameLabel.Text = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntGroupNo).Str_Name
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' 検索情報テキストボックスキー入力処理
    ''' </summary>
    ''' <param name="sender">発生イベントオブジェクト</param>
    ''' <param name="e">イベントソース</param>
    ''' <remarks></remarks>
    Private Sub Txt_SearchTextBox_KeyDown(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim IntEndCode As Integer
        Dim IntLoopCount As Integer             'ループカウンタ
        Dim IntIndexCount As Integer            '変更後配列番号
        Dim IntTextBoxIndex As Integer          '現在のインデックス番号
        Dim IntFocusTextBoxIndex As Integer     'フォーカス移動先のインデックス番号

        Try
            ' IntEndCode 1 means move back and 2 means move forward. Any other key leaves the sub
            ' at once, so normal typing is never affected.
            IntEndCode = 0

            Select Case e.KeyCode
                Case Keys.Up
                    '上キー押下時
                    IntEndCode = 1
                Case Keys.Down
                    '下キー押下時
                    IntEndCode = 2
                Case Keys.Enter
                    ' Shift+Enter is treated the same as Up, and a plain Enter the same as Down.
                    If e.Shift = True Then
                        '同時にShiftキーの押下も
                        IntEndCode = 1
                    Else
                        IntEndCode = 2
                    End If
                Case Else
                    Exit Sub
            End Select

            Select Case IntEndCode
                Case 1
                    'ｼﾌﾄ+ﾀﾌﾞ/上キー押下された場合
                    If Object.Equals(Cls_UseTextBox.SetTextBox, sender) Then
                        'カレントテキストボックスであれば
                        If RB_SelectOut02.Checked Then
                            '出力先より先に入力
                            For IntLoopCount = Cls_CtrlInfo.Cls_TextBox.Length - 1 To 0 Step -1
                                ' The array is scanned from its end. If no box is both visible and
                                ' enabled, the loop finishes and the Exit Sub below leaves focus
                                ' where it was.
                                With Cls_CtrlInfo.Cls_TextBox(IntLoopCount).SetTextBox
                                    If .Visible Then
                                        If .Enabled Then
                                            .Focus()
                                            Return
                                        End If
                                    End If
                                End With
                            Next
                        Else
                            RB_SelectOut01.Focus()
                        End If
                        Exit Sub
                    Else
                        'カレントテキストボックスでなれけば
                        IntIndexCount = -1

                        'テキストボックスインデックス番号取得
                        For IntLoopCount = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                            ' Finds the sender's position in the search text box array by
                            ' reference. If the sender is not in the array the index stays -1, the
                            ' backward loop below has no range to scan, and focus does not move.
                            If Object.Equals(Cls_CtrlInfo.Cls_TextBox(IntLoopCount).SetTextBox, sender) Then
                                IntIndexCount = IntLoopCount
                                Exit For
                            End If
                        Next

                        ' Only position 0 moves back to the check box, or to Cmb_Key while the
                        ' check box is disabled. A box at a later position whose earlier boxes are
                        ' all hidden or disabled keeps focus instead.
                        If IntIndexCount = 0 Then
                            '変更後の配列番号が０ならば
                            If Chk_AutoNoCount.Enabled Then
                                Chk_AutoNoCount.Focus()
                            Else
                                Cmb_Key.Focus()
                            End If
                            Exit Sub
                        End If

                        IntFocusTextBoxIndex = -1

                        ' Walks back to the nearest earlier box that is visible and enabled. For
                        ' example, from position 3 with position 2 disabled and position 1 usable,
                        ' focus goes to position 1.
                        For IntLoopCount = IntIndexCount - 1 To 0 Step -1
                            With Cls_CtrlInfo.Cls_TextBox(IntLoopCount).SetTextBox
                                If .Visible = True AndAlso .Enabled = True Then
                                    IntFocusTextBoxIndex = IntLoopCount
                                    Exit For
                                End If
                            End With
                        Next

                        If IntFocusTextBoxIndex <> -1 Then
                            Cls_CtrlInfo.Cls_TextBox(IntFocusTextBoxIndex).SetTextBox.Focus()
                            Exit Sub
                        End If
                    End If

                Case 2
                    'キー押下された場合
                    If Object.Equals(Cls_UseTextBox.SetTextBox, sender) Then
                        'カレントテキストボックスであれば
                        Cmb_Pattern.Focus()
                        Exit Sub
                    Else
                        'カレントテキストボックスでなれけば
                        IntTextBoxIndex = -1

                        'テキストボックスインデックス番号取得
                        For IntLoopCount = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                            ' A sender not found in the array leaves IntTextBoxIndex at -1, so the
                            ' forward scan below starts at position 0 and lands on the first
                            ' usable box.
                            If Object.Equals(Cls_CtrlInfo.Cls_TextBox(IntLoopCount).SetTextBox, sender) Then
                                IntTextBoxIndex = IntLoopCount
                                Exit For
                            End If
                        Next

                    End If

                    'インデックス+1
                    IntFocusTextBoxIndex = -1

                    ' Finds the next visible, enabled box after the sender. For example, from
                    ' position 1 with position 2 hidden and position 3 usable, focus goes to
                    ' position 3.
                    For IntLoopCount = IntTextBoxIndex + 1 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                        With Cls_CtrlInfo.Cls_TextBox(IntLoopCount).SetTextBox
                            If .Visible = True AndAlso .Enabled = True Then
                                IntFocusTextBoxIndex = IntLoopCount
                                Exit For
                            End If
                        End With
                    Next
                    If IntFocusTextBoxIndex = -1 Then
                        ' When no later box is usable, focus leaves the array. It goes to
                        ' Cls_UseTextBox when BlnCls_UseKind is set, and to Cmb_Suu otherwise.
                        If BlnCls_UseKind = True Then
                            'フォーカス(品区分)
                            Cls_UseTextBox.SetTextBox.Focus()
                        Else
                            'フォーカス(数量)
                            Cmb_Suu.Focus()
                        End If
                        Exit Sub
                    Else
                        'フォーカス設定
                        Cls_CtrlInfo.Cls_TextBox(IntFocusTextBoxIndex).SetTextBox.Focus()
                        Exit Sub
                    End If
            End Select

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' テキストボックス・キー入力処理
    ''' </summary>
    ''' <param name="sender">発生イベントオブジェクト</param>
    ''' <param name="e">イベントソース</param>
    ''' <remarks></remarks>
    Private Sub TextKeyDown(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim IntEndCode As Integer

        Try
            IntEndCode = 0

            Select Case e.KeyCode
                Case Keys.Up
                    '上キー押下時
                    IntEndCode = 1
                Case Keys.Down
                    '下キー押下時
                    IntEndCode = 2
                Case Keys.Enter
                    If e.Shift = True Then
                        'Enter + Shift
                        IntEndCode = 1
                    Else
                        IntEndCode = 2
                    End If
                Case Else
            End Select

            ' Code 0 covers every key except Up, Down and Enter. Among those, only the system's
            ' help-list key is acted on.
            Select Case IntEndCode
                Case 0
                    Select Case e.KeyCode
                        Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList

                            ' The customer group text box is excluded from the help key. Any other
                            ' text box fires its attached SetButton, if it has one, as if it had
                            ' been clicked.
                            If Object.Equals(sender, Cls_CustomerGroupText) Then
                            Else
                                'ボタン動作
                                With CType(sender, NSDTextBox)
                                    If .SetButton IsNot Nothing Then
                                        .SetButton.PerformClick()
                                    End If
                                End With
                            End If
                    End Select

                ' Up, Down and Enter move focus only from the customer group text box, back to
                ' Cmb_Table or forward to Cmb_DataKind. For other text boxes wired to this handler
                ' these keys do nothing here.
                Case 1
                    If sender.Equals(Cls_CustomerGroupText) Then
                        Cmb_Table.Focus()
                    End If
                Case 2
                    If sender.Equals(Cls_CustomerGroupText) Then
                        Cmb_DataKind.Focus()
                    End If
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' テキストボックス・ボーダー色変更処理
    ''' </summary>
    ''' <param name="ClsRef_TextBox">テキストボックスコントロール</param>
    ''' <param name="BlnVal_GotFocus">フォーカス有無</param>
    ''' <remarks></remarks>
    Private Sub TextBox_BorderColor(ByRef ClsRef_TextBox As NSDTextBox, ByVal BlnVal_GotFocus As Boolean)

        Dim IntLoopCounter As Integer

        Try
            With ClsRef_TextBox

                'ボーダー色
                If .LabelCtrlList IsNot Nothing Then

                    ' Only entries of type NSDGroupBox are recolored. Other controls in
                    ' LabelCtrlList are skipped, so a plain label linked to the text box never
                    ' shows the focus color.
                    For IntLoopCounter = 0 To .LabelCtrlList.Count - 1

                        If TypeOf .LabelCtrlList.Item(IntLoopCounter) Is NSDGroupBox Then

                            With CType(.LabelCtrlList.Item(IntLoopCounter), NSDGroupBox)
                                If BlnVal_GotFocus = True Then
                                    ' The focus color comes from the text box's own
                                    ' GotFocus_LabelColor, so each text box can highlight in its
                                    ' own color. Losing focus always resets the border to White.
                                    .BorderColor = ClsRef_TextBox.GotFocus_LabelColor
                                Else
                                    .BorderColor = Color.White
                                End If

                                ' Update repaints the invalidated border at once, so the color
                                ' change is visible before focus moves on.
                                .Update()
                            End With

                        End If

                    Next

                End If

            End With

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "ラジオボタン"

#Region "P_SelectOut"

    '*****************************************************************************
    '関　數　名：P_SelectOut_Paint
    '関数概要　：P_SelectOut_Paint
    '
    '返　　値　：
    '
    '備　　考　：
    '*****************************************************************************
    Private Sub P_SelectOut_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles P_SelectOut.Paint
        Try
            ' The sender is an untyped Object, so its width, Font and Enabled are reached by late
            ' binding. Integer division puts x at the panel's horizontal midpoint.
            Dim x As Single = sender.width \ 2

            ' The mark is placed below GB_Start, at one and a half times the form's vertical text
            ' spacing under that group's bottom edge.
            Dim y As Single = GB_Start.Top + GB_Start.Height + IntCls_OneTextVerticalSpace * 1.5

            '上下方向縦書き
            Using Cls_Format As New StringFormat(StringFormatFlags.DirectionVertical)

                ' The text is drawn with a vertical StringFormat, so the mark runs top to bottom.
                ' The Using block disposes the format after drawing.
                Dim Str_WindowName As String = "～"
                Dim Cls_Size As Size = TextRenderer.MeasureText(e.Graphics, Str_WindowName, sender.Font)

                ' The mark is centered by moving left half of its measured width. For example, a
                ' panel 41 pixels wide gives a midpoint of 20, and a mark measured 12 pixels wide
                ' is drawn from x = 14.
                x = x - Cls_Size.Width / 2

                ' The brush follows the panel's Enabled state, black when enabled and silver when
                ' disabled. RB_SelectOut02_CheckedChanged sets that state.
                If sender.Enabled Then
                    '有効
                    e.Graphics.DrawString(Str_WindowName, sender.Font, System.Drawing.Brushes.Black, x, y, Cls_Format)
                Else
                    '無効
                    e.Graphics.DrawString(Str_WindowName, sender.Font, System.Drawing.Brushes.Silver, x, y, Cls_Format)
                End If

            End Using

        Catch ex As Exception

        End Try
    End Sub

    '*****************************************************************************
    '関　數　名：RB_SelectOut_GotFocus
    '関数概要　：RB_SelectOutGroupにフォーカス発生時
    '
    '返　　値　：
    '*****************************************************************************
    Private Sub RB_SelectOut_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_SelectOut02.GotFocus, RB_SelectOut01.GotFocus

        ' Radio buttons never offer the help list, so the help-list key flag is cleared when
        ' either output radio button receives focus.
        Try
            'ヘルプ許可設定
            Cls_KeyInfo.Item(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False

            'コントロール装飾
            GB_SelectIn.BorderColor = Cls_GotFocus_LabelColor
            ' Focus on either output radio button highlights GB_SelectIn, not the panel that holds
            ' the buttons, using the form-wide focus color.
            GB_SelectIn.Update()
        Catch ex As Exception

        End Try
    End Sub

    '*****************************************************************************
    '関　數　名：RB_SelectOut_LostFocus
    '関数概要　：RB_SelectOutGroupにフォーカス喪失時
    '
    '返　　値　：
    '*****************************************************************************
    Private Sub RB_SelectOut_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_SelectOut02.LostFocus, RB_SelectOut01.LostFocus
        Try
            'コントロール復元
            GB_SelectIn.BorderColor = System.Drawing.Color.White
            ' Clears the highlight with a fixed White border, matching the color the text box and
            ' combo frames use when they lose focus.
            GB_SelectIn.Update()
        Catch ex As Exception

        End Try
    End Sub


    '*****************************************************************************
    '関　数　名：RB_SelectOut01_PreviewKeyDown
    '関数概要　：RB_SelectOut01プレビューキーダウン
    '
    '返　　値　：
    '*****************************************************************************
    Private Sub RB_SelectOut01_PreviewKeyDown(ByVal sender As System.Object, _
                                              ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles RB_SelectOut01.PreviewKeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Up
                    ' Marking Up as an input key sends it to the KeyDown handler below and stops
                    ' the usual arrow movement between radio buttons. Down is not marked, so it
                    ' keeps the default behavior.
                    e.IsInputKey = True
            End Select
        Catch ex As Exception
        End Try
    End Sub

    '*****************************************************************************
    '関数概要：RB_SelectOut01キーダウン
    '*****************************************************************************
    Private Sub RB_SelectOut01_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RB_SelectOut01.KeyDown

        Try
            Dim KeyCode As Integer
            KeyCode = e.KeyCode
            Select Case KeyCode
                Case Keys.Up
                    ' Up and Shift+Enter both move back to Cmb_Key.
                    Cmb_Key.Focus()
                Case Keys.Enter
                    If e.Shift Then
                        Cmb_Key.Focus()
                    Else
                        ' Enter moves forward to Cls_UseTextBox when BlnCls_UseKind is set and
                        ' that box is enabled. If the box is disabled, focus stays here. Otherwise
                        ' focus goes to Cmb_Pattern.
                        If BlnCls_UseKind Then
                            If Cls_UseTextBox.SetTextBox.Enabled = True Then
                                Cls_UseTextBox.SetTextBox.Focus()
                            End If
                        Else
                            Cmb_Pattern.Focus()
                        End If
                    End If

            End Select

        Catch ex As Exception
        End Try
    End Sub

    '*****************************************************************************
    '関　數　名：RB_SelectOut02_KeyDown
    '関数概要　：RB_SelectOut02キーダウン
    '
    '*****************************************************************************
    Private Sub RB_SelectOut02_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RB_SelectOut02.KeyDown
        Try
            Dim Key_Code As Integer
            Key_Code = e.KeyCode
            Select Case Key_Code
                Case System.Windows.Forms.Keys.Enter
                    ' Only Enter is handled on this button. Shift+Enter moves back to Cmb_Key.
                    If e.Shift Then
                        Cmb_Key.Focus()
                    Else
                        If Chk_AutoNoCount.Enabled = True Then
                            Chk_AutoNoCount.Focus()
                        Else
                            ' With the check box disabled, the same sender and key event are
                            ' passed to Chk_AutoNoCount_KeyDown_Sub instead of focusing the check
                            ' box.
                            Chk_AutoNoCount_KeyDown_Sub(sender, e)
                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    '*****************************************************************************
    '内　容：RB_SelectOut02チェックイベント処理
    '*****************************************************************************
    Private Sub RB_SelectOut02_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_SelectOut02.CheckedChanged
        Try
            ' Checking RB_SelectOut02 enables both the range panel and the auto-number check box,
            ' and unchecking disables them. The search box handlers read that check box and this
            ' button's Checked state.
            P_SelectOut.Enabled = DirectCast(sender, RadioButton).Checked
            Chk_AutoNoCount.Enabled = P_SelectOut.Enabled
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "GB_Ornament"


    '*****************************************************************************
    '関　數　名：RB_Ornament_GotFocus
    '関数概要　　：フォーカス発生時処理
    '
    '返　　値　：
    '*****************************************************************************
    Private Sub RB_Ornament_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_Ornament02.GotFocus, RB_Ornament01.GotFocus

        ' As with the output group, radio buttons in the ornament group turn off the help-list key
        ' flag.
        Try
            'ヘルプ許可設定
            Cls_KeyInfo.Item(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False

            'コントロール装飾
            GB_Ornament.BorderColor = Cls_GotFocus_LabelColor
            ' Either ornament button highlights the GB_Ornament frame with the shared focus color,
            ' and Update repaints it at once.
            GB_Ornament.Update()

        Catch ex As Exception
        End Try

    End Sub

    '*****************************************************************************
    '関　數　名：RB_Ornament_LostFocus
    '関数概要　：フォーカス喪失時処理
    '
    '返　　値　：
    '*****************************************************************************
    Private Sub RB_Ornament_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_Ornament02.LostFocus, RB_Ornament01.LostFocus

        Try
            'コントロール復元
            GB_Ornament.BorderColor = System.Drawing.Color.White
            ' Restores the frame to the fixed White border when either ornament button loses
            ' focus.
            GB_Ornament.Update()

        Catch ex As Exception
        End Try

    End Sub

    '*****************************************************************************
    '関数概要：GB_Ornamentプレビューキーダウン
    '*****************************************************************************
    Private Sub RB_Ornament01_PreviewKeyDown(ByVal sender As System.Object, _
                                              ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles RB_Ornament01.PreviewKeyDown
        Try
            ' Up, Down and Left are marked as input keys, so they reach RB_Ornament01_KeyDown
            ' instead of moving between the radio buttons.
            Select Case e.KeyCode
                Case Keys.Up
                    e.IsInputKey = True
                Case Keys.Down
                    e.IsInputKey = True
                Case Keys.Left
                    e.IsInputKey = True
                Case Keys.Right
            End Select
        Catch ex As Exception
        End Try
    End Sub

    '*****************************************************************************
    '関 数 名： RB_Ornament01_KeyDown
    '処理説明： キーダウンイベントハンドラ
    '*****************************************************************************
    Private Sub RB_Ornament01_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RB_Ornament01.KeyDown
        Try
            Select Case e.KeyCode
                ' Up moves back to Cmb_Pattern. Shift+Enter and Left both move to Cmb_OutStyle. A
                ' plain Enter is not acted on in this handler.
                Case Keys.Up
                    Cmb_Pattern.Focus()
                Case Keys.Down
                Case Keys.Enter
                    If e.Shift Then
                        Cmb_OutStyle.Focus()
                    End If
                Case Keys.Left
                    Cmb_OutStyle.Focus()
                Case Else

            End Select
        Catch ex As Exception
        End Try
    End Sub

#End Region


#End Region


End Class
