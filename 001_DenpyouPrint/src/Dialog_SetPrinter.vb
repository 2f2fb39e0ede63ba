Option Explicit On
Imports System.Drawing.Printing

''' <summary>
''' 伝票印刷のプリンター設定(Dialog_SelectDenpyouKind から開く)。
''' 請求書用の Dialog_SetSeikyuPrinter と同じ項目を、印刷パターンごとの設定一覧について編集する。
''' </summary>
Public Class Dialog_SetPrinter

#Region " 引数のプロパティ "
    ''' <summary>
    ''' The kind is taken in but not read by any code in this dialog.
    ''' </summary>
    Public Property DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Unknown
    Public Property DenpyouExclusiveNo As Integer = 0
    ''' <summary>
    ''' This is the pattern to show first. Load resets it to 0 when it falls outside the pattern
    ''' list.
    ''' </summary>
    Public Property PatternNo As Integer = 0
    Public Property DenpyouName As String = Nothing
    Public Property RunInfo As CYRIBEXPrinterInfo.RunInfo = Nothing
    '印刷パターンごとのプリンター設定
    Public Property PrintSettingInfoList As CYRIBEXPrinterInfo.SettingInfo() = Nothing
    '印刷パターンごとのレイアウト(パターン名)
    Public Property PrintLayoutInfoList As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo() = Nothing
    ''' <summary>
    ''' This is not read by any code in this dialog.
    ''' </summary>
    Public Property InitPrintLayOutInfo As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo = Nothing
    '印刷プレビュー表示用のイベント
    Public Property Event_P_PrintPreviewShow As CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewShow = Nothing
