' Holds the main form's menu handlers, the polling that lets a running output job be cancelled,
' and small nested types used as data records. The font-size handler applies one computed size to
' every registered text box plus the separate Cls_UseTextBox. The screen-size handler reloads the
' ini settings, stores the new size, writes them back and offers a restart. A timer tick pauses
' its timer around IsStop, which reads and sets the shared flags BlnCls_SearchStop and
' BlnCls_SearchStopCheck and passes a confirmed stop on to Mdl_Common.ClsPub_DataFile.SearchStop.
' SetStatusLabel advances the shared progress counter by one on each call.
Option Explicit On

Partial Public Class SFrm_Main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each text box keeps its own font family and only the size changes; errors are swallowed, so
    ''' a failure partway leaves the earlier boxes already resized.
    ''' </summary>
    Private Sub ChangeDispFontSize()
        Try
            '画面のフォントサイズを設定する
            Dim fltFontSize As Single
            fltFontSize = Mdl_Common.GetTextFontSize(CType(-1, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), CType(-1, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE))

            For i As Integer = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                With Cls_CtrlInfo.Cls_TextBox(i)
                    .SetInputFont = New Font(.SetTextBox.Font.FontFamily, fltFontSize)
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                End With
            Next i
            ' Cls_UseTextBox is not part of the Cls_CtrlInfo array, so it gets the same font and
            ' input size separately.
            With Cls_UseTextBox
                .SetInputFont = New Font(.SetTextBox.Font.FontFamily, fltFontSize)
                .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TSMI_DispColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_DispColor.Click
        Try
            ' Using disposes the dialog once it closes, and passing Me makes the form its owner.
            Using SFrm_DispColor As New Dialog_Color
                SFrm_DispColor.ShowDialog(Me)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all three size items; the chosen size comes from the clicked item's Tag,
    ''' so each item's Tag must hold a value of the style enum.
    ''' </summary>
    Private Sub TSMI_Size_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_Size_Normal.Click, TSMI_Size_Middle.Click, TSMI_Size_Large.Click
        Try
            If Mdl_Msg.NSDMsgBox("画面サイズを変更する場合は、プログラムの再起動が必要になります。" & vbNewLine & "画面サイズを変更します。よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = DialogResult.Yes Then
                ' The ini files are re-read into ClsPub_PgInfo first, so the write carries the
                ' reloaded settings with only the display size changed.
                ReadProgramIni(Mdl_Common.StrPub_ProgramIniFileName, Mdl_Common.StrPub_SystemIniFileName, Mdl_Common.ClsPub_PgInfo)
                Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize = CType(CType(sender, ToolStripMenuItem).Tag, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE)
                ' Settings are saved before the restart question, so answering No still applies
                ' the new size at the next start.
                WriteProgramIni(Mdl_Common.ClsPub_PgInfo, Mdl_Common.StrPub_ProgramIniFileName, Mdl_Common.StrPub_SystemIniFileName, True)
                If Mdl_Msg.NSDMsgBox("プログラムを再起動します。" & vbNewLine & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = DialogResult.Yes Then
                    ' The flag is set before Application.Restart, which closes the running forms,
                    ' so it is already True while they close.
                    BlnCls_Restart = True
                    Application.Restart()
                End If
            End If
        Catch ex As Exception
            ' Unlike the other menu handlers here, this one reports errors to the user instead of
            ' ignoring them.
            Mdl_Msg.NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub

    Private Sub TSMI_HELP_Contents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_HELP_Contents.Click
        Try
            ' The target is opened by the system's default handler; any failure is silently
            ' ignored.
            Process.Start(Mdl_NSDSystemCommon.StrCls_Help_Url)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TSMI_Used_Move_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_Used_Move.Click
        Try
            Process.Start(Mdl_NSDSystemCommon.StrCls_Used_Move_Url)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TSMI_HELP_HP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_HELP_HP.Click
        Try
            Process.Start(Mdl_NSDSystemCommonInformation.StrPub_NSD_WebAddress)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TSMI_HELP_Version_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_HELP_Version.Click
        Try
            Using SFrm As New SFrm_About
                SFrm.ShowDialog()
            End Using
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Handles both System.Timers.Timer and Forms.Timer; the timer is disabled while IsStop runs so
    ''' its modal prompt cannot be re-entered by further ticks. IsStop's result is discarded here.
    ''' </summary>
    Private Sub CtrlTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If TypeOf sender Is System.Timers.Timer Then
                With CType(sender, System.Timers.Timer)
                    .Enabled = False
                    IsStop()
                    .Enabled = True
                End With
            Else
                With CType(sender, System.Windows.Forms.Timer)
                    .Enabled = False
                    IsStop()
                    .Enabled = True
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 中止ボタンが押下されているか
    ''' </summary>
    ''' <returns>True:中止,False;継続中</returns>
    Private Function IsStop() As Boolean
        IsStop = False
        Try
            ' Processing pending UI messages first lets a click made during long work change the
            ' flags before they are read.
            Application.DoEvents()
            ' The prompt appears only when a stop was requested but not yet confirmed.
            If BlnCls_SearchStop = False AndAlso BlnCls_SearchStopCheck = True Then
                SetWaiteAnimeStop(False)
                If Mdl_Msg.NSDMsgBox("出力を中止します。" & vbNewLine & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = DialogResult.Yes Then
                    ' Yes sets both the data file's stop flag and the form's own flag, so later
                    ' checks return True without asking again.
                    Mdl_Common.ClsPub_DataFile.SearchStop = True
                    BlnCls_SearchStop = True
                Else
                    SetWaiteAnimeStop(True)
                    ' No resumes the animation and clears the request, so the prompt will not
                    ' reappear until the flag is set again.
                    BlnCls_SearchStopCheck = False
                End If
            End If
            ' If an exception occurs, the function returns the False assigned at its start.
            Return BlnCls_SearchStop
        Catch ex As Exception

        End Try
    End Function

    Private Sub SetStatusLabel(ByVal StrVal_Data As String)
        Try
            ToolStripStatusLabel1.Text = StrVal_Data
            ' Each status update also counts as one progress step, so the bar advances once per
            ' call.
            IntCls_ProgressBarCount += 1
            SetProgressBar(IntCls_ProgressBarCount, -1)
        Catch ex As Exception
        Finally
        End Try
    End Sub

    Public Class NSD_PG_HelpListButtonInfo
        Public Int_TableNo As Integer
        Public Str_FieldNo As String
        Public Cls_TextBox As TextBox
        Public Str_ReturnFieldNo As String
        Public Sub New()
            Int_TableNo = Nothing
            Str_FieldNo = Nothing
            Cls_TextBox = Nothing
            Str_ReturnFieldNo = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Selects the output orientation: goods as rows with customers as columns, or the reverse.
    ''' </summary>
    Public Enum NSD_PG_OutPatternStyle
        Style_RowGoods_ColCustomer
        Style_RowCustomer_ColGoods
    End Enum

    Public Enum NSD_PG_OutSuuStyle
        Style_0
        Style_1
        Style_2
        Style_3
        Style_4
    End Enum

    ''' <summary>
    ''' Pairs a quantity style with its display name; ToString returns the name so list controls
    ''' show it.
    ''' </summary>
    Public Class NSD_PG_SuuStyleInfo
        Public Int_OutStyle As NSD_PG_OutSuuStyle
        Public Str_Name As String
        Public Sub New()
            Int_OutStyle = Nothing
            Str_Name = Nothing
        End Sub
        Public Overrides Function ToString() As String
            Return Str_Name
        End Function
    End Class

    ''' <summary>
    ''' One quantity for a customer and goods pair; assigning Nothing to the numeric fields gives
    ''' them zero.
    ''' </summary>
    Public Class NSD_PG_DItemSuuInfo
        Public Int_CustomerID As Long
        Public Str_CustomerNo As String
        Public Int_GoodsID As Long
        Public Str_GoodsNo As String
        Public Sng_Suu As Single
        Public Sub New()
            Int_CustomerID = Nothing
            Str_CustomerNo = Nothing
            Int_GoodsID = Nothing
            Str_GoodsNo = Nothing
            Sng_Suu = Nothing
        End Sub
    End Class

    Public Class NSD_PG_IDInfo
        Public Int_ID As Long
        Public Str_No As String
        Public Str_Name As String
        Public Sub New()
            Int_ID = Nothing
            Str_No = Nothing
            Str_Name = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Values run from 0 to 3 in declaration order, so the order must not change if they are used
    ''' as positions.
    ''' </summary>
    Private Enum NSD_PG_RadioButton_Index
        Index_AllSelect
        Index_Select
        Index_Not_Ornament
        Index_Ornament
    End Enum

End Class
