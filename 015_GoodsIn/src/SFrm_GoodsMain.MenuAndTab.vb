' Serves the goods entry form's menu commands, its owner-drawn tab strip and the per-table helper
' windows. Menu handlers show modal dialogs (colour, data number change, memo, about), open help
' addresses through the shell, or rewrite the program settings and restart the application for a
' new display size. SetOtherFormInfo and SetHelpList build or release arrays indexed directly by
' CYRIBEXSystemTable.TableNo, and HelpListResultEvent passes the record picked in a help list to
' Cls_InpuCommon. Tab painting keeps measured tab sizes in a CYRIBEX_PG_TagItemSize held in the
' TabControl's Tag, whose arrays SetTabInitInfo sizes before TabControl_DrawItem indexes them.
Option Explicit On

Imports GoodsIn.DefineCommon
Imports CYRIBEX_SystemTable.SystemCommon

Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

#Region "データ項目"

#End Region

#Region "メニューアイテム"
#End Region

#Region "Tab"
#End Region

#Region "背景"
    ''' <summary>表示色の設定</summary>
    Private Sub TSMI_DispColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_DispColor.Click
        ' Dialog_Color is shown modally with this form as owner and nothing is read back from it
        ' here, so any change it makes is applied inside the dialog; the Using block disposes it
        ' on every path.
        Try

            Using MyDlg As New Dialog_Color
                With MyDlg

                    .ShowDialog(Me)

                End With
            End Using

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "表示サイズ"

    ''' <summary>
    ''' 表示サイズの変更
    ''' </summary>
    Private Sub TSMI_Size_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Size_Normal.Click, TSMI_Size_Middle.Click, TSMI_Size_Large.Click
        ' The Normal, Middle and Large menu items share this handler, and each item's Tag carries
        ' the NSD_CONTROL_STATE_STYLE value stored as the new display size.
        Try

            ' The settings file is re-read before the size is changed, so the write carries the
            ' file's current values rather than whatever was loaded at start-up. Answering No here
            ' leaves the file untouched.
            If CYRIBEXMsgBox("画面サイズを変更する場合は、プログラムの再起動が必要になります。" & vbCrLf & "画面サイズを変更します。よろしいですか？", _
                         MessageBoxButtons.YesNo, _
                         Nothing, _
                         MessageBoxIcon.Question, _
                         MessageBoxDefaultButton.Button1, _
                         Me) = Windows.Forms.DialogResult.Yes Then
                '----------------------------------------------------------------------------------
                'プログラム情報を最新にする
                '----------------------------------------------------------------------------------
                ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
                '----------------------------------------------------------------------------------
                'クリック時の値をプログラム情報に反映
                '----------------------------------------------------------------------------------
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize = CType(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag, CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE)
                '----------------------------------------------------------------------------------
                'プログラム情報を書き込み
                '----------------------------------------------------------------------------------
                WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

                ' The new size is already written at this point, so answering No keeps it saved
                ' and it takes effect only on the next start.
                If CYRIBEXMsgBox("プログラムを再起動します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then

                    ' The flag is raised before Application.Restart, so it is already set while
                    ' the open forms close during the restart.
                    BlnCls_Restart = True
                    Application.Restart()

                End If

            End If

        Catch ex As Exception
            ' Unlike the other handlers in this form, which swallow exceptions silently, this one
            ' reports the error message to the user.
            CYRIBEXMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub

#End Region

#Region "データ№変更"
    Private Sub TSMI_ChangeNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_ChangeNo.Click
        Try
            Using MyDlg_ChangeNo As New Dialog_ChangeNo
                With MyDlg_ChangeNo
                    Dim StrWk_Text As String
                    Dim IntWk_TextIndex As Integer
                    ' The dialog title is the menu text with any accelerator suffix cut off, e.g.
                    ' "データ№変更(&N)" becomes "データ№変更"; when "(&" is absent the first plain "(" is
                    ' used, and with neither the whole text is kept.
                    StrWk_Text = TSMI_ChangeNo.Text
                    IntWk_TextIndex = StrWk_Text.IndexOf("(&")
                    If IntWk_TextIndex = -1 Then
                        IntWk_TextIndex = StrWk_Text.IndexOf("(")
                    End If
                    If IntWk_TextIndex <> -1 Then
                        StrWk_Text = StrWk_Text.Substring(0, IntWk_TextIndex)
                    End If
                    .TitleName = StrWk_Text
                    ' The dialog gets the Int64Cls_ReadDataID object itself, and after OK its
                    ' first element is used as the record to display, so the dialog's changes to
                    ' it decide what is read next.
                    .RecodeNoS = Int64Cls_ReadDataID
                    .TableNo = CInt(IntCls_MainTableNo)
                    ' A fresh CYRIBEX_PG_DataReadWriteInfo is filled by Init_DataReadWriteInfo
                    ' only to supply the table file number list and the link information; the rest
                    ' of it is not passed on.
                    Dim ClsWk_DataReadInfo As New CYRIBEX_PG_DataReadWriteInfo
                    Init_DataReadWriteInfo(ClsWk_DataReadInfo, Nothing)
                    .FileNoS = ClsWk_DataReadInfo.Int_TableFileNoList
                    .LinkIDInfo = ClsWk_DataReadInfo.Int_LinkDataInfo
                    .FileInfo = Cls_FileInfo
                    .ChangeDataStyle = Dialog_ChangeNo.NSD_ChangeDataStyle.Style_AnyTableLinkDataID
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' Only an OK result reloads the form; cancelling leaves the displayed data
                        ' as it was.
                        DataReadAndDisp(Int64Cls_ReadDataID(0))
                    End If
                End With
            End Using
        Catch ex As Exception
        End Try
    End Sub


#End Region

#Region "ヘルプ"

    Private Sub TSMI_HELP_Contents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_HELP_Contents.Click
        Try

            ' Process.Start with an address string opens it through the shell's default handler;
            ' if that fails the exception is swallowed and nothing is shown.
            Process.Start(StrCls_Help_Url)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TSMI_Used_Move_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Used_Move.Click
        Try

            ' Same pattern as the help contents item, with a different address field.
            Process.Start(StrCls_Used_Move_Url)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TSMI_HELP_HP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_HELP_HP.Click
        Try

            ' Same pattern again, using the shared public web address rather than a field of this
            ' form.
            Process.Start(StrPub_CYRIBEX_WebAddress)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TSMI_HELP_Version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_HELP_Version.Click
        Try

            Using MyForm As New SFrm_About

                ' The about form is modal and owned by this form; Using disposes it once it
                ' closes.
                MyForm.ShowDialog(Me)

            End Using

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "メモ欄"
    ''' <summary>メモ欄を開く</summary>
    Private Sub Btn_Memo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Memo.Click
        Try
            Using MyDlg As New Dialog_Memo
                With MyDlg
                    Dim CtrlWk_TextBox As CYRIBEXTextBox
                    ' The memo box is located through the main control info for
                    ' IntPrv_MainCtrlInfoNo at the special memo text index, and must be a
                    ' CYRIBEXTextBox or the cast throws and the handler does nothing.
                    CtrlWk_TextBox = CType(Cls_MainCtrlInfo.Cls_OneTableInfo(CInt(IntPrv_MainCtrlInfoNo)).Cls_CtrlList(Cls_SpeciallyIndexInfo.IntCls_TextIndex_Memo), CYRIBEXTextBox)
                    ' The dialog edits a copy of the text; cancelling leaves the text box
                    ' unchanged.
                    .MemoText = CtrlWk_TextBox.SetTextBox.Text
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        CtrlWk_TextBox.SetTextBox.Text = .MemoText
                        ' After writing the edited text back, the same routine that runs when the
                        ' user leaves the text box is called, so the new memo gets the same
                        ' follow-up handling as typed input.
                        Call TextBox_LostFocus_Sub(CtrlWk_TextBox)
                    End If
                End With
            End Using
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "書き込むボタンの使用可能、不可"
    ''' <summary>
    ''' Keeps the Write menu item and the write key's entry in Cls_KeyInfo in step; while
    ''' Cls_KeyInfo is still Nothing only the menu item changes.
    ''' </summary>
    Private Sub SetEnabled_WriteButton(ByVal BlnVal_Enabled As Boolean)
        Try
            TSMI_Write.Enabled = BlnVal_Enabled
            If Cls_KeyInfo IsNot Nothing Then
                Cls_KeyInfo.Item(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write) = BlnVal_Enabled
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "ヘルプ"

    ''' <summary>
    ''' Passing False disposes every created form, clears each slot and drops the array; passing
    ''' True builds a new array. The ElseIf test against BlnTrue is reached only when the value is
    ''' True.
    ''' </summary>
    Private Sub SetOtherFormInfo(ByVal BlnVal_Set As Boolean)
        Dim BlnTrue As Boolean = True
        Try
            If BlnVal_Set = False Then
                If Cls_OtherForm IsNot Nothing Then
                    For IntLoopCnt As Integer = 0 To Cls_OtherForm.Length - 1
                        If Cls_OtherForm(IntLoopCnt) Is Nothing Then
                            Continue For
                        End If
                        If Cls_OtherForm(IntLoopCnt).Cls_Form IsNot Nothing Then
                            Cls_OtherForm(IntLoopCnt).Cls_Form.Dispose()
                            Cls_OtherForm(IntLoopCnt).Cls_Form = Nothing
                        End If
                        Cls_OtherForm(IntLoopCnt) = Nothing
                    Next
                    Cls_OtherForm = Nothing
                End If
            ElseIf BlnVal_Set = BlnTrue Then
                ' The upper bound is MaxIndex, so the array has MaxIndex + 1 slots and a TableNo
                ' value is used directly as the index.
                Cls_OtherForm = New CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormInfo(CYRIBEXSystemTable.TableNo.MaxIndex) {}
                For IntTableNoLoopCnt As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_ServerKanri To CYRIBEXSystemTable.TableNo.MaxIndex
                    Select Case IntTableNoLoopCnt
                        ' Server management, client management and sales slip tables get no entry,
                        ' so their slots stay Nothing and the release loop skips them.
                        Case CYRIBEXSystemTable.TableNo.Tbl_ServerKanri, CYRIBEXSystemTable.TableNo.Tbl_ClientKanri, CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
                        Case Else
                            Cls_OtherForm(IntTableNoLoopCnt) = New CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormInfo
                            With Cls_OtherForm(IntTableNoLoopCnt)
                                .Int_Form_TableNo = IntTableNoLoopCnt
                                Select Case IntTableNoLoopCnt
                                    ' The notification table gets an info entry with its table
                                    ' number but no form, so its Cls_Form stays Nothing.
                                    Case CYRIBEXSystemTable.TableNo.Tbl_OtodokeInfo
                                    Case Else
                                        .Cls_Form = New SFrm_WriteMain
                                End Select
                            End With
                    End Select
                Next IntTableNoLoopCnt
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds or releases one help list per table, indexed by TableNo like SetOtherFormInfo; only
    ''' the server and client management slots stay Nothing.
    ''' </summary>
    Private Sub SetHelpList(ByVal BlnVal_Set As Boolean)
        Dim BlnTrue As Boolean = True
        Try
            If BlnVal_Set = False Then
                If Cls_HelpList IsNot Nothing Then
                    For IntLoopCnt As Integer = 0 To Cls_HelpList.Length - 1
                        If Cls_HelpList(IntLoopCnt) IsNot Nothing Then
                            ' The result handler is removed before Dispose, so a released list no
                            ' longer holds a delegate back to this form.
                            RemoveHandler Cls_HelpList(IntLoopCnt).Event_HelpListResult, AddressOf HelpListResultEvent
                            Cls_HelpList(IntLoopCnt).Dispose()
                            Cls_HelpList(IntLoopCnt) = Nothing
                        End If
                    Next
                    Cls_HelpList = Nothing
                End If
            ElseIf BlnVal_Set = BlnTrue Then
                Cls_HelpList = New SFrm_HelpList(CYRIBEXSystemTable.TableNo.MaxIndex) {}
                For IntTableNoLoopCnt As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_ServerKanri To CYRIBEXSystemTable.TableNo.MaxIndex
                    Select Case IntTableNoLoopCnt
                        Case CYRIBEXSystemTable.TableNo.Tbl_ServerKanri, CYRIBEXSystemTable.TableNo.Tbl_ClientKanri
                        Case Else
                            Cls_HelpList(IntTableNoLoopCnt) = New SFrm_HelpList
                            With Cls_HelpList(IntTableNoLoopCnt)
                                ' The title is the table's name with "台帳" removed and "一覧"
                                ' appended, e.g. "商品台帳" becomes "商品一覧".
                                .Title = ClsPub_DataFile.UseTableName(IntTableNoLoopCnt).ToString.Replace("台帳", "") & "一覧"
                                .FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_DataFile.UseTableName(IntTableNoLoopCnt).Name)
                                ' Each list starts on search info 0 with single selection and the
                                ' form's font scale; single selection matches HelpListResultEvent
                                ' reading only the first search key.
                                .SearchInfoNo = 0
                                .MultiSelect = False
                                .UseKind = False
                                .FontSizeRate = SngCls_FontRate
                                AddHandler .Event_HelpListResult, AddressOf HelpListResultEvent
                            End With
                    End Select
                Next IntTableNoLoopCnt
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On OK the chosen record is forwarded to Cls_InpuCommon; Cancel does nothing beyond clearing
    ''' Caller below.
    ''' </summary>
    Private Sub HelpListResultEvent(ByVal sender As Object, ByVal e As SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE)
        Try
            Select Case e
                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_OK
                    Dim IntWk_TableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_ServerKanri
                    Dim IntWk_Kind As Integer = 0
                    Dim Int64Wk_DataID As Int64 = 0
                    Dim IntWk_CtrlIndex As Integer = 0
                    With CType(sender, SFrm_HelpList)
                        IntWk_TableNo = CType(.TableNo, CYRIBEXSystemTable.TableNo)
                        Cls_InpuCommon.MainTableNo = IntWk_TableNo
                        ' A LinkSourceTableNo other than -1 replaces the main table number, yet
                        ' SetData_AnyCtrl below still receives the list's own TableNo, so the two
                        ' can differ.
                        If .LinkSourceTableNo <> -1 Then
                            Cls_InpuCommon.MainTableNo = CType(.LinkSourceTableNo, CYRIBEXSystemTable.TableNo)
                        End If
                        Int64Wk_DataID = .SearchKeyList(0).Int64_RecodeNo
                        ' The control index, style and parent control info all come from the text
                        ' box that opened the list, so the value lands back in that same control.
                        IntWk_CtrlIndex = CType(.Caller, CYRIBEXTextBox).IndexNo
                        IntWk_Kind = CType(.Caller, CYRIBEXTextBox).StyleNo
                        ' A style of -1 is passed on as kind 0.
                        If IntWk_Kind = -1 Then
                            IntWk_Kind = 0
                        End If
                        Cls_InpuCommon.OneCtrlInfo = CType(CType(.Caller, CYRIBEXTextBox).ParentInfo, CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo)
                    End With
                    Cls_InpuCommon.SetData_AnyCtrl(Int64Wk_DataID, CInt(IntWk_TableNo), IntWk_Kind, IntWk_CtrlIndex, -1)
                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_Cancel
            End Select
            ' Caller is cleared on both OK and Cancel, so the list does not keep a reference to
            ' the text box. Caller must be a CYRIBEXTextBox. Any other type throws, and Caller is
            ' then left set.
            CType(sender, SFrm_HelpList).Caller = Nothing
        Catch ex As Exception
        End Try
    End Sub