#End Region

    '表示中の印刷パターン
    Private IntCls_NowPattern As Integer = -1

    ''' <summary>
    ''' Other patterns were saved when the combo switched away from them, so only the displayed one
    ''' is saved here.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Call SetInputData(IntCls_NowPattern)
        Catch ex As Exception
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Slots created or patterns saved while switching stay in PrintSettingInfoList even on Cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog_SetPrinter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = "プリンター設定 - " & DenpyouName

            ' Printers are listed before the patterns are loaded. Selecting a pattern runs
            ' SetCtrlData, which looks the stored printer up in this list.
            With Me.Cmb_PrinterName
                .Items.Clear()
                'プリンター未指定用の空項目
                .Items.Add("")
                ' Index 0 is the empty entry, so installed printers start at index 1. SetInputData
                ' stores Nothing for index 0.
                For Each StrPrinter As String In PrinterSettings.InstalledPrinters
                    .Items.Add(StrPrinter)
                Next
            End With

            With Me.Cmb_Pattern
                .Items.Clear()
                If PrintSettingInfoList IsNot Nothing Then
                    ' The number of patterns follows PrintSettingInfoList. The layout list only
                    ' supplies names, and a missing name becomes "パターン" plus the 1-based number.
                    For IntCnt As Integer = 0 To PrintSettingInfoList.Length - 1
                        Dim StrName As String = Nothing
                        If PrintLayoutInfoList IsNot Nothing AndAlso IntCnt < PrintLayoutInfoList.Length AndAlso PrintLayoutInfoList(IntCnt) IsNot Nothing Then
                            StrName = PrintLayoutInfoList(IntCnt).Str_Name
                        End If
                        If String.IsNullOrEmpty(StrName) Then StrName = "パターン" & (IntCnt + 1).ToString
                        .Items.Add(StrName)
                    Next
                End If
                If .Items.Count <> 0 Then
                    If PatternNo < 0 OrElse PatternNo > .Items.Count - 1 Then PatternNo = 0
                    ' The index changes from -1, so SelectedIndexChanged runs and displays the
                    ' pattern.
                    .SelectedIndex = PatternNo
                End If
            End With

            Using Cls_WSP As New CYRIBEXClass.NSD_WindowsStartPosition
                Cls_WSP.SetPosition(Me, CYRIBEXClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cmb_Pattern_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_Pattern.SelectedIndexChanged
        Try
            '表示していたパターンの入力内容を保持してから、選択されたパターンを表示する
            Call SetInputData(IntCls_NowPattern)
            IntCls_NowPattern = Cmb_Pattern.SelectedIndex
            Call SetCtrlData(IntCls_NowPattern)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cmb_PrinterName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_PrinterName.SelectedIndexChanged
        Try
            ' With Nothing, the paper currently selected is looked up again in the new printer's
            ' list. If no size matches, the first size is selected.
            Call SetPaperKindList(Nothing)
        Catch ex As Exception
        End Try
    End Sub

    '選択されたプリンターの用紙一覧
    Private Sub SetPaperKindList(ByVal SI As CYRIBEXPrinterInfo.SettingInfo)
        Try
            ' With no setting and no current selection, -1 stays the kind to match, and IntSel's
            ' starting value of 0 picks the first size.
            Dim IntRawKind As Integer = -1
            Dim StrPaperName As String = Nothing
            If SI IsNot Nothing Then
                IntRawKind = SI.Int_PaperKind
                StrPaperName = SI.Str_PaperName
            ElseIf Cmb_PaperKind.SelectedItem IsNot Nothing Then
                IntRawKind = CType(Cmb_PaperKind.SelectedItem, PaperSize).RawKind
                StrPaperName = CType(Cmb_PaperKind.SelectedItem, PaperSize).PaperName
            End If

            ' The list is cleared before the printer check, so choosing no printer leaves it empty
            ' and disabled.
            Cmb_PaperKind.Items.Clear()
            Cmb_PaperKind.DisplayMember = "PaperName"
            ' This covers the empty entry (0) and no selection (-1).
            If Cmb_PrinterName.SelectedIndex <= 0 Then
                Chk_PaperKind.Enabled = False
                Cmb_PaperKind.Enabled = False
                Exit Sub
            End If

            Chk_PaperKind.Enabled = True
            ' The PrintDocument is used only to read the named printer's paper sizes and is
            ' disposed afterwards.
            Using PD As New PrintDocument
                PD.PrinterSettings.PrinterName = CStr(Cmb_PrinterName.SelectedItem)
                Dim IntSel As Integer = 0
                For Each PS As PaperSize In PD.PrinterSettings.PaperSizes
                    Dim IntIndex As Integer = Cmb_PaperKind.Items.Add(PS)
                    ' Mono gives most sizes RawKind 0: those are told apart by name.
                    If PS.RawKind = IntRawKind AndAlso (IntRawKind <> 0 OrElse PS.PaperName = StrPaperName) Then IntSel = IntIndex
                Next
                ' If several sizes match, the last one wins, because the loop keeps overwriting
                ' IntSel.
                If Cmb_PaperKind.Items.Count <> 0 Then Cmb_PaperKind.SelectedIndex = IntSel
            End Using
            ' This depends on Chk_PaperKind already being set. SetCtrlData therefore assigns the
            ' check box before it builds this list.
            Cmb_PaperKind.Enabled = Chk_PaperKind.Checked
        Catch ex As Exception
        End Try
    End Sub

    '設定情報を画面に表示
    Private Sub SetCtrlData(ByVal IntVal_Pattern As Integer)
        Try
            If PrintSettingInfoList Is Nothing OrElse IntVal_Pattern < 0 OrElse IntVal_Pattern > PrintSettingInfoList.Length - 1 Then Exit Sub
            ' An empty slot is filled with a new SettingInfo. Merely viewing a pattern therefore
            ' adds an object to the caller's array.
            If PrintSettingInfoList(IntVal_Pattern) Is Nothing Then PrintSettingInfoList(IntVal_Pattern) = New CYRIBEXPrinterInfo.SettingInfo
            Dim SI As CYRIBEXPrinterInfo.SettingInfo = PrintSettingInfoList(IntVal_Pattern)

            Chk_PaperKind.Checked = SI.Bln_PaperKind
            Dim IntPrinter As Integer = 0
            If Not String.IsNullOrEmpty(SI.Str_PrinterName) Then
                ' A stored printer that is not installed falls back to index 0. Saving the pattern
                ' then stores Nothing for its printer.
                IntPrinter = Cmb_PrinterName.Items.IndexOf(SI.Str_PrinterName)
                If IntPrinter < 0 Then IntPrinter = 0
            End If
            ' This can fire Cmb_PrinterName_SelectedIndexChanged first. The paper list is then
            ' rebuilt from the stored setting on the next line.
            Cmb_PrinterName.SelectedIndex = IntPrinter
            Call SetPaperKindList(SI)

            Chk_Landscape.Checked = SI.Bln_PaperLandscape
            ' Only Paper_Vertical selects the first button. Any other stored value selects the
            ' second.
            RB_Landscape01.Checked = (SI.Int_PaperLandscape = CYRIBEXPrinterInfo.NSD_PG_PaperLandscape.Paper_Vertical)
            RB_Landscape02.Checked = Not RB_Landscape01.Checked
            ' The count is clamped to the control's range, because an out-of-range Value throws.
            NUD_PrintCount.Value = Math.Max(NUD_PrintCount.Minimum, Math.Min(NUD_PrintCount.Maximum, SI.Int_PrintCount))
        Catch ex As Exception
        End Try
    End Sub

    '画面の入力内容を設定情報に反映
    Private Sub SetInputData(ByVal IntVal_Pattern As Integer)
        Try
            If PrintSettingInfoList Is Nothing OrElse IntVal_Pattern < 0 OrElse IntVal_Pattern > PrintSettingInfoList.Length - 1 Then Exit Sub
            If PrintSettingInfoList(IntVal_Pattern) Is Nothing Then PrintSettingInfoList(IntVal_Pattern) = New CYRIBEXPrinterInfo.SettingInfo
            With PrintSettingInfoList(IntVal_Pattern)
                ' The empty entry and no selection are both stored as no printer.
                If Cmb_PrinterName.SelectedIndex <= 0 Then
                    .Str_PrinterName = Nothing
                Else
                    .Str_PrinterName = CStr(Cmb_PrinterName.SelectedItem)
                End If
                .Bln_PaperKind = Chk_PaperKind.Checked
                ' With no paper selected, for example when no printer is chosen, the previously
                ' stored paper kind and name are kept.
                If Cmb_PaperKind.SelectedItem IsNot Nothing Then
                    .Int_PaperKind = CType(Cmb_PaperKind.SelectedItem, PaperSize).RawKind
                    .Str_PaperName = CType(Cmb_PaperKind.SelectedItem, PaperSize).PaperName
                End If
                .Bln_PaperLandscape = Chk_Landscape.Checked
                If RB_Landscape01.Checked Then
                    .Int_PaperLandscape = CYRIBEXPrinterInfo.NSD_PG_PaperLandscape.Paper_Vertical
                Else
                    .Int_PaperLandscape = CYRIBEXPrinterInfo.NSD_PG_PaperLandscape.Paper_Horizontal
                End If
                .Int_PrintCount = CInt(NUD_PrintCount.Value)
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_PaperKind_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_PaperKind.CheckedChanged
        ' The paper list stays disabled when the printer offers no sizes, even if the box is
        ' checked.
        Cmb_PaperKind.Enabled = Chk_PaperKind.Checked AndAlso Cmb_PaperKind.Items.Count <> 0
    End Sub

    Private Sub Chk_Landscape_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_Landscape.CheckedChanged
        ' The orientation buttons apply only while orientation is specified. Their checked state
        ' is still saved when they are disabled.
        RB_Landscape01.Enabled = Chk_Landscape.Checked
        RB_Landscape02.Enabled = Chk_Landscape.Checked
    End Sub

End Class
