' Releases the form's helper objects when it closes and keeps the window repainted while it is
' moved or resized. On FormClosed, each helper field is checked for Nothing, has its handlers
' detached, is disposed and is then set to Nothing. Before the text-box control info and radio
' buttons are released, the current screen selections are written to the program ini unless the
' not-save flag is set. The whole teardown sits in one Try with an empty Catch, so an exception at
' any step silently skips every later step, including the ini save if it comes first.
Imports System.Threading
Imports System.Collections.Generic

Partial Public Class SFrm_Main
    Inherits System.Windows.Forms.Form

    ''-----------------------------------------------------------------
    '' ヘルプボタンの表示ラベル情報
    ''-----------------------------------------------------------------

    ''-----------------------------------------------------------------
    '' 文字色変換コンボボックス情報リスト(コンボボックス)
    ''-----------------------------------------------------------------

    ''-----------------------------------------------------------------
    '' 制御ボタン情報クラス
    ''-----------------------------------------------------------------

    ''-----------------------------------------------------------------
    '' サブフォームにて使用されるテキストボックス
    ''-----------------------------------------------------------------

    ''-----------------------------------------------------------------
    '' チェックボックス制御クラス
    ''-----------------------------------------------------------------

    ''-----------------------------------------------------------------
    '' ラジオボタン制御クラス
    ''-----------------------------------------------------------------

    ''-----------------------------------------------------------------
    '' プログラムiniデータセーブフラグ
    ''-----------------------------------------------------------------

    Private Sub SFrm_Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' One counter is reused by every loop below; each loop reassigns it from zero, so no value
        ' carries over between loops.
        Dim L_CntIndex As Integer

        Dim C_HelpLabelInfo As NSDLabel
        Dim Cmb_BoxInfo As NSDClass.NSD_Combobox_Info


        Try

            'Dispose Timer
            If (Not (Cls_ServerTimer Is Nothing)) Then
                ' Disabling first stops the timer from raising Elapsed before the handler is
                ' detached and the timer is disposed.
                Cls_ServerTimer.Enabled = False
                RemoveHandler Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick
                Cls_ServerTimer.Dispose()
                Cls_ServerTimer = Nothing
            End If
            ''*************************************************************************************

            'Dispose An ShortCut Key
            If Not (Cls_KeyInfo Is Nothing) Then
                Cls_KeyInfo.Dispose()
                Cls_KeyInfo = Nothing
            End If
            ''*************************************************************************************

            'Dispose An Help Buttton LabelInfo
            If (Not (Cls_HelpLabelList Is Nothing)) Then
                ' Each item is cast to NSDLabel; an item of another type throws, and the empty
                ' Catch then ends the whole close sequence here.
                For L_CntIndex = 0 To Cls_HelpLabelList.Count - 1
                    C_HelpLabelInfo = CType(Cls_HelpLabelList.Item(L_CntIndex), NSDLabel)
                    C_HelpLabelInfo.Dispose()
                    C_HelpLabelInfo = Nothing
                Next
                ' The list is emptied only after every label is disposed, so no entry is left
                ' pointing to a disposed label.
                Cls_HelpLabelList.Clear()
                Cls_HelpLabelList = Nothing
            End If
            '******************************************************************

            'Dispose An ComboBox List
            If Not (Cls_CmbBoxList Is Nothing) Then
                For L_CntIndex = 0 To Cls_CmbBoxList.Count - 1
                    Cmb_BoxInfo = CType(Cls_CmbBoxList.Item(L_CntIndex), NSDClass.NSD_Combobox_Info)
                    ' The three focus and selection handlers are removed before Dispose, so the
                    ' combo box can no longer call back into this form while it is being released.
                    RemoveHandler Cmb_BoxInfo.Cls_Cmb.GotFocus, AddressOf Cmb_GotFocus
                    RemoveHandler Cmb_BoxInfo.Cls_Cmb.LostFocus, AddressOf Cmb_LostFocus
                    RemoveHandler Cmb_BoxInfo.Cls_Cmb.SelectedIndexChanged, AddressOf Cmb_SelectedIndexChanged
                    Cmb_BoxInfo.Dispose()
                    Cmb_BoxInfo = Nothing

                Next
                Cls_CmbBoxList.Clear()
                Cls_CmbBoxList = Nothing
            End If

            ' When the not-save flag is False, the ini is read fresh first, so the values this
            ' form does not set are written back as they were stored and only the picking fields
            ' below change.
            If BlnCls_WriteProgramIni_NotSave = False Then
                ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
                With ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo

                    ' The customer group text is converted with ConvertInt32 before it is stored.
                    .Int_Picking_CustomerGroupNo = ConvertInt32(Txt_CustomerGroup.Text)

                    ' SelectedIndex is stored as is, so a combo box with no selection saves -1.
                    .Int_Picking_DataKind = Cmb_DataKind.SelectedIndex
                    .Int_Picking_SearchKey = Cmb_Key.SelectedIndex
                    .Bln_Picking_AutoNo = Chk_AutoNoCount.Checked
                    .Int_Picking_SuuStyle = Cmb_Suu.SelectedIndex

                    .Int_Picking_OutPattern = Cmb_Pattern.SelectedIndex
                    .Int_Picking_OutStyle = Cmb_OutStyle.SelectedIndex


                    ' If neither radio button is checked, Int_Picking_Ornament keeps the value
                    ' just read from the ini.
                    If RB_Ornament01.Checked = True Then
                        .Int_Picking_Ornament = 0
                    ElseIf RB_Ornament02.Checked = True Then
                        .Int_Picking_Ornament = 1
                    End If
                End With
                WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)
            End If


            'Dispose An CtrlInfo
            If (Not Cls_CtrlInfo Is Nothing) Then
                ' For each text box, six handlers are detached and then its dialog form is
                ' released, in that order.
                For L_CntIndex = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                    RemoveHandler Cls_CtrlInfo.Cls_TextBox(L_CntIndex).Event_TextGotFocus, AddressOf TextBox_GotFocus
                    RemoveHandler Cls_CtrlInfo.Cls_TextBox(L_CntIndex).Event_TextLostFocus, AddressOf TextBox_LostFocus
                    RemoveHandler Cls_CtrlInfo.Cls_TextBox(L_CntIndex).SetTextBox.LostFocus, AddressOf Txt_SearchTextBox_LostFocus
                    RemoveHandler Cls_CtrlInfo.Cls_TextBox(L_CntIndex).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown



                    '▼▼▼【Ver.5.1.3】セキュリティ対策 2023/06/01
                    RemoveHandler Cls_CtrlInfo.Cls_TextBox(L_CntIndex).Event_TextKeyDown, AddressOf TextKeyDown
                    '▲▲▲【Ver.5.1.3】セキュリティ対策 ここまで
                    RemoveHandler Cls_CtrlInfo.Cls_TextBox(L_CntIndex).Event_SubFormClose, AddressOf SubFormClose
                    ' The element is passed ByRef so that Dispose_SubForm can clear the dialog
                    ' form held by this text box.
                    Call Dispose_SubForm(Cls_CtrlInfo.Cls_TextBox(L_CntIndex))

                Next

                ' Each help button's click handler is removed, and its background image is
                ' disposed and cleared, before the control info object itself is disposed.
                For L_CntIndex = 0 To Cls_CtrlInfo.Cls_Button_Help.Length - 1
                    RemoveHandler Cls_CtrlInfo.Cls_Button_Help(L_CntIndex).Click, AddressOf Btn_HelpList_Click
                    If (Not (Cls_CtrlInfo.Cls_Button_Help(L_CntIndex).BackgroundImage Is Nothing)) Then
                        Cls_CtrlInfo.Cls_Button_Help(L_CntIndex).BackgroundImage.Dispose()
                        Cls_CtrlInfo.Cls_Button_Help(L_CntIndex).BackgroundImage = Nothing
                    End If
                Next
                Cls_CtrlInfo.Dispose()
                Cls_CtrlInfo = Nothing
            End If

            ' This help button is not part of Cls_CtrlInfo, so its background image is released
            ' here on its own.
            With Btn_Help_CustomerGroup
                If (Not (.BackgroundImage Is Nothing)) Then
                    .BackgroundImage.Dispose()
                    .BackgroundImage = Nothing
                End If
            End With
            '***************************************************************************************************************************

            'Dispose An RadioButton List
            If (Not Cls_RadioButton Is Nothing) Then
                ' Each element is disposed and cleared before the array reference is dropped.
                For L_CntIndex = 0 To Cls_RadioButton.Length - 1
                    Cls_RadioButton(L_CntIndex).Dispose()
                    Cls_RadioButton(L_CntIndex) = Nothing
                Next
                Cls_RadioButton = Nothing
            End If

            ''*************************************************************************************

            If Not (Cls_UseTextBox Is Nothing) Then
                ' Only the KeyDown handler is detached from this text box before it is disposed.
                RemoveHandler Cls_UseTextBox.SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                Cls_UseTextBox.Dispose()
                Cls_UseTextBox = Nothing
            End If

            ''*************************************************************************************

            If Not (Cls_AutoCheck Is Nothing) Then
                Cls_AutoCheck.Dispose()
                Cls_AutoCheck = Nothing
            End If

            ''*************************************************************************************

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Releases the dialog form attached to one text box, together with a month calendar kept in
    ''' that form's Tag. If the Tag holds any other type, the cast throws and the empty Catch skips
    ''' disposing the dialog form.
    ''' </summary>
    Private Sub Dispose_SubForm(ByRef ClsRef_TextBox As NSDTextBox)
        Dim C_CalendarInfo As SyneLin.NSDCalendar.NSDMonthCalendar

        Try
            With ClsRef_TextBox

                If Not (.SetDialogForm Is Nothing) Then

                    If Not (.SetDialogForm.Tag Is Nothing) Then
                        C_CalendarInfo = CType(.SetDialogForm.Tag, SyneLin.NSDCalendar.NSDMonthCalendar)

                        C_CalendarInfo.Dispose()

                        C_CalendarInfo = Nothing
                        ' Clearing Tag after disposal leaves no reference on the form to the
                        ' disposed calendar.
                        .SetDialogForm.Tag = Nothing
                    End If

                    .SetDialogForm.Dispose()

                    ' With SetDialogForm set to Nothing, the Nothing check above skips this text
                    ' box on any later call.
                    .SetDialogForm = Nothing


                End If

            End With

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moving the window triggers a full repaint, which also runs the Paint handler that draws the
    ''' menu underline.
    ''' </summary>
    Private Sub SFrm_Main_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move

        Try
            Me.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A repaint at the end of a resize redraws the form at its new size, including the menu
    ''' underline.
    ''' </summary>
    Private Sub SFrm_Main_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

        Try
            Me.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub SFrm_Main_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Try
            ' The underline is drawn with the Paint event's own arguments, so it is drawn again on
            ' every repaint of the form.
            Call PaintMenuUnderLine(MenuStrip1, e)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Calls ResetStdFont on every text box in Cls_CtrlInfo. Once the form has closed and
    ''' Cls_CtrlInfo is Nothing, the access throws and the empty Catch swallows it, so nothing
    ''' changes.
    ''' </summary>
    Private Sub RestTextStdFont()
        Dim L_CntLpArea As Integer

        Try
            With Cls_CtrlInfo


                For L_CntLpArea = 0 To .Cls_TextBox.Length - 1
                    .Cls_TextBox(L_CntLpArea).ResetStdFont()
                Next


            End With
        Catch ex As Exception

        End Try


    End Sub

End Class
