' Event handlers for the customer form's status labels, keyboard navigation, focus changes,
' Delete-key clearing and checkbox conditions. The search textboxes move focus with the arrow and
' Enter keys, and Enter on the last visible one runs the search and loads or clears the record.
' When a data textbox loses focus it checks linked values, and for the NO-input box it formats the
' number and looks the record up. GotFocus on the NO-input box saves its text in
' StrCls_NoInputTextBoxGotFocusText, and later LostFocus and KeyDown handling compare against that
' saved text. SetCheckObject on each control marks a check in progress, so nested events for that
' control return without repeating the check.
Option Strict Off
Option Explicit On

Imports CYRIBEXSystemTable
Imports CYRIBEXClass
Imports CYRIBEX_DenpyoDataInfo
Imports CYRIBEX_CustomerDenpyoInfo
Imports CYRIBEXDataFile
Imports GalvoDex

Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

#Region "メンバー定数"
#End Region

#Region "メンバー変数"
    'データ検索用コントロール管理クラス

    'ｸﾞﾙｰﾌﾟ情報選択ｸﾗｽ

#End Region


#Region "無記名変数"

#End Region

#Region "コントロール"
#End Region


#Region "画面上の項目状況のセット・変更に関する処理"
    ''' <summary>
    ''' データの読込件数が変わった時の表示設定
    ''' </summary>
    ''' <param name="Int64_Count">読込んでいるデータの件数</param>
    ''' <remarks></remarks>
    Private Sub SetLbl_MaxDataCount(ByVal Int64_Count As Long)
        Try

            ' Setting Maximum first keeps the spinner's range in step with the loaded count before
            ' the label changes; the NumericUpDown lowers its Value if it is above the new
            ' Maximum.
            NUD_DispData.Maximum = Int64_Count

            ' The "#,0" format adds thousands separators with no decimals, so a count of 12345
            ' shows as "/12,345" next to the spinner.
            Lbl_MaxDataCount.Text = "/" & Int64_Count.ToString("#,0")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' データベース登録数データの表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLbl_WriteMaxDataCount()
        ' The count comes from ClsPub_DataFile for Cls_FileInfo with kind USE_UNKNOWN; 1234
        ' records give "登録数(1,234件)". If the call throws, the label keeps its previous text.
        Try
            'データ数設定
            Lbl_WriteCount.Text = "登録数(" & ClsPub_DataFile.GetDataCount(Cls_FileInfo, CYRIBEX_DATA_USE_KIND.USE_UNKNOWN).ToString("#,0") _
                                & "件)"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 編集状態/新規登録状態の表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLbl_EditKind()
        Try
            ' Txt_NO stays Nothing unless every link from Cls_MainCtrlInfo down to the NO-input
            ' textbox exists; in that case only the label and menu item change below.
            Dim Txt_NO As CYRIBEXTextBox = Nothing
            'テキストボックスが取得可能な状態の時は有効なテキストボックスを取得
            If Not Cls_MainCtrlInfo Is Nothing _
                        AndAlso Not Cls_MainCtrlInfo.Cls_OneTableInfo(0) Is Nothing _
                        AndAlso Not Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) Is Nothing Then

                Txt_NO = Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput)

            End If
            ' A read ID of 0 means no record is loaded, so the form is in new-entry mode: red
            ' "新規", TSMI_ChangeNo disabled and the NO box editable. Any other ID means a loaded
            ' record: blue "編集", the menu item enabled and the NO box read-only, so the loaded
            ' record's number cannot be typed over.
            If Int64Cls_ReadDataID(0) = 0 Then
                Lbl_EditKind.ForeColor = Color.Red
                Lbl_EditKind.Text = "新規"
                Me.TSMI_ChangeNo.Enabled = False
                'NOの変更は可・・・ある意味新規データか否かの判断
                If Not Txt_NO Is Nothing Then
                    Txt_NO.SetTextBox.ReadOnly = False
                End If
            Else
                Lbl_EditKind.ForeColor = Color.Blue
                Lbl_EditKind.Text = "編集"
                Me.TSMI_ChangeNo.Enabled = True
                'NOの変更は不可・・・ある意味新規データか否かの判断
                If Not Txt_NO Is Nothing Then

                    Txt_NO.SetTextBox.ReadOnly = True

                End If
            End If
            'フォームがアクティブではいと表示されているテキストボックスのボーダーカラーは適用されない為
            'ボーダーカラーを再適用する
            If Not Txt_NO Is Nothing Then
                ' The border is drawn as focused only when the form's active control is the NO
                ' box's inner TextBox; with no active control at all it is drawn unfocused.
                If Me.ActiveControl Is Nothing Then
                    Txt_NO.ChangeColor(False)
                Else
                    Txt_NO.ChangeColor(Me.ActiveControl.Equals(Txt_NO.SetTextBox))
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "書込み処理可否の判断"
    ''' <summary>
    ''' 書込み処理を行う事が出来るか判断する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsWriteOk() As Boolean
        ' False is the default, so the result is False when Cls_KeyInfo is Nothing or when the
        ' lookup by the system's write-key index throws.
        Dim BlnRet As Boolean = False
        Try
            '書込み処理の制御ができれば制御する
            If Not Cls_KeyInfo Is Nothing Then
                BlnRet = Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write)
            End If


        Catch ex As Exception

        End Try
        '書込み処理を行う事が出来るか返す
        Return BlnRet
    End Function
#End Region

#Region "テキストボックス(引用テキスト)コントロール用イベント"
    ''' <summary>
    ''' 検索テキストボックスコントロールのPreviewKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Txt_SearchTextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
        Try
            ' KeyData includes modifier keys, so the configured help-list key must match together
            ' with its modifiers. The help list opens only while Btn_HelpList is enabled, so the
            ' key follows the same rule as the button.
            Select Case e.KeyData
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList

                    If Not Btn_HelpList.Enabled = False Then
                        Btn_HelpList_Click_Sub()
                    End If

            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 検索テキストボックスコントロールのKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Txt_SearchTextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Try
            ' PageUp and PageDown step the search-key combo one entry and stop at either end
            ' without wrapping; at index 0 PageUp leaves the selection at 0.
            Select Case e.KeyCode
                Case Keys.PageUp
                    With Me.Cmb_SearchKeyName
                        If .SelectedIndex = 0 Then Exit Select
                        .SelectedIndex -= 1
                    End With

                Case System.Windows.Forms.Keys.PageDown
                    With Me.Cmb_SearchKeyName
                        If .SelectedIndex >= (.Items.Count - 1) Then Exit Select
                        .SelectedIndex += 1
                    End With
                Case Keys.Up
                    '上キーを押された時はひとつ上の項目に移動するようにする
                    '現在の項目インデックスを取得する
                    Dim IntLoopCnt As Integer = 0
                    ' The sender is found by comparing each search box's inner TextBox with it. If
                    ' it is not in Cls_SearchTextBox the index stays -1, and the backward loop
                    ' below does not run, so Up does nothing.
                    Dim IntFocusControlIndex As Integer = -1
                    For IntLoopCnt = 0 To Cls_SearchTextBox.Length - 1
                        If Cls_SearchTextBox(IntLoopCnt).SetTextBox.Equals(sender) Then
                            'インデックスが取れた時はループから抜ける
                            IntFocusControlIndex = IntLoopCnt
                            Exit For
                        End If
                    Next
                    '先頭のテキストボックスの場合はこれ以上上には行けない
                    If IntFocusControlIndex = 0 Then Exit Select

                    ' The search walks backwards and skips hidden boxes; from index 3, with box 2
                    ' hidden, focus goes to box 1. If no earlier box is visible, focus stays where
                    ' it is.
                    Dim IntBefore As Integer = -1
                    '自分の見つかったインデックスより手間に向かって調べる
                    For IntLoopCnt = IntFocusControlIndex - 1 To 0 Step -1
                        If Cls_SearchTextBox(IntLoopCnt).SetTextBox.Visible = True Then
                            'こいつだね
                            IntBefore = IntLoopCnt
                            Exit For
                        End If
                    Next
                    If Not IntBefore = -1 Then
                        Cls_SearchTextBox(IntBefore).SetTextBox.Focus()
                    End If
                Case Keys.Enter, Keys.Down
                    'Enter又は下ボタンを押された時はひとつ下の項目に移動するようにする
                    '現在の項目インデックスを取得する
                    Dim IntLoopCnt As Integer = 0
                    ' For Enter or Down, an index of -1 (sender not found) makes the forward
                    ' search start at 0, so focus goes to the first visible search box.
                    Dim IntFocusControlIndex As Integer = -1
                    For IntLoopCnt = 0 To Cls_SearchTextBox.Length - 1
                        If Cls_SearchTextBox(IntLoopCnt).SetTextBox.Equals(sender) Then
                            'インデックスが取れた時はループから抜ける
                            IntFocusControlIndex = IntLoopCnt
                            Exit For
                        End If
                    Next
                    Dim IntNext As Integer = -1
                    '見つかったインデックスより後ろに向かって調べる
                    For IntLoopCnt = IntFocusControlIndex + 1 To Cls_SearchTextBox.Length - 1
                        If Cls_SearchTextBox(IntLoopCnt).SetTextBox.Visible = True Then
                            'こいつだね
                            IntNext = IntLoopCnt
                            Exit For
                        End If
                    Next
                    ' No visible box after the current one means the user has finished the search
                    ' fields. GetSearchDataList returns a record ID, with 0 meaning no match. A
                    ' nonzero ID is read and shown through DataReadAndDisp, and 0 clears the
                    ' screen with ClearData(True). In both cases focus then moves to the first
                    ' textbox of table 0.
                    If IntNext = -1 Then

                        'enter処理時のデータ取得
                        'データ取得実行→読込データあればそれ、無ければ画面上クリア
                        Dim BlnDataFlg As Boolean = False
                        Dim data As Long = GetSearchDataList()
                        If Not data = 0 Then
                            'データあり
                            BlnDataFlg = True
                        End If
                        If BlnDataFlg Then
                            'データ設定ができない時はやめとく（エラー表示は関数内で実行済み）
                            If Not DataReadAndDisp(data) Then

                            End If
                        Else
                            ClearData(True)
                        End If
                        Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox.Focus()
                    Else
                        Cls_SearchTextBox(IntNext).SetTextBox.Focus()

                    End If
            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' TextBoxコントロールのGotFocusイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)

        ' Besides updating key state and the border, this saves the NO-input box's text on entry.
        ' SetNewNoInputText compares against this saved text to tell whether the number changed,
        ' and TextBox_KeyDown only runs the change-number step while the saved text is empty.
        Try

            'フォーカスされた項目と現在選択されている項目の状況をセット
            Cls_KeyInfo.SetKeyEnabled(sender, True, True)

            'フォーカスされた項目のラベル色を変更
            TextBox_BorderColor(sender, True)

            If Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Equals(sender) Then
                StrCls_NoInputTextBoxGotFocusText = Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' テキストボックスのKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e">イベントデータを格納しているクラス</param>
    ''' <remarks></remarks>
    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Enter in the box marked as the last input field writes the data at once when the system
        ' setting Bln_LastDataInputWrite is on. Shift+Enter skips the write, and the handling
        ' below runs in both cases.
        Try
            '前処理として最終入力データテキストボックスで使用中の場合
            If Not Cls_LastInputTextBox Is Nothing _
                        AndAlso Cls_LastInputTextBox.Equals(sender) Then
                Select Case e.KeyCode
                    Case Keys.Enter
                        If Not e.Shift _
                                    AndAlso ClsPub_PgInfo.Cls_SystemInfo.Bln_LastDataInputWrite Then
                            WriteData()
                        End If
                End Select
            End If


            '変更項目があるかを検索する。
            Dim IntChangeTextIndex As Integer
            Dim IntLoopCnt As Integer
            Dim Lbl_Label As Label

            ' The whole change-number block runs only when LargeDenpyouUsed(D_Kashi) is set. The
            ' Enter-to-write step above has already run by this point.
            If Not ClsPub_Table.MyCompanyInfo.LargeDenpyouUsed(CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi) Then
                '実行対象外
                Exit Sub
            End If

            ' The four passes map to the change-number boxes of the customer Kashi table: pass 0
            ' to text index 3 (Lbl_Kashi_1Code), 1 to 4 (Lbl_Kashi_3Code), 2 to 5
            ' (Lbl_Kashi_OtodokeCode) and 3 to 6 (Lbl_Kashi_ChainCode).
            For IntLoopCnt = 0 To 3

                ' If the Kashi table has no textbox array, every pass is skipped.
                If Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox Is Nothing Then Continue For
                Lbl_Label = Nothing
                Select Case IntLoopCnt
                    Case 0
                        IntChangeTextIndex = 3
                        Lbl_Label = Lbl_Kashi_1Code
                    Case 1
                        IntChangeTextIndex = 4
                        Lbl_Label = Lbl_Kashi_3Code
                    Case 2
                        IntChangeTextIndex = 5
                        Lbl_Label = Lbl_Kashi_OtodokeCode
                    Case 3
                        IntChangeTextIndex = 6
                        Lbl_Label = Lbl_Kashi_ChainCode
                    Case Else
                        '実行対象外
                        Exit Sub
                End Select

                ' Each pass has its own Try, so an error for one box (for example an index past
                ' the array) moves on to the next box instead of ending the loop.
                Try

                    'Enterキーを押されて、かつ変更NO欄が入力されていない時はエンターキーが押された時の処理を行う
                    Dim NoTextBox As TextBox
                    If Not Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(IntChangeTextIndex).SetTextBox Is Nothing Then
                        NoTextBox = Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(IntChangeTextIndex).SetTextBox
                    Else
                        'テキストボックス存在せず→次の処理へ
                        Continue For
                    End If

                    ' Enter acts only when the box is empty, has a Tag, the NO-input text saved on
                    ' GotFocus is empty, and GotLostTextChange is not yet set. A second Enter in
                    ' the same box is therefore ignored once the flag is set.
                    If NoTextBox.Equals(sender) Then
                        Select Case e.KeyCode
                            Case Keys.Enter
                                If Not String.IsNullOrEmpty(NoTextBox.Text) Then Continue For
                                'Tagが設定されていない場合は処理を行わない
                                If NoTextBox.Tag Is Nothing Then Continue For
                                'なんらかの動きがあったNO欄からのエンターキーの場合は処理を行わない
                                If Not String.IsNullOrEmpty(StrCls_NoInputTextBoxGotFocusText) Then Continue For

                                '変更NOが既にユーザーによって入力されているときは、チェックを行わない処理を実行にする
                                If Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(IntChangeTextIndex).GotLostTextChange Then
                                    Continue For
                                End If

                                '指定された変更号を見るための処理
                                Dim Obj_Tag As Object
                                Obj_Tag = DirectCast(NoTextBox.Tag, Object)

                                ' GotLostTextChange must be set before TextBox_LostFocus_Sub is
                                ' called, because that method runs the link lookup only when this
                                ' flag is true.
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(IntChangeTextIndex).GotLostTextChange = True

                                'テキストボックスに変更があった場合に実行に移す
                                TextBox_LostFocus_Sub(Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(IntChangeTextIndex))

                                'ユーザー値を直で見れるように
                                Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo)).Cls_TextBox(IntChangeTextIndex).SetInputCheckObject = Obj_Tag

                                '書込みボタンの制御
                                SetEnabled_WriteButton(True)
                        End Select
                    End If
                Catch ex As Exception
                    'テキストボックス存在せず→次の処理へ
                    Continue For
                End Try

            Next IntLoopCnt

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' TextboxのPreviewKeyDownイベントsyori
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextPreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            ' Select Case takes the first matching branch, so PageUp and PageDown do nothing here.
            ' If the configured delete key were one of them, the clearing below would never run.
            ' KeyCode ignores modifiers, so the delete key clears the box whatever modifiers are
            ' held.
            Select Case e.KeyCode
                Case Keys.PageUp

                Case Keys.PageDown

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete

                    ' The sender's own text is cleared first. Its entry in the maintenance info's
                    ' control list is then found by inner-TextBox identity, and its linked boxes
                    ' (SetOtherTextBox and each of SetOtherTextBoxs) are cleared too. The loop
                    ' stops at the first match. If SetObject is not a
                    ' CYRIBEX_PG_Text_MaintenanceInfo, the cast throws after the sender's own text
                    ' is already cleared, and the linked boxes keep their text.
                    Dim Con_CYRIBEXTextBox As CYRIBEXTextBox = CType(sender, SyneLin.CYRIBEXTextBox)
                    Con_CYRIBEXTextBox.SetTextBox.Text = Nothing

                    Dim Write_Info As CYRIBEX_PG_Text_MaintenanceInfo = _
                        CType(Con_CYRIBEXTextBox.SetObject, CYRIBEX_PG_Text_MaintenanceInfo)

                    Dim IntLoopCnt As Integer

                    For IntLoopCnt = 0 To Write_Info.Cls_CtrlList.Count - 1

                        If TypeOf Write_Info.Cls_CtrlList(IntLoopCnt) Is CYRIBEXTextBox Then
                            Dim CYRIBEXTextBox_Temp As CYRIBEXTextBox = CType(Write_Info.Cls_CtrlList(IntLoopCnt), SyneLin.CYRIBEXTextBox)

                            If CYRIBEXTextBox_Temp.SetTextBox.Equals(Con_CYRIBEXTextBox.SetTextBox) Then
                                If Not CYRIBEXTextBox_Temp.SetOtherTextBox Is Nothing Then
                                    CYRIBEXTextBox_Temp.SetOtherTextBox.Text = Nothing
                                End If

                                If Not CYRIBEXTextBox_Temp.SetOtherTextBoxs Is Nothing Then
                                    Dim SubLoopCnt As Integer
                                    For SubLoopCnt = 0 To CYRIBEXTextBox_Temp.SetOtherTextBoxs.Length - 1
                                        CYRIBEXTextBox_Temp.SetOtherTextBoxs(SubLoopCnt).Text = Nothing
                                    Next
                                End If
                                Exit For
                            End If
                        End If

                    Next

            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBoxコントロールのPreviewKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
        Try
            ' KeyData must match the show-write-program key together with its modifiers. The press
            ' is forwarded to FromShow_Button_Click only when the box has other-form info with a
            ' button. The call passes that button as sender and Nothing as the event args.
            Select Case e.KeyData

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg
                    'Alt + A の押下制御

                    Dim Con_CYRIBEXTextBox As CYRIBEXTextBox = CType(sender, SyneLin.CYRIBEXTextBox)

                    If Not Con_CYRIBEXTextBox.SetOtherFormObject Is Nothing AndAlso _
                                DirectCast(Con_CYRIBEXTextBox.SetOtherFormObject, CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button Is Nothing = False Then
                        FromShow_Button_Click(DirectCast(Con_CYRIBEXTextBox.SetOtherFormObject, CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button, Nothing)
                    End If


            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBoxコントロールのLostFocusイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        ' While the form is closing, no key-state update, link lookup, record read or message box
        ' runs for boxes that lose focus as the form is torn down.
        Try
            'フォームクロス判別フラグ
            If BlnCls_Form1_FormClosing Then Exit Sub

            'フォーカスを失った項目をクリア
            Cls_KeyInfo.SetKeyEnabled(sender, True, False)

            '変更処理を行う処理
            TextBox_LostFocus_Sub(sender)

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' テキストボックスリストから外れた（移動した）ときの処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks>データが入力されているかのチェックを行ってラベルの色を変更する</remarks>
    Private Sub TextBox_LostFocus_Sub(ByVal sender As Object)
        Try
            Dim Con_CYRIBEXTextBox As CYRIBEXTextBox = CType(sender, SyneLin.CYRIBEXTextBox)
            Dim WW_SetCheckOwner As Boolean = False

            ' A SetCheckObject of Nothing means no check is running for this box. Setting it to
            ' CstIntCls_ConditionsCheck makes any nested LostFocus for the same box skip the whole
            ' block. WW_SetCheckOwner records that this call set the marker, so only this call
            ' clears it in Finally.
            Try
                'チェックオブジェクトを取得する　⇒取得できない時はチェックをしない
                If Con_CYRIBEXTextBox.SetCheckObject Is Nothing Then

                    'チェックオブジェクトをセット
                    Con_CYRIBEXTextBox.SetCheckObject = CstIntCls_ConditionsCheck
                    WW_SetCheckOwner = True

                    Dim TextBox As TextBox = CType(sender, SyneLin.CYRIBEXTextBox).SetTextBox
                    ' The baseline is the box's SetInputCheckObject as text. With no baseline, VB
                    ' string comparison treats Nothing as equal to "", so an empty box does not
                    ' enable writing. A baseline of "12" against the text "13" does enable the
                    ' write button.
                    Dim IntBeforeNextValue As String = Nothing

                    If Not CType(sender, SyneLin.CYRIBEXTextBox).SetInputCheckObject Is Nothing Then
                        IntBeforeNextValue = CType(sender, SyneLin.CYRIBEXTextBox).SetInputCheckObject.ToString
                    End If

                    If Not IntBeforeNextValue = TextBox.Text Then SetEnabled_WriteButton(True)

                    'ラベルカラー
                    TextBox_BorderColor(sender, False)

                    ' Link handling runs only when GotLostTextChange is set on the box.
                    If Con_CYRIBEXTextBox.GotLostTextChange Then
                        Dim BlnFlg As Boolean = False

                        If Not Con_CYRIBEXTextBox.SetLinkInfoObject Is Nothing Then

                            Select Case CType(Con_CYRIBEXTextBox.SetLinkInfoObject, CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo).IntCls_LinkTableNo
                                ' For a customer-group link, text that is not numeric or is
                                ' outside the group table maps to group 0. With three groups (0 to
                                ' 2), "5" becomes 0 and "2" stays 2, and the name label shows that
                                ' group's Str_Name. BlnFlg is set even when Cls_CustomerGroupList
                                ' is Nothing, so group links never reach the general search below.
                                Case TableNo.Tbl_CustomerGroup
                                    If Not Cls_CustomerGroupList Is Nothing Then
                                        Dim IntGroupNo As Integer = 0
                                        If IsNumeric(TextBox.Text) Then
                                            IntGroupNo = CType(TextBox.Text, Integer)
                                        End If

                                        Select Case IntGroupNo
                                            Case Is < 0, Is > ClsPub_Table.MyCustomerGroupInfo.Cls_Item.Length - 1
                                                IntGroupNo = 0
                                        End Select


                                        Cls_CustomerGroupList.GroupNoCodeTextBox.SetTextBox.Text = CStr(IntGroupNo)
                                        Cls_CustomerGroupList.GroupNameLabel.Text = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntGroupNo).Str_Name

                                    End If

                                    BlnFlg = True
                            End Select

                        End If


                        If Not BlnFlg Then
                            ' MainTableNo is replaced only when the box has TableInfo; otherwise
                            ' the value left by an earlier call stays in Cls_InpuCommon.
                            ' OneCtrlInfo is always set before SearchLinkData runs for this box.
                            If Not Con_CYRIBEXTextBox.TableInfo Is Nothing Then Cls_InpuCommon.MainTableNo = DirectCast(Con_CYRIBEXTextBox.TableInfo, CYRIBEX_PG_CtrlInfo.NSD_PG_TableInfo).TableNo
                            Cls_InpuCommon.OneCtrlInfo = Con_CYRIBEXTextBox.ParentInfo
                            Cls_InpuCommon.SearchLinkData(DirectCast(sender, SyneLin.CYRIBEXTextBox), -1)
                        End If

                    End If

                    ' For the NO-input box, the number lookup runs whether or not
                    ' GotLostTextChange was set, and it still runs inside the check marker.
                    If Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Equals(TextBox) Then
                        'フォーカスを失っている場合、フォーカスを失ったテキストボックスがNO専用テキストボックスの時は
                        'GotFocus時の値を保持しておく必要がある為、この時NULL値を入れる
                        SetNewNoInputText()
                    End If

                End If

            Catch ex As Exception

            Finally
                ' The call that set the busy flag clears it here so the next LostFocus runs the
                ' check again. A box marked with CstIntCls_ConditionsNotRun keeps its mark and stays
                ' excluded.
                If WW_SetCheckOwner AndAlso Not Con_CYRIBEXTextBox.SetCheckObject = CstIntCls_ConditionsNotRun Then
                    Con_CYRIBEXTextBox.SetCheckObject = Nothing
                End If
            End Try

            Con_CYRIBEXTextBox = Nothing

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' フォーカスを失ったNO項目コントロールより次の処理に必要となるNOを取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetNewNoInputText()
        Try

            'テキストボックスが取得可能な状態の時は有効なテキストボックスを取得
            If Not Cls_MainCtrlInfo Is Nothing _
                    AndAlso Not Cls_MainCtrlInfo.Cls_OneTableInfo(0) Is Nothing _
                    AndAlso Not Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) Is Nothing _
                    AndAlso Not Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox Is Nothing _
                    Then

                ' The NO text is trimmed. A blank box with auto numbering on gets the last number
                ' plus one: Fix drops any fraction, so a last number of 41 gives "42".
                Dim StrCls_Text As String = Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text

                If Not String.IsNullOrEmpty(StrCls_Text) Then StrCls_Text = StrCls_Text.Trim

                If String.IsNullOrEmpty(StrCls_Text) Then
                    If ClsPub_PgInfo.Cls_SystemInfo.Bln_SetAutoNo Then
                        'システム情報より自動採番がON
                        StrCls_Text = (Fix(GetLastNo()) + 1).ToString()
                    End If
                End If
                If Not String.IsNullOrEmpty(StrCls_Text) Then
                    ' Zero padding applies only when the main table has fixed-width numbering and
                    ' the width is longer than the text. With width 5, "42" becomes "00042".
                    ' Longer text is never cut.
                    If ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntCls_MainTableNo) _
                            AndAlso ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo) > _
                                StrCls_Text.Length Then
                        'システム情報より特定マスターテーブルでのNO値の桁数補充処理ON
                        StrCls_Text = StrCls_Text.PadLeft(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo), "0")
                    End If
                End If


                '入力されていればデータ取得を行う
                If Not String.IsNullOrEmpty(StrCls_Text) Then

                    ' A lookup runs when formatting changed the text (trimming, padding or auto
                    ' numbering) or when the result differs from the text saved on GotFocus. If
                    ' the user leaves "00042" unchanged, nothing is reloaded; if they type " 42"
                    ' with width 5, the result "00042" differs from the box text and triggers a
                    ' lookup.
                    If Not Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text = StrCls_Text _
                            OrElse Not StrCls_NoInputTextBoxGotFocusText = StrCls_Text Then
                        ' On a match, the record is read using the number that GetSearchOneDataNo
                        ' left in Cls_SearchKey.Int64_RecodeNo. With no match, the formatted
                        ' number is written back into the box, and the screen is not cleared here.
                        If GetSearchOneDataNo(StrCls_Text) Then

                            '取得ができた時はデータを読込　出来なかった時はエラー表示
                            If Not DataReadAndDisp(Cls_SearchKey.Int64_RecodeNo) Then

                                CYRIBEXMsgBox("データの読込に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)

                            End If

                        Else
                            '該当データが見つからない場合：整形したNOをセットして新規処理の準備
                            Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text = StrCls_Text

                        End If
                    End If

                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' TextboxのGotfocus、LostFocuse時の色変更処理
    ''' </summary>
    ''' <param name="ClsRef_TextBox"></param>
    ''' <param name="BlnVal_GotFocus"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_BorderColor(ByRef ClsRef_TextBox As CYRIBEXTextBox, ByVal BlnVal_GotFocus As Boolean, Optional ByVal ByVal_MeRefresh As Boolean = False)
        ' The label list can hold controls of any type. Only group boxes are repainted, each
        ' immediately through Update, so the highlight shows before later work in the same event.
        Try
            Dim Ctrl_CYRIBEXTextBox As CYRIBEXTextBox = ClsRef_TextBox

            If Not Ctrl_CYRIBEXTextBox.LabelCtrlList Is Nothing Then
                Dim IntLoopCnt As Integer
                For IntLoopCnt = 0 To Ctrl_CYRIBEXTextBox.LabelCtrlList.Count - 1
                    ' Only CYRIBEXGroupBox entries in the label list change border color. The
                    ' border is set to GotFocus_LabelColor when focused and to white otherwise.
                    If TypeOf Ctrl_CYRIBEXTextBox.LabelCtrlList(IntLoopCnt) Is SyneLin.CYRIBEXGroupBox Then
                        Dim Cmb_Label As SyneLin.CYRIBEXGroupBox = _
                        CType(Ctrl_CYRIBEXTextBox.LabelCtrlList(IntLoopCnt), SyneLin.CYRIBEXGroupBox)

                        If BlnVal_GotFocus Then
                            Cmb_Label.BorderColor = ClsRef_TextBox.GotFocus_LabelColor
                        Else
                            Cmb_Label.BorderColor = Color.White
                        End If

                        ' The full-form Refresh sits inside the loop, so when requested it runs
                        ' once for each group box in the list.
                        If ByVal_MeRefresh Then Me.Refresh()

                        Cmb_Label.Update()

                        Cmb_Label = Nothing
                    End If

                Next
            End If


            Ctrl_CYRIBEXTextBox = Nothing
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "CheckBoxコントロール用イベント"
    ''' <summary>
    ''' CheckBoxコントロールのGotFocusイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Focus entering a checkbox highlights the group-box borders linked to it.
            CheckBoxChange_BorderColor(sender, True)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' CheckBoxコントロールのCheckedChangedイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            CheckBox_CheckedChanged_Sub(sender)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each condition of the checkbox's maintenance item is tested against the current Checked
    ''' state, and every condition that holds calls ChangeCtrlConditions in array order, so a later
    ''' condition can override an earlier one. SetCheckObject marks the check in progress, so a
    ''' CheckedChanged raised for this box by those changes returns without testing again. The
    ''' Finally block always clears the marker.
    ''' </summary>
    Private Sub CheckBox_CheckedChanged_Sub(ByVal sender As Object)

        Try
            Dim Con_CYRIBEXCheckBox As CYRIBEXCheckBox = sender
            Dim WriteNyukin_Info As CYRIBEX_PG_Text_MaintenanceInfo
            Dim WriteNyukin_Item As NSD_DDI_DCI_Item
            Dim IntLoopCnt As Integer
            If Not Con_CYRIBEXCheckBox.SetObject Is Nothing Then

                WriteNyukin_Info = Con_CYRIBEXCheckBox.SetObject
                WriteNyukin_Item = WriteNyukin_Info.Cls_Item
                Try
                    IntLoopCnt = 0
                    If Not WriteNyukin_Item Is Nothing Then

                        If Not WriteNyukin_Item.Cls_Conditions Is Nothing Then

                            'フォーカスを失った時
                            If Con_CYRIBEXCheckBox.SetCheckObject Is Nothing Then
                                '新たなカスタム計算クラスを生成
                                Dim Cls_CalcInfo As New CYRIBEXClass.NSD_CalcInfo
                                Try
                                    'チェックオブジェクトをセット
                                    Con_CYRIBEXCheckBox.SetCheckObject = CstIntCls_ConditionsCheck

                                    Dim BlnFlg As Boolean = False
                                    Dim Cls_Conditions_Item As NSD_DDI_DCI_Item_Conditions
                                    Dim IntComparisonLoopCnt As Integer
                                    Dim StrList() As String

                                    For IntLoopCnt = 0 To WriteNyukin_Item.Cls_Conditions.Length - 1
                                        Cls_Conditions_Item = WriteNyukin_Item.Cls_Conditions(IntLoopCnt)
                                        BlnFlg = False

                                        ' An empty Str_Value gives a one-element array holding
                                        ' Nothing, so the comparison runs once with whatever
                                        ' NSD_CalcInfo.CBoolean returns for Nothing.
                                        If String.IsNullOrEmpty(Cls_Conditions_Item.Str_Value) Then
                                            ReDim StrList(0)
                                        Else
                                            StrList = Cls_Conditions_Item.Str_Value.Split(",")
                                        End If
                                        IntComparisonLoopCnt = 0

                                        ' For values "a,b", NO_Equal applies the change if either
                                        ' value converts to the current checked state, and
                                        ' NO_NotEqual applies it only if neither does. Any other
                                        ' formula number leaves BlnFlg False, so nothing changes.
                                        Select Case Cls_Conditions_Item.Int_FormulaNo
                                            Case NSD_D_DDI_FORMULA_NO.NO_Equal
                                                For IntComparisonLoopCnt = 0 To StrList.Length - 1
                                                    If Cls_CalcInfo.CBoolean(StrList(IntComparisonLoopCnt)) = _
                                                                Con_CYRIBEXCheckBox.SetCheckBox.Checked Then
                                                        BlnFlg = True
                                                        Exit For
                                                    End If
                                                Next
                                            Case NSD_D_DDI_FORMULA_NO.NO_NotEqual
                                                Dim BlnNotFlg As Boolean = False
                                                For IntComparisonLoopCnt = 0 To StrList.Length - 1
                                                    If Cls_CalcInfo.CBoolean(StrList(IntComparisonLoopCnt)) = _
                                                                Con_CYRIBEXCheckBox.SetCheckBox.Checked Then
                                                        BlnNotFlg = True
                                                        Exit For
                                                    End If
                                                Next
                                                If Not BlnNotFlg Then
                                                    BlnFlg = True
                                                End If
                                        End Select

                                        If BlnFlg Then
                                            '条件文の大目を検索
                                            ChangeCtrlConditions(WriteNyukin_Info, Cls_Conditions_Item.Int_Change_No, Cls_Conditions_Item.Str_ChangeValue)
                                        End If

                                    Next


                                Catch ex As Exception

                                Finally
                                    Con_CYRIBEXCheckBox.SetCheckObject = Nothing
                                    Cls_CalcInfo = Nothing
                                End Try


                            End If
                        End If
                    End If
                Catch ex As Exception

                Finally

                End Try
            End If
            Con_CYRIBEXCheckBox = Nothing
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' CheckBoxコントロールのValidatedイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckBox_Validated(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The border goes back to unfocused on Validated rather than on LostFocus, so it
            ' resets only after validation succeeds; if validation is cancelled, the highlight
            ' stays.
            CheckBoxChange_BorderColor(sender, False)
        Catch ex As Exception

        End Try
    End Sub

#End Region
End Class
