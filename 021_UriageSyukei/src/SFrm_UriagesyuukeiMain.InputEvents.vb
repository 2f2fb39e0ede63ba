' Manages how this form's input controls look when focused, what the status bar says, and where
' the keyboard moves focus between them. Focus handlers light up a group-box border and set the
' help-list entry in Cls_KeyInfo, which is on for the combo boxes, off for the radio buttons and
' output button, and tied to an enabled button for text boxes. Enter and the arrow keys move focus
' along a fixed chain: SeikyuDay1, SeikyuDay2, GroupNo, Customer, Cmb_CustomerTotalStyle, then
' Cmb_Pattern, Cmb_OutStyle and the checked RB_Ornament button. Shift+Enter walks the chain
' backwards. Leaving a text box validates it: the group number is clamped and its name shown, and
' the customer code is searched in ClsPub_DataFile, opening the help list unless exactly one
' record matches. GetTextIndexNo maps a sender back to its slot in Cls_TextBox, and every text-box
' step relies on that slot.
Imports System.Windows.Forms
Partial Public Class SFrm_UriagesyuukeiMain
    Inherits System.Windows.Forms.Form

    '取引先関連

    ' テキストボックスクラス
    'キークラス

    Private Sub Cmb_Pattern_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_Pattern.GotFocus
        Try
            ' Makes the help-list key usable while this combo has focus; the radio-button and
            ' output-button focus handlers set it back to False.
            Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = True
            GB_Pattern.ForeColor = Cls_GotFocus_LabelColor
            GB_Pattern.BorderColor = Cls_GotFocus_LabelColor
            ' Update repaints the group box at once, so the highlight shows before any further
            ' work on this thread.
            GB_Pattern.Update()
            CType(sender, ComboBox).BackColor = Cls_ComboboxGotFocusColor
            ToolStripStatusLabel1.Text = "出力列順を選択してください。"
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Cmb_Pattern_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_Pattern.LostFocus
        Try
            GB_Pattern.ForeColor = Cls_LostFocus_LabelColor
            ' The Select has only a Case Else, so the border is reset to white on every loss of
            ' focus.
            Select Case True
                Case Else
                    GB_Pattern.BorderColor = Color.White
                    GB_Pattern.Update()
            End Select
            CType(sender, ComboBox).BackColor = Cls_ComboboxLostFocusColor
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_Pattern_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Cmb_Pattern.KeyDown
        Try
            ' Enter moves forward to Cmb_OutStyle, and Shift+Enter moves back to
            ' Cmb_CustomerTotalStyle, which is where forward movement from the Customer text box
            ' lands.
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Enter
                    If e.Shift Then
                        Cmb_CustomerTotalStyle.Focus()
                    Else
                        Cmb_OutStyle.Focus()
                    End If
                ' The help-list key opens the dropdown list instead of a separate help window.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList

                    CType(sender, ComboBox).DroppedDown = True
                Case System.Windows.Forms.Keys.F4

                    ' Suppressing F4 stops the ComboBox's built-in F4 dropdown toggle, so only the
                    ' help-list key opens the list.
                    e.SuppressKeyPress = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_OutStyle_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_OutStyle.GotFocus
        Try
            ' Same focus treatment as Cmb_Pattern, with its own group box and status hint.
            Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = True

            GB_OutStyle.ForeColor = Cls_GotFocus_LabelColor
            GB_OutStyle.BorderColor = Cls_GotFocus_LabelColor
            GB_OutStyle.Update()
            CType(sender, ComboBox).BackColor = Cls_ComboboxGotFocusColor
            ToolStripStatusLabel1.Text = "出力先を選択してください。"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_OutStyle_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_OutStyle.LostFocus
        Try
            GB_OutStyle.ForeColor = Cls_LostFocus_LabelColor
            ' White is the unfocused border color used throughout this form.
            GB_OutStyle.BorderColor = Color.White

            GB_OutStyle.Update()
            CType(sender, ComboBox).BackColor = Cls_ComboboxLostFocusColor
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_OutStyle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Cmb_OutStyle.KeyDown
        Try
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Enter
                    If e.Shift Then
                        Cmb_Pattern.Focus()
                    Else
                        ' Forward movement lands on whichever ornament radio button is currently
                        ' checked, so focus starts on the selected option.
                        If RB_Ornament01.Checked = True Then
                            RB_Ornament01.Focus()
                        Else
                            RB_Ornament02.Focus()
                        End If
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    CType(sender, ComboBox).DroppedDown = True
                Case System.Windows.Forms.Keys.F4
                    e.SuppressKeyPress = True
            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            'テキストKeyDown
            Dim BlnVal_KeyF2 As Boolean = False
            Select Case True
                ' Cases are tested in order and the first true one wins. The Nothing check must
                ' come first so that SetButton.Enabled is never read on a missing button. Only a
                ' box with an enabled button turns the help-list key on.
                Case CType(sender, NSDTextBox).SetButton Is Nothing        'ボタンがない
                Case CType(sender, NSDTextBox).SetButton.Enabled = False
                Case Else
                    BlnVal_KeyF2 = True
            End Select
            Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = BlnVal_KeyF2
            ' Highlights the group boxes linked to this text box; TextBox_LostFocus_Sub resets
            ' them.
            TextBox_BorderColor(sender, True)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The work is kept in a separate method so it can be called with a plain sender,
            ' without event arguments.
            TextBox_LostFocus_Sub(sender)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' テキストボックスのフォーカスチェック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_LostFocus_Sub(ByVal sender As Object)
        Try
            Dim ClsLoc_IndexNo As NSD_PG_TextBox_Index

            ' The border is reset before validation, so the box looks unfocused even if a later
            ' step fails.
            TextBox_BorderColor(sender, False)
            ' Gives -1 when the sender is not one of Cls_TextBox or their buttons; -1 matches no
            ' Case, so nothing is validated.
            ClsLoc_IndexNo = GetTextIndexNo(sender)
            Select Case ClsLoc_IndexNo

                ' SeikyuDay1 has no check on leaving; SeikyuDay2 is not listed at all and is
                ' likewise left as typed.
                Case NSD_PG_TextBox_Index.Index_SeikyuDay1
                Case NSD_PG_TextBox_Index.Index_GroupNo
                    Dim Cls_GroupTextBox As TextBox
                    Dim IntVal_GroupIndexNo As Integer = 0

                    Cls_GroupTextBox = DirectCast(sender, NSDTextBox).SetTextBox
                    '番号チェック
                    If IsNumeric(Cls_GroupTextBox.Text) = True Then
                        IntVal_GroupIndexNo = CInt(Cls_GroupTextBox.Text)
                    End If
                    ' Valid group numbers run from 1 to Length-1 of Cls_Item. For example, with 5
                    ' items an entry of 7 or -2 becomes 0, while 3 stays 3.
                    Select Case IntVal_GroupIndexNo
                        Case Is < 0, _
                             Is > ClsPub_Table.MyCustomerGroupInfo.Cls_Item.Length - 1
                            IntVal_GroupIndexNo = 0
                    End Select
                    ' Writes back the normalized number, so text such as " 03" is shown as "3".
                    Cls_GroupTextBox.Text = CStr(IntVal_GroupIndexNo)

                    '名称
                    If IntVal_GroupIndexNo = 0 Then
                        Lbl_GroupNo_Help.Text = "グループ指定なし"
                    Else
                        Lbl_GroupNo_Help.Text = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntVal_GroupIndexNo).Str_Name
                    End If

                Case NSD_PG_TextBox_Index.Index_Customer, _
                   NSD_PG_TextBox_Index.Index_Customer
                    ' An empty customer code shows StrCst_CustomerNothing and skips the search
                    ' entirely.
                    If String.IsNullOrEmpty(Cls_TextBox(ClsLoc_IndexNo).SetTextBox.Text) = True Then
                        Select Case ClsLoc_IndexNo
                            Case NSD_PG_TextBox_Index.Index_Customer
                                Lbl_Customer1_Help.Text = StrCst_CustomerNothing
                        End Select
                    Else
                        Dim ClsLoc_TblNo As NSDSystemTable.TableNo
                        Dim ClsLoc_FieldNo As Integer
                        Dim BlnVal_OK As Boolean


                        ClsLoc_TblNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo

                        ClsLoc_FieldNo = 0
                        BlnVal_OK = False
                        ' Runs before the text is read for the search, so whatever it leaves in
                        ' the text box is what gets searched.
                        SetAutoNoCount(Cls_CustomerFileInfo, ClsLoc_TblNo, ClsLoc_FieldNo, Nothing, Cls_TextBox(ClsLoc_IndexNo).SetTextBox)
                        '検索データ取得
                        Dim ClsLoc_SearchselUseKind(0) As NSDDataFile.NSD_DATA_USE_KIND
                        Dim ClsLoc_SearchDataList() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
                        Dim StrLoc_Search As String
                        StrLoc_Search = Cls_TextBox(ClsLoc_IndexNo).SetTextBox.Text
                        ' Restricts the search to records whose use kind is USE_OK.
                        ClsLoc_SearchselUseKind(0) = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                        ' Matches are read back from ClsLoc_SearchDataList after this call.
                        ClsPub_DataFile.GetSearchOneData(Cls_CustomerFileInfo, 0, StrLoc_Search, 1, ClsLoc_SearchselUseKind, ClsLoc_SearchDataList)

                        If Not (ClsLoc_SearchDataList Is Nothing) Then
                            ' Only a single match fills in the customer automatically; zero or
                            ' several matches leave BlnVal_OK False.
                            If ClsLoc_SearchDataList.Length = 1 Then
                                ' Must be set before SetCustomerTextBox, because that method picks
                                ' its target text box from IntCls_HelpTextBoxIndex.
                                Me.IntCls_HelpTextBoxIndex = ClsLoc_IndexNo

                                '検索データ有り
                                BlnVal_OK = SetCustomerTextBox(ClsLoc_SearchDataList(0).Int64_RecodeNo)
                            End If
                        End If
                        If BlnVal_OK = False Then
                            ' When no unique customer was applied, opens the help list for this
                            ' box so the user can pick one.
                            Btn_HelpList_Click_Sub(ClsLoc_IndexNo)
                        End If


                    End If
            End Select



        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 入力されたコードから取引先テーブルを取得し値を設定
    ''' </summary>
    ''' <param name="Int64Val_RecodeNo">取得する取引先テーブル.レコード番号</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetCustomerTextBox(ByVal Int64Val_RecodeNo As Int64) As Boolean
        ' Stays False when the record cannot be read or any step throws; TextBox_LostFocus_Sub
        ' then falls back to the help list.
        Dim BlnVal_CustomerOK As Boolean = False
        Try
            Dim Cls_CustomerCommonInfo As NSDSystemTable.NSDTbl_CustomerCommonInfo
            '取得
            Cls_CustomerCommonInfo = GetCustomerData(Int64Val_RecodeNo)
            If Not (Cls_CustomerCommonInfo Is Nothing) Then

                ' Replaces the typed text with the record's own code Str_No, so the box shows the
                ' stored form of the code.
                Cls_TextBox(Me.IntCls_HelpTextBoxIndex).SetTextBox.Text = Cls_CustomerCommonInfo.Str_No

                Select Case Me.IntCls_HelpTextBoxIndex
                    Case NSD_PG_TextBox_Index.Index_Customer
                        Lbl_Customer1_Help.Text = Cls_CustomerCommonInfo.Str_RName
                    Case NSD_PG_TextBox_Index.Index_Customer
                        Lbl_Customer1_Help.Text = Cls_CustomerCommonInfo.Str_RName
                End Select

                ' Set only after both the code and the name label are written.
                BlnVal_CustomerOK = True
            End If
        Catch ex As Exception

        End Try
        Return BlnVal_CustomerOK
    End Function

    ''' <summary>
    ''' データ読込み
    ''' </summary>
    ''' <param name="Int64Val_RecodeNo">取得する取引先テーブル.レコード番号</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCustomerData(ByVal Int64Val_RecodeNo As Int64) As NSDSystemTable.NSDTbl_CustomerCommonInfo
        ' A record that cannot be read leaves this as Nothing.
        Dim Cls_Customer As Object = Nothing
        Try
            Dim IntLoc_ErrNo As Integer

            IntLoc_ErrNo = 0

            ' IntLoc_ErrNo is not examined afterwards; the result depends only on what lands in
            ' Cls_Customer.
            ClsPub_DataFile.Read_DataFile(Cls_Customer, IntLoc_ErrNo, Cls_CustomerFileInfo.FileNo, Int64Val_RecodeNo, Nothing)
        Catch ex As Exception

        End Try
        ' DirectCast of Nothing yields Nothing, which SetCustomerTextBox treats as not found.
        Return DirectCast(Cls_Customer, NSDSystemTable.NSDTbl_CustomerCommonInfo)
    End Function

    'テキストのKeyDown
    Private Sub TextKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Dim ClsLoc_NextIndexNo As NSD_PG_TextBox_Index
            Dim ClsLoc_IndexNo As NSD_PG_TextBox_Index
            Dim IntLoc_Move As Integer 'カーソルの移動状態

            ' The help-list key clicks the box's button if it has one. It then leaves at once, so
            ' the key is never treated as navigation.
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    With CType(sender, NSDTextBox)
                        If .SetButton Is Nothing Then

                        Else
                            .SetButton.PerformClick()
                        End If
                    End With
                    Exit Sub
            End Select

            ' 0 means no move, 1 means previous field, 2 means next field.
            IntLoc_Move = 0
            Select Case e.KeyCode

                Case System.Windows.Forms.Keys.Up
                    IntLoc_Move = 1

                Case System.Windows.Forms.Keys.Down
                    IntLoc_Move = 2

                ' Enter moves forward, and Shift+Enter moves back, the same as Up.
                Case System.Windows.Forms.Keys.Enter
                    Select Case e.Shift
                        Case True
                            IntLoc_Move = 1
                        Case False
                            IntLoc_Move = 2
                    End Select

            End Select

            ClsLoc_IndexNo = GetTextIndexNo(sender)
            ' -1 means no text box should receive focus; the Customer case below moves focus
            ' itself instead.
            ClsLoc_NextIndexNo = -1
            Select Case IntLoc_Move
                Case 0
                Case 1
                    Select Case ClsLoc_IndexNo
                        ' SeikyuDay1 is first in the chain, so moving back from it does nothing.
                        Case NSD_PG_TextBox_Index.Index_SeikyuDay1
                        Case NSD_PG_TextBox_Index.Index_SeikyuDay2
                            ClsLoc_NextIndexNo = NSD_PG_TextBox_Index.Index_SeikyuDay1
                        Case NSD_PG_TextBox_Index.Index_GroupNo
                            ClsLoc_NextIndexNo = NSD_PG_TextBox_Index.Index_SeikyuDay2
                        Case NSD_PG_TextBox_Index.Index_Customer
                            ClsLoc_NextIndexNo = NSD_PG_TextBox_Index.Index_GroupNo
                    End Select
                Case 2
                    Select Case ClsLoc_IndexNo
                        Case NSD_PG_TextBox_Index.Index_SeikyuDay1
                            ClsLoc_NextIndexNo = NSD_PG_TextBox_Index.Index_SeikyuDay2
                        Case NSD_PG_TextBox_Index.Index_SeikyuDay2
                            ClsLoc_NextIndexNo = NSD_PG_TextBox_Index.Index_GroupNo
                        Case NSD_PG_TextBox_Index.Index_GroupNo
                            ClsLoc_NextIndexNo = NSD_PG_TextBox_Index.Index_Customer
                        Case NSD_PG_TextBox_Index.Index_Customer

                            ' Forward from the last text box leaves the text boxes for the
                            ' combo-box part of the chain.
                            Cmb_CustomerTotalStyle.Focus()
                    End Select

            End Select

            If ClsLoc_NextIndexNo <> -1 Then
                ' Relies on Cls_TextBox positions matching the NSD_PG_TextBox_Index values.
                Cls_TextBox(ClsLoc_NextIndexNo).SetTextBox.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' テキストボックスのAcitive,NonActiveのLabel色を設定
    ''' </summary>
    ''' <param name="ClsRef_TextBox">テキストボックス</param>
    ''' <param name="BlnVal_GotFocus">True..GotFocus False..LostFocus</param>
    ''' <remarks></remarks>
    Private Sub TextBox_BorderColor(ByRef ClsRef_TextBox As NSDTextBox, ByVal BlnVal_GotFocus As Boolean)
        Try
            Dim IntLoc_Index As Integer

            With ClsRef_TextBox
                ' A text box without linked label controls gets no border change.
                If .LabelCtrlList Is Nothing Then

                Else
                    For IntLoc_Index = 0 To .LabelCtrlList.Count - 1
                        ' Only NSDGroupBox entries are recolored; other label controls in the list
                        ' are skipped.
                        If TypeOf .LabelCtrlList(IntLoc_Index) Is SyneLin.NSDGroupBox Then
                            With DirectCast(.LabelCtrlList(IntLoc_Index), SyneLin.NSDGroupBox)
                                If BlnVal_GotFocus = True Then
                                    ' The focus color comes from the text box's own
                                    ' GotFocus_LabelColor, not from the form-wide
                                    ' Cls_GotFocus_LabelColor used by the combos.
                                    .BorderColor = ClsRef_TextBox.GotFocus_LabelColor
                                Else
                                    .BorderColor = Color.White
                                End If
                                .Update()
                            End With
                        End If
                    Next
                End If

            End With
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' 今回クリックされたボタンまたはKEYがどのインデックスのTEXTBOXという情報を取得する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetTextIndexNo(ByVal sender As Object) As NSD_PG_TextBox_Index
        Dim ClsLoc_Index As NSD_PG_TextBox_Index
        Dim ClsLoc_TextBoxIndex As NSD_PG_TextBox_Index
        ' -1 is returned when no slot matches or the sender is neither an NSDTextBox nor a Button.
        ClsLoc_Index = -1
        Try
            ' The loop variable is the index enum itself, so the returned value is the position in
            ' Cls_TextBox.
            For ClsLoc_TextBoxIndex = 0 To Cls_TextBox.Length - 1
                ' A text box is compared with each slot directly, while a button is compared with
                ' each slot's SetButton. This lets a help button resolve to the index of its text
                ' box.
                If (TypeOf sender Is NSDTextBox) = True Then
                    'テキストボックス
                    If Object.Equals(sender, Cls_TextBox(ClsLoc_TextBoxIndex)) = False Then

                        Continue For
                    End If
                    ClsLoc_Index = ClsLoc_TextBoxIndex
                    Exit For
                ElseIf (TypeOf sender Is System.Windows.Forms.Button) = True Then
                    'ボタン
                    If Object.Equals(sender, Cls_TextBox(ClsLoc_TextBoxIndex).SetButton) = False Then

                        Continue For
                    End If

                    ClsLoc_Index = ClsLoc_TextBoxIndex
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
        Return ClsLoc_Index
    End Function

    '2014/02/14 ADD ---------------------------------------------------- START
    Private Sub RB_Ornament_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_Ornament01.GotFocus, RB_Ornament02.GotFocus
        Try
            ' The radio buttons have no help list, so the key is turned off.
            Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False

            ' The border lights up without a status-bar hint, unlike the combo boxes.
            GB_Ornament.BorderColor = Cls_GotFocus_LabelColor
            GB_Ornament.Update()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RB_Ornament_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_Ornament01.LostFocus, RB_Ornament02.LostFocus
        Try
            GB_Ornament.BorderColor = Color.White
            GB_Ornament.Update()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RB_Ornament01_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles RB_Ornament01.PreviewKeyDown
        Try
            Select Case e.KeyCode
                ' Marking these arrows as input keys sends them to KeyDown instead of the radio
                ' group's own arrow navigation. Right is left to the default handling.
                Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Down

                    e.IsInputKey = True
                Case System.Windows.Forms.Keys.Left

                    e.IsInputKey = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RB_Ornament01_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RB_Ornament01.KeyDown
        Try
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Up  'アップキー押下時。
                    ' Up jumps back to Cmb_Pattern, skipping Cmb_OutStyle.
                    Cmb_Pattern.Focus()

                Case System.Windows.Forms.Keys.Down  'ダウンキー押下時処理終了。
                    ' Down is captured but does nothing, so focus stays on the button.
                    Exit Sub

                Case System.Windows.Forms.Keys.Enter

                    ' Only Shift+Enter moves, back to Cmb_OutStyle; plain Enter does nothing here.
                    If e.Shift = True Then
                        Cmb_OutStyle.Focus()

                    Else

                    End If

                Case System.Windows.Forms.Keys.Left
                    ' Left from the first ornament button returns to Cmb_OutStyle.
                    Cmb_OutStyle.Focus()

            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RB_Ornament02_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles RB_Ornament02.PreviewKeyDown
        Try
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Down

                    e.IsInputKey = True
                ' Right is captured, but RB_Ornament02_KeyDown has no Right case, so Right does
                ' nothing on this button.
                Case System.Windows.Forms.Keys.Right

                    e.IsInputKey = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RB_Ornament02_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RB_Ornament02.KeyDown
        Try
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Up  'アップキー押下時。
                    ' Same Up and Enter behavior as RB_Ornament01, without the Left case.
                    Cmb_Pattern.Focus()

                Case System.Windows.Forms.Keys.Down  'ダウンキー押下時処理終了。
                    Exit Sub

                Case System.Windows.Forms.Keys.Enter
                    If e.Shift = True Then
                        Cmb_OutStyle.Focus()

                    Else

                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    '2014/02/14 ADD ---------------------------------------------------- END


    Private Sub Btn_Out_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The output button has no help list, so the key is turned off.
            Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False
            ' The status bar says the data will be printed.
            ToolStripStatusLabel1.Text = "データを印刷します。"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Out_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Up
                    ' Up is taken as an input key so that it reaches Btn_Out_KeyDown instead of
                    ' moving focus.
                    e.IsInputKey = True

            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Out_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Up

                    ' Up is captured and ignored, so focus stays on the button.
                    Exit Sub
            End Select
        Catch ex As Exception

        End Try
    End Sub

End Class
