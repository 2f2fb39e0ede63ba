' Handles the main form's menu commands and declares the helper types the form uses. Display size
' and input text size are saved through ReadProgramIni and WriteProgramIni, and the menu check
' marks are refreshed from those saved values. The print layout command backs up
' Cls_SeikyuLayoutInfo, opens one of two layout dialogs, and restores the backup when an edit is
' cancelled or fails. Both layout dialogs call Event_PrintLayoutSet, which writes into
' Cls_SeikyuLayoutInfo at index IntCls_SeikyuCustomerHeaderKind. That index must therefore be set,
' either directly or through ChangeDenpyou, before a dialog raises the callback. The nested
' classes are plain holders whose Dispose methods release their references.
Option Strict On
Partial Public Class SFrm_SeikyuMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cls_PrinterInfo, Cls_SPrinterInfo and Cls_SeikyuPrinterInfo are handed to both layout
    ''' dialogs and to the printer dialog. Cls_SeikyuPrinterInfo is written back to the file at
    ''' Cls_PrinterInfo.PrinterInfoFilePath when the printer dialog returns OK.
    ''' </summary>
    Private Cls_PrinterInfo As CYRIBEXClass.NSD_PrinterInfo
    Private Cls_SPrinterInfo As CYRIBEXPrinterInfo
    Private Cls_SeikyuPrinterInfo As CYRIBEXPrinterInfo.SettingInfo
    ''' <summary>
    ''' Deep copy of Cls_SeikyuLayoutInfo taken at the start of TSMI_PrintLayout_Click. It is copied
    ''' back into the live array when the layout edit is cancelled or its save fails.
    ''' </summary>
    Private Cls_SeikyuLayoutInfoBK() As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo

#Region "画面表示設定"
    ''' <summary>
    ''' Refreshes the check marks on the size and text-size menu items from the stored settings. It
    ''' also relabels the text-size items with point sizes for the current display size. An
    ''' exception partway through leaves the remaining items as they were.
    ''' </summary>
    Private Sub SetChecked_TSMI_Visible_Info()
        Try
            Dim IntPG_DispSize As CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE
            Dim IntPG_FontSize As CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE
            Dim IntCtrl As Integer
            Dim BlnTbl() As Boolean
            IntPG_DispSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize
            ' Sized to STATE_LARGE + 1, so STATE_LARGE must stay the highest display size value. A
            ' stored size outside 0..STATE_LARGE leaves every size item unchecked.
            ReDim BlnTbl(CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE)
            ' Builds a table with one True entry, at the index equal to the stored value. For
            ' example, a stored value of 1 with three slots gives False, True, False.
            For IntCtrl = 0 To BlnTbl.Length - 1
                BlnTbl(IntCtrl) = (CInt(IntPG_DispSize) = IntCtrl)
            Next
            TSMI_Size_Normal.Checked = BlnTbl(CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL)
            TSMI_Size_Middle.Checked = BlnTbl(CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE)
            TSMI_Size_Large.Checked = BlnTbl(CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE)
            IntPG_FontSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
            ' Six slots, one per TSMI_InputTxtSize item, and a stored value outside 0..5 checks
            ' none of them. Checks are chosen by raw position 0..5 while labels use
            ' SIZE_01..SIZE_05. Those members must equal 1..5 for each label and its check mark to
            ' describe the same size.
            ReDim BlnTbl(5)
            For IntCtrl = 0 To BlnTbl.Length - 1
                BlnTbl(IntCtrl) = (CInt(IntPG_FontSize) = IntCtrl)
            Next
            TSMI_InputTxtSize_01.Text = "標準"
            ' The point size depends on both the display size and the text size, so these labels
            ' are rebuilt every time this method runs.
            TSMI_InputTxtSize_02.Text = GetTextFontSize(IntPG_DispSize, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01).ToString + "Point"
            TSMI_InputTxtSize_03.Text = GetTextFontSize(IntPG_DispSize, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02).ToString + "Point"
            TSMI_InputTxtSize_04.Text = GetTextFontSize(IntPG_DispSize, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03).ToString + "Point"
            TSMI_InputTxtSize_05.Text = GetTextFontSize(IntPG_DispSize, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04).ToString + "Point"
            TSMI_InputTxtSize_06.Text = GetTextFontSize(IntPG_DispSize, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05).ToString + "Point"

            TSMI_InputTxtSize_01.Checked = BlnTbl(0)
            TSMI_InputTxtSize_02.Checked = BlnTbl(1)
            TSMI_InputTxtSize_03.Checked = BlnTbl(2)
            TSMI_InputTxtSize_04.Checked = BlnTbl(3)
            TSMI_InputTxtSize_05.Checked = BlnTbl(4)
            TSMI_InputTxtSize_06.Checked = BlnTbl(5)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reloads the ini into ClsPub_PgInfo before changing one value, so the write saves the file's
    ''' current values plus this single change. The clicked item's Tag must hold a
    ''' NSD_TEXT_INPUT_TEXT_SIZE value; otherwise the cast throws and nothing is written.
    ''' </summary>
    Private Sub TSMI_InputTxtSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles TSMI_InputTxtSize_01.Click, TSMI_InputTxtSize_02.Click, TSMI_InputTxtSize_03.Click _
    , TSMI_InputTxtSize_04.Click, TSMI_InputTxtSize_05.Click, TSMI_InputTxtSize_06.Click
        Try
            ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
            'プロパティに値をセット
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize = CType(CType(sender, ToolStripMenuItem).Tag, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE)
            '設定情報を書き込み
            WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)
            ' Applies the new size to the existing text boxes at once, so unlike the display size
            ' no restart is needed.
            ChangeDispFontSize()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gives every wrapper in Cls_TextBox a new font of the size returned by GetTextFontSize,
    ''' keeping each box's current font family. Each wrapper also records the stored size value. An
    ''' exception stops the loop, and later boxes keep their old font.
    ''' </summary>
    Private Sub ChangeDispFontSize()
        Try
            Dim FontSize As Single = GetTextFontSize(CType(-1, CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), CType(-1, CYRIBEXTextBox.NSD_TEXT_INPUT_TEXT_SIZE))
            Dim IntCtrl As Integer
            For IntCtrl = 0 To Cls_TextBox.Length - 1
                With Cls_TextBox(IntCtrl)
                    .SetInputFont = New System.Drawing.Font(.SetTextBox.Font.FontFamily, FontSize)
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                End With
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the color dialog modally. Using disposes it after it closes, and nothing is read back
    ''' from it here.
    ''' </summary>
    Private Sub TSMI_DispColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_DispColor.Click
        Try
            Using FormColor As New Dialog_Color
                FormColor.ShowDialog(Me)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks two questions. A Yes to the first saves the chosen display size; a Yes to the second
    ''' restarts the program. Answering No to the second keeps the new size saved, so it applies at
    ''' the next start. Errors here are shown to the user rather than swallowed.
    ''' </summary>
    Private Sub TSMI_Size_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Size_Normal.Click, TSMI_Size_Middle.Click, TSMI_Size_Large.Click
        Try
            If CYRIBEXMsgBox("画面サイズを変更する場合は、プログラムの再起動が必要になります。" + vbNewLine + "画面サイズを変更します。よろしいですか？" _
                         , MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
                'プロパティに値をセット
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize = CType(CType(sender, ToolStripMenuItem).Tag, CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE)
                '設定情報を書き込み
                WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)
                If CYRIBEXMsgBox("プログラムを再起動します。" + vbNewLine + "よろしいですか？" _
                             , MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                    ' Set before Application.Restart so the flag is already True while the current
                    ' instance shuts down for the restart.
                    BlnCls_Restart = True
                    'プログラムの再起動
                    Application.Restart()
                End If
            End If
        Catch ex As Exception
            CYRIBEXMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Runs in four steps: back up the layouts, count print targets, open the single or multiple
    ''' layout dialog, then restore the backup if BlnNG was set. The Finally always clears
    ''' BlnCls_NotSetDenpyouExclusiveNo, even when an exception is swallowed.
    ''' </summary>
    Private Sub TSMI_PrintLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_PrintLayout.Click
        Try
            Dim BlnNG As Boolean = False
            Cls_SeikyuLayoutInfoBK = Nothing
            ' The backup has the same upper bound as the live array. Each non-Nothing entry is
            ' copied with Copy, so edits made through the dialog to the live objects do not reach
            ' the backup. Nothing slots stay Nothing.
            ReDim Cls_SeikyuLayoutInfoBK(UBound(Cls_SeikyuLayoutInfo))
            Dim IntCtrl As Integer
            For IntCtrl = 0 To Cls_SeikyuLayoutInfo.Count - 1
                If Cls_SeikyuLayoutInfo(IntCtrl) IsNot Nothing Then
                    Cls_SeikyuLayoutInfoBK(IntCtrl) = Cls_SeikyuLayoutInfo(IntCtrl).Copy
                End If
            Next

            '枚数をチェック
            Dim IntCount As Integer = 0
            Dim Cls_OneSeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing
            Dim IntOneTarget As Integer = -1
            ' An entry counts when it is not Nothing and its ToString is not "System.Object", so
            ' bare Object placeholders are skipped. Counting stops at two because only zero, one
            ' or more matters. The first counted index that has a layout becomes the single
            ' target. For example, real entries at 3 and 5 give a count of 2 and exit at 5, with
            ' target 3.
            For IntCtrl = 0 To Cls_SeikyuPrint.Count - 1
                If Cls_SeikyuPrint(IntCtrl) IsNot Nothing AndAlso _
                Cls_SeikyuPrint(IntCtrl).ToString <> "System.Object" Then
                    IntCount += 1
                    If Cls_OneSeikyuLayoutInfo Is Nothing AndAlso Cls_SeikyuLayoutInfo(IntCtrl) IsNot Nothing Then
                        IntOneTarget = IntCtrl
                        Cls_OneSeikyuLayoutInfo = Cls_SeikyuLayoutInfo(IntCtrl)
                    End If
                    If IntCount >= 2 Then Exit For
                End If
            Next
            Select Case IntCount
                ' With no print targets nothing is opened, BlnNG stays False and the layouts are
                ' left unchanged.
                Case 0

                Case 1
                    '単一に対する処理
                    Using FormLy As New Dialog_SeikyuPrnLayout
                        With FormLy
                            ' Set before ShowDialog so that Event_PrintLayoutSet, called from the
                            ' dialog, writes into the slot matching this layout's Int_StyleNo.
                            IntCls_SeikyuCustomerHeaderKind = CType(Cls_OneSeikyuLayoutInfo.Int_StyleNo, CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND)

                            .SeikyuLayoutInfo = Cls_OneSeikyuLayoutInfo
                            .PrintSettingInfo = Cls_SeikyuPrinterInfo
                            .SPrinterInfo = Cls_SPrinterInfo
                            .PrinterInfo = Cls_PrinterInfo
                            .Event_P_PrintPreviewShow = .SeikyuLayoutInfo.Int_Instance_Event_PrintPreviewShow
                            .Event_P_PrintLayoutSet = AddressOf Event_PrintLayoutSet

                            Try
                                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                                    Using WkPrint As New CYRIBEX_SeikyuPrint
                                        ' On OK the layout is saved to its own file. A failed
                                        ' write throws into the inner Catch, which sets BlnNG,
                                        ' shows the message and skips the reload, so the backup is
                                        ' restored. After a successful write ReadSeikyuLayoutInfo
                                        ' reloads the layouts.
                                        If WkPrint.Write_SeikyuLayout(.SeikyuLayoutInfo.Str_FileName, .SeikyuLayoutInfo) = False Then
                                            Throw New Exception("設定ファイルの書き込みに失敗しました。")
                                        End If
                                        .SeikyuLayoutInfo.Copy_SeikyuMoney_EntryItems_Tmp()
                                    End Using
                                    ReadSeikyuLayoutInfo()
                                Else
                                    BlnNG = True
                                End If

                            Catch ex As Exception
                                BlnNG = True
                                CYRIBEXMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                            Finally
                                ' Cleared in Finally so the dialog keeps no delegate to this form
                                ' after it closes, whatever the outcome.
                                .Event_P_PrintLayoutSet = Nothing
                            End Try
                        End With
                    End Using

                ' The selection dialog receives the whole layout array. ChangeDenpyou updates
                ' IntCls_SeikyuCustomerHeaderKind as the user picks a kind. BlnNG stays False on
                ' this path, even when ShowDialog throws, so changes stored through
                ' Event_PrintLayoutSet are kept.
                Case Else
                    '複数に対する処理
                    Using SelectForm As New Dialog_SelectSeikyuDenpyouKind
                        With SelectForm
                            .SeikyuLayoutInfo = Cls_SeikyuLayoutInfo
                            .PrintSettingInfo = Cls_SeikyuPrinterInfo
                            .SPrinterInfo = Cls_SPrinterInfo
                            .PrinterInfo = Cls_PrinterInfo
                            .Event_P_PrintLayoutSet = AddressOf Event_PrintLayoutSet
                            AddHandler SelectForm.Event_ChangeDenpyou, AddressOf ChangeDenpyou
                            Try
                                .ShowDialog()
                                BlnNG = False
                            Catch ex As Exception

                            Finally
                                ' Pairs with the AddHandler above, so the handler is removed even
                                ' when ShowDialog throws.
                                RemoveHandler SelectForm.Event_ChangeDenpyou, AddressOf ChangeDenpyou
                                .Event_P_PrintLayoutSet = Nothing
                            End Try
                        End With
                    End Using

            End Select
            ' Restores each slot from a fresh Copy of the backup, so the backup objects are never
            ' handed out. The loop relies on the backup having the same length as the live array,
            ' which it was given at the start of this method.
            If BlnNG = True Then
                For IntCtrl = 0 To Cls_SeikyuLayoutInfo.Count - 1
                    If Cls_SeikyuLayoutInfoBK(IntCtrl) IsNot Nothing Then
                        Cls_SeikyuLayoutInfo(IntCtrl) = Cls_SeikyuLayoutInfoBK(IntCtrl).Copy
                    Else
                        Cls_SeikyuLayoutInfo(IntCtrl) = Nothing
                    End If
                Next
            End If

        Catch ex As Exception

        Finally
            BlnCls_NotSetDenpyouExclusiveNo = False
        End Try

    End Sub

    ''' <summary>
    ''' Runs when the selection dialog reports a new kind. It stores that kind so the next
    ''' Event_PrintLayoutSet call writes into the matching slot.
    ''' </summary>
    Private Sub ChangeDenpyou(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            'ヘッダー定数を取得
            IntCls_SeikyuCustomerHeaderKind = CType(sender, Dialog_SelectSeikyuDenpyouKind).SelectHeaderKind
        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Opens the printer dialog on Cls_SeikyuPrinterInfo and, only on OK, writes that setting to
    ''' the printer info file. Cancelling writes nothing.
    ''' </summary>
    Private Sub TSMI_SetPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_SetPrinter.Click
        Try
            Using FormSer As New Dialog_SetSeikyuPrinter
                With FormSer
                    .PrinterSettingInfo = Cls_SeikyuPrinterInfo
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        'プリンタ設定情報を更新する。
                        'ini書き込み処理
                        Cls_SPrinterInfo.WriteInfo_OnePrinterSetting(Cls_PrinterInfo.PrinterInfoFilePath, Cls_SeikyuPrinterInfo)
                    End If
                End With
            End Using

        Catch ex As Exception

        Finally
            BlnCls_NotSetDenpyouExclusiveNo = False
        End Try
    End Sub
    ''' <summary>
    ''' Delegate target given to both layout dialogs. It stores the passed layout at index
    ''' IntCls_SeikyuCustomerHeaderKind. A wrong sender type or an out-of-range index is swallowed,
    ''' and the array is left unchanged.
    ''' </summary>
    Public Sub Event_PrintLayoutSet(ByVal sender As Object)
        Try
            Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind) = CType(sender, CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
        Catch ex As Exception

        Finally

        End Try
    End Sub
#Region "ヘルプメニュー処理"
    ''' <summary>
    ''' Process.Start hands the URL to the system's default handler. A failure is ignored and no
    ''' message is shown.
    ''' </summary>
    Private Sub TSMI_HELP_Contents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_HELP_Contents.Click
        Try
            'ヘルプページを開く
            System.Diagnostics.Process.Start(StrCls_Help_Url)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub TSMI_Used_Move_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Used_Move.Click
        Try
            '利用に関するページを開く
            System.Diagnostics.Process.Start(StrCls_Used_Move_Url)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TSMI_HELP_HP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_HELP_HP.Click
        Try
            'ホームページを開く
            System.Diagnostics.Process.Start(StrPub_CYRIBEX_WebAddress)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TSMI_HELP_Version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_HELP_Version.Click
        Try
            '本アプリケーションの情報画面を開く
            Using FormAb As New SFrm_About
                FormAb.ShowDialog()
            End Using
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "各イベントの初期処理"


    ''' <summary>
    ''' Opens the combo's drop-down only when the pressed key equals the configured help-list key;
    ''' other keys pass through. No Handles clause is given, so it must be attached elsewhere.
    ''' </summary>
    Private Sub Cmb_DataKind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    CType(sender, ComboBox).DroppedDown = True
            End Select
        Catch ex As Exception

        End Try

    End Sub
#End Region
    ''' <summary>
    ''' Disables the timer while IsStop runs so further ticks cannot re-enter it, then re-enables
    ''' it. If IsStop throws, the Catch skips re-enabling and the timer stays off.
    ''' </summary>
    Private Sub CtrlTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            With CType(sender, System.Windows.Forms.Timer)
                .Enabled = False
                IsStop()
                .Enabled = True

            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Holder that ties a table number and field number to the TextBox they belong to.
    ''' </summary>
    Public Class CYRIBEX_PG_HelpListButtonInfo

        Sub New()
        End Sub

        Public Int_TableNo As Integer = 0
        Public Str_FieldNo As String = Nothing
        Public Cls_TextBox As System.Windows.Forms.TextBox = Nothing

    End Class


    ''' <summary>
    ''' ToString returns Str_Name, so any display or string conversion of this object shows its
    ''' name, or Nothing when no name is set.
    ''' </summary>
    Public Class CYRIBEX_PG_DataType_Info
        Public Int_HeaderKindNo As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown
        Public Str_Name As String = Nothing

        Public Overrides Function ToString() As String
            Return Str_Name
        End Function
    End Class

    ''' <summary>
    ''' Dispose disposes each non-Nothing entry of Cls_DataItem and then drops the array. A second
    ''' call finds Cls_DataItem Nothing and does nothing.
    ''' </summary>
    Public Class CYRIBEX_PG_ReadDenpyouMaxCount_Info
        Implements System.IDisposable

        Sub New()
            Int_AllDenpyouMaxCount = 0
            Cls_DataItem = Nothing

            Try

            Catch ex As Exception

            End Try
        End Sub
        Public Int_AllDenpyouMaxCount As Integer
        Public Cls_DataItem() As CYRIBEX_PG_ReadDenpyouMaxCount_EntryInfo

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                If Cls_DataItem IsNot Nothing Then
                    Dim IntAry As Integer
                    For IntAry = 0 To Cls_DataItem.Length - 1
                        If Cls_DataItem(IntAry) IsNot Nothing Then
                            Cls_DataItem(IntAry).Dispose()
                            Cls_DataItem(IntAry) = Nothing
                        End If
                    Next
                    Cls_DataItem = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Int_DenpyouKindCount and Cls_DenpyouKindPrintList start as Nothing, so code filling this
    ''' object must allocate both arrays first.
    ''' </summary>
    Public Class CYRIBEX_PG_ReadDenpyouMaxCount_EntryInfo
        Implements System.IDisposable

        Sub New()
            Int_HeaderKindNo = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown
            Int_DenpyouMaxCount = 0
            Int_DenpyouKindCount = Nothing
            Cls_DenpyouKindPrintList = Nothing


            Try

            Catch ex As Exception

            End Try
        End Sub
        Public Int_HeaderKindNo As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
        Public Int_DenpyouMaxCount As Integer
        Public Int_DenpyouKindCount() As Integer
        Public Cls_DenpyouKindPrintList(,) As System.Collections.ArrayList

        ''' <summary>
        ''' Walks both dimensions of the two-dimensional array with UBound, clearing each ArrayList
        ''' before releasing it, and then releases the array itself.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                Dim IntAry As Integer
                Dim IntAry2 As Integer
                Int_DenpyouKindCount = Nothing
                If Cls_DenpyouKindPrintList IsNot Nothing Then
                    For IntAry = 0 To UBound(Cls_DenpyouKindPrintList, 1)
                        For IntAry2 = 0 To UBound(Cls_DenpyouKindPrintList, 2)
                            If Cls_DenpyouKindPrintList(IntAry, IntAry2) IsNot Nothing Then
                                Cls_DenpyouKindPrintList(IntAry, IntAry2).Clear()
                                Cls_DenpyouKindPrintList(IntAry, IntAry2) = Nothing
                            End If
                        Next
                    Next
                    Cls_DenpyouKindPrintList = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Dispose only sets the reference fields to Nothing; it does not call Dispose on any object
    ''' they refer to.
    ''' </summary>
    Public Class CYRIBEX_PG_SetSearchArgumentInfo
        Implements System.IDisposable

        Sub New()
            Try

            Catch ex As Exception

            Finally

            End Try
        End Sub
        Public IntCls_SearchInfoNo As Integer
        Public Cls_FileInfo As CYRIBEXDataFile.NSD_DataFileInfo
        Public Cls_FSearchInfo As CYRIBEXDataFile.NSD_SEARCH_DATA_NAME_INFO
        Public IntCls_GetStyle() As CYRIBEXDataFile.NSD_SEARCH_GET_STYLE
        Public IntCls_GetEndStyle() As CYRIBEXDataFile.NSD_SEARCH_GET_STYLE = Nothing
        Public StrCls_StartData() As String = Nothing
        Public StrCls_EndData() As String = Nothing
        Public Cls_SearchArgumentInfo As CYRIBEXDataFile.NSD_SEARCH_ARGUMENT_INFO = Nothing
        Public Cls_SearchKeyList() As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo = Nothing

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                Dim IntAry As Integer
                Cls_FileInfo = Nothing
                Cls_FSearchInfo = Nothing
                IntCls_GetStyle = Nothing
                StrCls_StartData = Nothing
                StrCls_EndData = Nothing
                Cls_SearchArgumentInfo = Nothing
                If Cls_SearchKeyList IsNot Nothing Then
                    For IntAry = 0 To Cls_SearchKeyList.Length - 1
                        If Cls_SearchKeyList(IntAry) IsNot Nothing Then
                            Cls_SearchKeyList(IntAry) = Nothing
                        End If
                    Next
                    Cls_SearchKeyList = Nothing
                End If
            Catch ex As Exception

            Finally

            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Plain holder for lookup arguments and results. DateCls_EndDay = Nothing gives the Date
    ''' default value, not a null date.
    ''' </summary>
    Public Class CYRIBEX_PG_SearchSaikenArgumentInfo
        Public IntCls_CustomerID As Long = 0
        Public DateCls_EndDay As Date = Nothing

        Public IntCls_Old_SaikenID As Long = 0
        Public Cls_Old_Tbl_Saiken As CYRIBEXSystemTable.CYRIBEXTbl_Saiken = Nothing

        Public IntCls_Equal_SaikenID As Long = 0
        Public Cls_Equal_Tbl_Saiken As CYRIBEXSystemTable.CYRIBEXTbl_Saiken = Nothing
        Public IntCls32_Equal_SaikenChangeCount As Integer = 0

        Public BlnCls_Skip As Boolean = False

    End Class

    ''' <summary>
    ''' D_Nyukin and D_Std_Uriage share the value 0, so converting 0 back to a name cannot tell them
    ''' apart. The value 10 has no member.
    ''' </summary>
    Private Enum CYRIBEX_PG_DenpyouKind_Cmb_Style
        'サブコントロールタグ
        D_Nyukin = 0
        '-----
        D_Std_Uriage = 0
        '-----
        D_Hyakaten01 = 1
        '-----
        D_Hyakaten02 = 2
        '-----
        D_Kagu = 3
        '-----
        D_Kashi = 4
        '-----
        D_Gyousai = 5
        '-----
        D_TypeC = 6
        '-----
        D_TypeE = 7
        '-----
        D_Sports = 8
        '-----
        D_Turnaround = 9
        '-----
        D_Galdenex = 11
        '-----
        D_Sagawa = 12
        '-----
        D_Seinou = 13
        '-----
        D_Yubin = 14
        '-----
    End Enum

    Private Enum CYRIBEX_PG_RadioButton_Index
        Index_PrintNew = 0
        Index_PrintOld
        Index_PrintAll
        Index_Check1
        Index_Check2
        Index_SeikyuZero1
        Index_SeikyuZero2
        ''' <summary>
        ''' MaxIndex aliases the last member, value 6, so arrays sized with MaxIndex as the upper
        ''' bound hold seven entries.
        ''' </summary>
        MaxIndex = Index_SeikyuZero2
    End Enum

    Private Enum NSD_PG_TextBox_Index
        Index_SeikyuSime
        Index_SeikyuDay
        Index_Customer1
        Index_Customer2
        Index_CustomerGroup
        Index_PrintSimeDay
        Index_PrintOutDay
        ''' <summary>
        ''' Index_Max equals Index_PrintOutDay, value 6, so an array dimensioned to Index_Max has
        ''' one slot per member.
        ''' </summary>
        Index_Max = Index_PrintOutDay
    End Enum

    Private Sub SFrm_SeikyuMain_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
    End Sub
End Class