#End Region

#Region "各タブの情報"
    ''' <summary>
    ''' Creates the tag object on the first call and resizes its two arrays to the page count. ReDim
    ''' Preserve keeps earlier measurements, e.g. growing from 3 to 4 pages keeps entries 0 to 2,
    ''' and zero pages leaves both arrays empty.
    ''' </summary>
    Private Sub SetTabInitInfo(ByRef CtrlRef_Tab As TabControl)
        Try
            If CtrlRef_Tab.Tag Is Nothing Then
                CtrlRef_Tab.Tag = New CYRIBEX_PG_TagItemSize
            End If
            With CType(CtrlRef_Tab.Tag, CYRIBEX_PG_TagItemSize)
                ReDim Preserve .Bounds(CtrlRef_Tab.TabPages.Count - 1)
                ReDim Preserve .SetBound(CtrlRef_Tab.TabPages.Count - 1)
            End With
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Tab　描画"
    ''' <summary>
    ''' Paints one tab: its page's back colour, a title-colour bar on the selected tab while focus
    ''' is inside the tab control, centred black text, and parent-coloured fills over the strip's
    ''' gaps. The first draw of each tab records its bounds, and the strip geometry is worked out
    ''' once all are known.
    ''' </summary>
    Private Sub TabControl_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Tab_Goods.DrawItem
        Dim BrushWk_Back As Drawing.SolidBrush = Nothing
        Try
            Dim CtrlWk_Tab As TabControl = CType(sender, TabControl)
            Dim StrWk_Text As String = CtrlWk_Tab.TabPages.Item(e.Index).Text
            BrushWk_Back = GetTabParentBackColor(CtrlWk_Tab.Parent)
            ' Two pixels is the gap used until Int_TabWakuWidth has been measured.
            Dim IntSpc_X As Integer = 2
            If CtrlWk_Tab.Tag IsNot Nothing Then
                With CType(CtrlWk_Tab.Tag, CYRIBEX_PG_TagItemSize)
                    If .Int_TabWakuWidth <> -1 Then
                        IntSpc_X = .Int_TabWakuWidth
                    End If
                    If .Bln_SetOk = False Then
                        If .SetBound(e.Index) = False Then
                            .Bounds(e.Index) = e.Bounds
                            .SetBound(e.Index) = True
                        End If
                        Dim BlnWk_Set As Boolean = True
                        ' 99999 starts above any tab height, so the first recorded tab always sets
                        ' the minimum.
                        Dim IntWk_Min As Integer = 99999
                        For IntLoopCnt As Integer = 0 To .SetBound.Length - 1
                            If .SetBound(IntLoopCnt) = False Then
                                BlnWk_Set = False
                                Exit For
                            Else
                                If IntWk_Min > .Bounds(IntLoopCnt).Height Then
                                    IntWk_Min = .Bounds(IntLoopCnt).Height
                                End If
                            End If
                        Next
                        ' With every tab measured, the border width is ItemSize.Height minus the
                        ' smallest tab height, e.g. 24 − 20 = 4. The free area starts after the
                        ' last tab plus the gap, e.g. X 150 + width 60 + 2 = 212, and on a
                        ' 300-pixel control is 88 wide; these values are then frozen by Bln_SetOk.
                        If BlnWk_Set = True Then
                            Dim IntWk_Index As Integer = .Bounds.Length - 1
                            .Int_TabWakuWidth = CtrlWk_Tab.ItemSize.Height - IntWk_Min
                            .Int_AfterSpaceX = .Bounds(IntWk_Index).X + .Bounds(IntWk_Index).Width + IntSpc_X
                            .Int_AfterSpaceWidth = CtrlWk_Tab.Width - .Int_AfterSpaceX
                            .Bln_SetOk = True
                        End If
                    End If
                    If .Bln_SetOk = True Then
                        ' The area right of the last tab is filled with the parent's colour, one
                        ' pixel taller than the header row, so no default tab background shows
                        ' there.
                        Dim RectWk_PG_Setting = New System.Drawing.Rectangle(.Int_AfterSpaceX, 0, .Int_AfterSpaceWidth, CtrlWk_Tab.ItemSize.Height + 1)
                        e.Graphics.FillRectangle(BrushWk_Back, RectWk_PG_Setting)
                    End If
                End With
            End If

            Using BrushWk_Text As New Drawing.SolidBrush(Drawing.Color.Black)
                Using BrushWk_TabBack As New System.Drawing.SolidBrush(CtrlWk_Tab.TabPages.Item(e.Index).BackColor)
                    Using StrFmt_Title As New Drawing.StringFormat
                        With StrFmt_Title
                            .Alignment = StringAlignment.Center
                            .LineAlignment = StringAlignment.Center
                        End With

                        e.Graphics.FillRectangle(BrushWk_TabBack, e.Bounds)
                        ' The accent bar needs both the selected state and the active control
                        ' being the tab control or inside it; otherwise the selected tab is drawn
                        ' like the others.
                        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                            If IsActiveOk(Me.ActiveControl, CType(sender, Windows.Forms.Control)) = True Then
                                Dim IntWk_Size_Line As Integer = 3
                                Dim BrushWk_TitleForColor As Drawing.SolidBrush = Nothing
                                Try
                                    ' The bar is 3 pixels high across the full tab width at the
                                    ' tab's top edge.
                                    Dim RectWk_TabTopColor As New Rectangle(e.Bounds.Location.X, e.Bounds.Location.Y, e.Bounds.Size.Width, IntWk_Size_Line)
                                    BrushWk_TitleForColor = New Drawing.SolidBrush(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor)
                                    e.Graphics.FillRectangle(BrushWk_TitleForColor, RectWk_TabTopColor)
                                    RectWk_TabTopColor = Nothing
                                Catch ex As Exception

                                Finally
                                    If BrushWk_TitleForColor IsNot Nothing Then
                                        BrushWk_TitleForColor.Dispose()
                                        BrushWk_TitleForColor = Nothing
                                    End If
                                End Try
                            End If
                        End If
                        e.Graphics.DrawString(StrWk_Text, e.Font, BrushWk_Text, e.Bounds, StrFmt_Title)
                    End Using
                End Using
            End Using
            ' When the tab sits below the top edge, the band above it, widened by the gap on each
            ' side, is filled with the parent colour. A negative left is clipped to 0 and the
            ' width reduced, e.g. X 1 with gap 4 gives left −3, so width shrinks by 3 and left
            ' becomes 0.
            If e.Bounds.Y <> 0 Then
                Dim IntWk_Left As Integer = e.Bounds.X - IntSpc_X
                Dim IntWk_Width As Integer = e.Bounds.Width + IntSpc_X * 2
                If IntWk_Left < 0 Then
                    IntWk_Width += IntWk_Left
                    IntWk_Left = 0
                End If
                Dim RectWk_Top As New Rectangle(IntWk_Left, 0, IntWk_Width, e.Bounds.Y + IntSpc_X)
                e.Graphics.FillRectangle(BrushWk_Back, RectWk_Top)
            End If
            ' For the first tab only, the area left of it is also filled with the parent colour.
            If e.Index = 0 Then
                If e.Bounds.X <> 0 Then
                    Dim RectWk_Left As New Rectangle(0, 0, e.Bounds.X, e.Bounds.Height + IntSpc_X + 1)
                    e.Graphics.FillRectangle(BrushWk_Back, RectWk_Left)
                End If
            End If
        Catch ex As Exception
        Finally
            BrushWk_Back.Dispose()
            BrushWk_Back = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Walks up the parent chain from the given control and returns True as soon as it reaches the
    ''' tab control, False once a control has no parent.
    ''' </summary>
    Private Function IsActiveOk(ByVal ObjVal_Ctrl As Control, ByVal CtrlVal_Tab As Control) As Boolean
        IsActiveOk = False
        Try
            If ObjVal_Ctrl Is CtrlVal_Tab Then
                IsActiveOk = True
            Else
                If ObjVal_Ctrl.Parent IsNot Nothing Then
                    IsActiveOk = IsActiveOk(ObjVal_Ctrl.Parent, CtrlVal_Tab)
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

    Private Function GetTabParentBackColor(ByVal ObjVal_Object As Object) As Drawing.SolidBrush
        GetTabParentBackColor = Nothing
        Try
            ' A CYRIBEXGroupBox supplies its own GBBackColor. For any other container, the colour
            ' comes from its parent, or from the object itself when it has no parent. The caller
            ' owns the returned brush and must dispose it.
            If ObjVal_Object IsNot Nothing AndAlso TypeOf (ObjVal_Object) Is SyneLin.CYRIBEXGroupBox Then
                GetTabParentBackColor = New Drawing.SolidBrush(CType(ObjVal_Object, SyneLin.CYRIBEXGroupBox).GBBackColor)
            Else
                ' ObjVal_Object is typed Object, so Parent and BackColor here are resolved at run
                ' time and depend on the actual object having those members.
                If ObjVal_Object.Parent Is Nothing Then
                    GetTabParentBackColor = New Drawing.SolidBrush(ObjVal_Object.BackColor)
                Else
                    GetTabParentBackColor = New Drawing.SolidBrush(ObjVal_Object.Parent.BackColor)
                End If
            End If
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "レイアウト更新"
    ''' <summary>
    ''' Focus and enter/leave changes alter what IsActiveOk returns while painting, so the strip is
    ''' repainted to add or remove the accent bar.
    ''' </summary>
    Private Sub Tab_Goods_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tab_Goods.GotFocus
        Try
            Me.Tab_Goods.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Tab_Goods_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tab_Goods.Leave
        Try
            Me.Tab_Goods.Refresh()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Tab_Goods_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tab_Goods.Enter
        Try
            Me.Tab_Goods.Refresh()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "CyribexShape4_Load"
    Private Sub CyribexShape4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NsdShape4.Load

    End Sub


#End Region


#Region "クラス"
    ''' <summary>受け渡し用データ</summary>
    Friend Class CYRIBEX_PG_DataReadWriteInfo
        Implements System.ICloneable

        ''' <summary>登録データ実体</summary>
        Friend Obj_ClsData() As Object
        ''' <summary>テーブルのファイルNo</summary>
        Friend Int_TableFileNoList() As CYRIBEXDataFile.NSD_FILE_NO
        ''' <summary>テーブル情報定義配列</summary>
        Friend Int_CtrlTableInfoList() As CYRIBEX_PG_CtrlTableInfo
        ''' <summary>リンク情報　INDEX</summary>
        Friend Int_LinkDataInfo() As CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID

        ''' <summary>
        ''' Every array starts as Nothing; in TSMI_ChangeNo_Click they are read only after
        ''' Init_DataReadWriteInfo has filled the instance.
        ''' </summary>
        Public Sub New()
            Obj_ClsData = Nothing
            Int_TableFileNoList = Nothing
            Int_CtrlTableInfoList = Nothing
            Int_LinkDataInfo = Nothing
        End Sub

        ''' <summary>
        ''' MemberwiseClone makes a shallow copy, so the clone and the original share the same
        ''' arrays and changes to an element show in both.
        ''' </summary>
        Public Function Clone() As CYRIBEX_PG_DataReadWriteInfo
            Return CType(Me.MemberwiseClone, CYRIBEX_PG_DataReadWriteInfo)
        End Function

        ''' <summary>
        ''' The ICloneable member returns the typed Clone above, so both routes give the same
        ''' shallow copy.
        ''' </summary>
        Private Function System_ICloneable_Clone() As Object Implements System.ICloneable.Clone
            Return Me.Clone
        End Function
    End Class

    ''' <summary>コントロール汎用データ　テキスト検証用</summary>
    Public Class CYRIBEX_PG_Text_MaintenanceInfo
        ''' <summary>コントロールの種類</summary>
        Public Int_CtrlStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_Nothing
        ''' <summary>東C項目インデックス　ReadDataに表示しているもの</summary>
        Public Int_ItemIndex As Integer = -1
        ''' <summary>テキストボックス　テキストのインデックス</summary>
        Public Int_TextIndex As Integer = -1
        ''' <summary>値の取得用テキストボックス</summary>
        Public Cls_TextList As ArrayList = Nothing
        ''' <summary>設定用コントロールリスト</summary>
        Public Cls_CtrlList As ArrayList = Nothing
        ''' <summary>東C項目</summary>
        Public Cls_Item As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item = Nothing
    End Class

    ''' <summary>設定ファイル情報</summary>
    Public Class CYRIBEX_PG_SettingInfo
        Public Int_SelectNo As Int32 = 0
        Public Int_DataFileStyle As CYRIBEX_DenpyoDataInfo.NSD_DenpyouSettingFileInfo.NSD_DENPYOU_READ_DATA_FILE_STYLE
    End Class


    ''' <summary>設定するすべての値のクラス</summary>
    Public Class CYRIBEX_PG_MaintenanceCtrlSettingInfo
        Public Int_CStyle As CYRIBEXControlMove.NSD_CM_Ctrl_Style = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox
        Public Cls_DKind As CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo = Nothing
        Public Ctrl_TabPage As TabPage = Nothing
        Public Int_MIndex As Integer = 0
        Public Int_TxtBoxIndex As Integer = 0
        Public Int_CheckBoxIndex As Integer = 0
        Public Int_CmbBoxIndex As Integer = 0
        Public Int_SkipGroupNo As Integer = -1
        Public Int_SIndex As Integer = 0
    End Class

    ''' <summary>
    ''' Per-TabControl painting cache kept in the control's Tag: SetBound marks which entries of
    ''' Bounds hold a measured tab, and Bln_SetOk turns True once every tab is measured and the
    ''' derived sizes are stored.
    ''' </summary>
    Public Class CYRIBEX_PG_TagItemSize
        Public Bln_SetOk As Boolean = False
        Public SetBound() As Boolean
        Public Bounds() As Drawing.Rectangle
        ''' <summary>
        ''' -1 means not yet measured; TabControl_DrawItem then uses a 2-pixel gap instead.
        ''' </summary>
        Public Int_TabWakuWidth As Integer = -1
        ''' <summary>最後のタブ以降の領域　Ｘ座標</summary>
        Public Int_AfterSpaceX As Integer = -1
        ''' <summary>最後のタブ以降の領域　幅</summary>
        Public Int_AfterSpaceWidth As Integer = -1
        Public Sng_Height As Single = -1
    End Class

    ''' <summary>
    ''' 書込み時に使用するデータ
    ''' </summary>
    Public Class CYRIBEX_PG_GoodsWriteDataInfo
        ''' <summary>
        ''' 書込むリンクデータの種類
        ''' </summary>
        Public Int_DataKind As CYRIBEXSystemTable.CYRIBEX_GOODS_KIND = CYRIBEXSystemTable.CYRIBEX_GOODS_KIND.KIND_UNKNOWN
        ''' <summary>
        ''' データの実体（受け渡しに使用する、テーブルと、リンク番号はすでに取得しておき、データのみを受け取る
        ''' </summary>
        Public Obj_Data As Object = Nothing
    End Class

#End Region

End Class
