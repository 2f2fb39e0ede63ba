' Shows a modal dialog for picking the printer used for invoice printing, along with its paper
' source, paper size, orientation and resolution. The caller assigns PrinterSettingInfo before
' showing the dialog. Load fills the printer list, and each printer change runs SetPrinter, which
' reads the chosen printer's capabilities through one shared PrintDocument and restores the stored
' choices into the combo boxes. Each option has a checkbox that enables or disables its control.
' OK copies the screen state back into the same SettingInfo object through SetInputData. Load and
' Save move a single setting to or from a .PST file through CYRIBEXPrinterInfo, and almost every
' handler catches and discards exceptions.
Option Explicit On

Imports System.Runtime.InteropServices

Public Class Dialog_SetSeikyuPrinter

#Region " メンバー定数宣言 "

    '入力データ保持枠
    Private Cls_PrinterPrintLayoutInfo() As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo = Nothing
    ''' <summary>
    ''' The setting being edited. OK, printer changes and pattern changes write into this object in
    ''' place, so the caller sees the result through PrinterSettingInfo. Load reads its printer
    ''' name, so it must be assigned before the dialog is shown.
    ''' </summary>
    Private Cls_PrinterSettingInfo As CYRIBEXPrinterInfo.SettingInfo = Nothing
    Private Cls_CYRIBEXRunInfo As CYRIBEXPrinterInfo.RunInfo = Nothing

    Private Bln_Start As Boolean = False
    ''' <summary>
    ''' Created on the first SetPrinter call and reused for every printer switch, so PrinterSettings
    ''' always describes the printer selected last. It is disposed in the Disposed handler.
    ''' </summary>
    Private Cls_PD As System.Drawing.Printing.PrintDocument = Nothing

    Private BlnCls_SetPrinterOnOff As Boolean = False

    '情報ファイル(.pst)格納フォルダ
    Private StrCls_InformationFolder As String = Nothing

    'ページ作成開始時にこのイベントをcallする
    Private IntCls_Event_PrintPage As Drawing.Printing.PrintPageEventHandler = Nothing

    Private IntCls_DenpyouKind As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Unknown
    Private IntCls_DenpyouExclusiveNo As Integer = 0

    <DllImport("shell32.dll", EntryPoint:="SHInvokePrinterCommand")>
    Public Shared Function SHInvokePrinterCommand(ByVal hwnd As IntPtr, ByVal uAction As Integer, ByVal lpBuf1 As String, ByVal lpBuf2 As String, ByVal fModal As Integer) As Integer
    End Function

    '印刷プレビュー表示用のイベント
    Public Shared Event Event_PrintPreviewShow As CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewShow

    '印刷プレビュー表示用のイベント
    Private Shared IntCls_Event_PrintPreviewShow As CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewShow = Nothing
#End Region

#Region " 引数のぷロパティ宣言 "

    '入力データ保持枠
    Public Property PrinterSettingInfo() As CYRIBEXPrinterInfo.SettingInfo
        Get
            Return Cls_PrinterSettingInfo
        End Get
        Set(ByVal Value As CYRIBEXPrinterInfo.SettingInfo)
            Cls_PrinterSettingInfo = Value
        End Set
    End Property

    Public Property PrintLayOutInfo() As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo()
        Get
            Return Cls_PrinterPrintLayoutInfo
        End Get
        Set(ByVal Value As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo())
            Cls_PrinterPrintLayoutInfo = Value
        End Set
    End Property

    '情報ファイル(.pst)格納フォルダ
    Public Property InformationFolder() As String
        Get
            Return StrCls_InformationFolder
        End Get
        Set(ByVal Value As String)
            StrCls_InformationFolder = Value
        End Set
    End Property

    '印刷プレビュー表示用のイベント
    Public Property Event_P_PrintPreviewShow() As CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewShow
        Get
            Return IntCls_Event_PrintPreviewShow
        End Get
        Set(ByVal Value As CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewShow)
            IntCls_Event_PrintPreviewShow = Value
        End Set
    End Property

#End Region

#Region " 20150805 内部クラス宣言 "

    ''' <summary>
    ''' Holds one resolution for Cmb_Resolutions: the kind and X/Y from the printer plus a display
    ''' name. The combo box shows Name through ToString.
    ''' </summary>
    Public Class CYRIBEX_PrinterResolution
        Public Kind As System.Drawing.Printing.PrinterResolutionKind = System.Drawing.Printing.PrinterResolutionKind.Draft
        Public X As Integer = 0
        Public Y As Integer = 0
        Public Name As String = Nothing

        Public Overrides Function ToString() As String
            Return Me.Name
        End Function
    End Class

#End Region

    ''' <summary>
    ''' Copies the screen into Cls_PrinterSettingInfo before closing. Any exception from that copy
    ''' is swallowed, so the dialog still returns OK even if the copy was only partly done.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            SetInputData(Cls_PrinterSettingInfo)
        Catch ex As Exception
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog_SetPrinter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' With no layout entries there is nothing for the layout button to act on, so it is
            ' hidden and disabled.
            If Cls_PrinterPrintLayoutInfo Is Nothing OrElse Cls_PrinterPrintLayoutInfo.Length = 0 Then
                With Me.Btn_LayOut
                    .Visible = False
                    .Enabled = False
                End With

            End If

            ' Stays 0 when the stored printer is not installed, so the blank entry is selected and
            ' every option ends up disabled.
            Dim intSetSelectedIndex As Integer = 0
            With Me.Cmb_PrinterName
                .Items.Clear()
                Dim intIndex As Integer = -1
                'プリンター未指定用の空項目を追加
                .Items.Add("")
                For Each stSpirit As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                    intIndex = .Items.Add(stSpirit)

                    '前回選択したプリンタの格納されているインデックスを保持
                    If Cls_PrinterSettingInfo.Str_PrinterName = stSpirit Then
                        intSetSelectedIndex = intIndex
                    End If
                Next
                ' Setting the index from -1 to a value fires Cmb_PrinterName_SelectedIndexChanged,
                ' which calls SetPrinter(Nothing) and fills the rest of the screen from
                ' Cls_PrinterSettingInfo.
                .SelectedIndex = intSetSelectedIndex
            End With    'Cmb_PrinterName

        Catch ex As Exception
        End Try
    End Sub
    Private Sub Dialog_SetPrinter_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Try
            '印刷プレビュー表示イベントの削除
            RemoveHandler_PrintPreviewShow()

            ' Drops the references this dialog holds and disposes the PrintDocument it created.
            ' Each element of the layout array is set to Nothing, which also affects any caller
            ' that shares the same array.
            If Cls_PrinterPrintLayoutInfo IsNot Nothing Then
                For intCnt As Integer = 0 To Cls_PrinterPrintLayoutInfo.Length - 1
                    Cls_PrinterPrintLayoutInfo(intCnt) = Nothing
                Next
                Cls_PrinterPrintLayoutInfo = Nothing
            End If

            If Cls_PrinterSettingInfo IsNot Nothing Then
                Cls_PrinterSettingInfo = Nothing
            End If
            If Cls_CYRIBEXRunInfo IsNot Nothing Then
                Cls_CYRIBEXRunInfo = Nothing
            End If
            'リソース開放
            If Cls_PD IsNot Nothing Then
                Cls_PD.Dispose()
                Cls_PD = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    '印刷プレビュー表示イベントの削除
    Private Sub RemoveHandler_PrintPreviewShow()
        Try
            ' Only the Shared field is cleared; no handler is detached from Event_PrintPreviewShow
            ' here.
            If IntCls_Event_PrintPreviewShow IsNot Nothing Then
                IntCls_Event_PrintPreviewShow = Nothing
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cmb_Pattern_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_Pattern.SelectedIndexChanged
        Try
            ' SelectedIndex is -1 while the list is empty or has no selection, and in that case
            ' nothing is saved.
            Dim intPage As Integer = Cmb_Pattern.SelectedIndex
            If intPage = -1 Then Exit Sub

            If Cls_PrinterSettingInfo IsNot Nothing Then
                ' Saves the current screen into the held setting first, because the three lists
                ' are cleared right after and would no longer hold the selections.
                SetInputData(Cls_PrinterSettingInfo)

                Me.Cmb_PaperSources.Items.Clear()
                Me.Cmb_PaperKind.Items.Clear()
                Me.Cmb_Resolutions.Items.Clear()
            End If
        Catch ex As Exception
        End Try
    End Sub

    '画面の入力内容を設定情報に反映
    Private Sub SetInputData(ByRef ClsRef_SI As CYRIBEXPrinterInfo.SettingInfo)
        Try
            ' The fields of the passed object are changed in place. The object reference itself is
            ' never replaced, so ByRef has no effect on what the caller sees.
            With ClsRef_SI
                '現在選択されているプリンタ名を設定
                .Str_PrinterName = CStr(Me.Cmb_PrinterName.SelectedItem)

                .Bln_PaperSources = Me.Chk_PaperSources.Checked
                With Me.Cmb_PaperSources
                    If .SelectedItem IsNot Nothing Then
                        ' Paper source and paper size are stored as the RawKind of the selected
                        ' item, not as a list index. This lets ResetPaperSize and SetPrinter find
                        ' the same entry again even if the printer lists it in another position.
                        ' With no selection, the old stored value is kept.
                        ClsRef_SI.Int_PaperSources = CType(.SelectedItem, System.Drawing.Printing.PaperSource).RawKind
                    End If
                End With

                .Bln_PaperKind = Me.Chk_PaperKind.Checked
                If Me.Cmb_PaperKind.SelectedItem IsNot Nothing Then
                    With CType(Me.Cmb_PaperKind.SelectedItem, System.Drawing.Printing.PaperSize)
                        ClsRef_SI.Int_PaperKind = .RawKind
                    End With
                End If

                .Bln_PaperLandscape = Me.Chk_Landscape.Checked
                If Me.RB_Landscape01.Checked = True Then
                    ' The first radio button maps to Paper_Vertical and anything else maps to
                    ' Paper_Horizontal. SetPrinter uses the same mapping in reverse.
                    .Int_PaperLandscape = CYRIBEXPrinterInfo.NSD_PG_PaperLandscape.Paper_Vertical
                Else
                    .Int_PaperLandscape = CYRIBEXPrinterInfo.NSD_PG_PaperLandscape.Paper_Horizontal
                End If

                .Bln_PrinterResolutions = Me.Chk_Resolutions.Checked
                ' Resolution is stored as a list index, which only means something for the printer
                ' it was read from. For that reason SetPrinter resets it to 0 when the printer
                ' changes.
                .Int_PrinterResolutions = Me.Cmb_Resolutions.SelectedIndex
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cmb_PrinterName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_PrinterName.SelectedIndexChanged
        Try
            '変更された後のプリンタ情報を取得する
            SetPrinter(Nothing)
        Catch ex As Exception
        End Try
    End Sub

    'ダイアログ上で選択されたプリンターの情報を画面に反映
    Private Sub SetPrinter(Optional ByVal Cls_SPSInfo As CYRIBEXPrinterInfo.SettingInfo = Nothing)
        Try
            BlnCls_SetPrinterOnOff = True
            '初回時のみインスタンスを作成
            If Cls_PD Is Nothing Then Cls_PD = New System.Drawing.Printing.PrintDocument()

            Dim SC As CYRIBEXPrinterInfo.SettingInfo = Nothing

            ' A setting read from a file takes priority. Otherwise the dialog's own setting is
            ' updated, so switching printers also rewrites Cls_PrinterSettingInfo.
            If Cls_SPSInfo IsNot Nothing Then
                SC = Cls_SPSInfo

            Else
                '指定がなければ保持している設定を用いる。
                SC = Cls_PrinterSettingInfo

            End If

            'プリンターの指定がない場合、各設定を無効にする。
            If Me.Cmb_PrinterName.SelectedIndex <= 0 Then

                ' Index 0 is the blank entry and -1 means no selection; both clear the stored
                ' printer name and disable every option.
                If SC IsNot Nothing Then
                    '設定パターンの登録名を消す。
                    SC.Str_PrinterName = Nothing

                End If

                With Me.Btn_PrinterProperty
                    .Enabled = False
                End With

                With Me.Chk_PaperSources
                    .Checked = False
                    .Enabled = False
                End With
                With Me.Cmb_PaperSources
                    .Items.Clear()
                    .Enabled = False
                End With

                With Me.Chk_PaperKind
                    .Checked = False
                    .Enabled = False
                End With
                With Me.Cmb_PaperKind
                    .Items.Clear()
                    .Enabled = False
                End With

                ' With no paper size chosen, the width and height labels show zero.
                Me.Lbl_Paper_W_Value.Text = "0"
                Me.Lbl_Paper_H_Value.Text = "0"
                Me.GB_PaperSize.Enabled = False

                With Me.Chk_Landscape
                    .Checked = False
                    .Enabled = False
                End With
                Me.GB_Landscape.Enabled = False

                With Me.Chk_Resolutions
                    .Checked = False
                    .Enabled = False
                End With
                With Me.Cmb_Resolutions
                    .Items.Clear()
                    .Enabled = False
                End With
            Else

                '選択されたプリンタの情報を取得
                Dim StrPrevPrinterName As String = SC.Str_PrinterName
                With Me.Cmb_PrinterName
                    ' Assigning PrinterName makes PrinterSettings report this printer's sources,
                    ' sizes and resolutions. The old name was saved just above because
                    ' SC.Str_PrinterName is overwritten here and is needed for the resolution
                    ' check later.
                    Cls_PD.PrinterSettings.PrinterName = .SelectedItem.ToString
                    SC.Str_PrinterName = CStr(Cls_PD.PrinterSettings.PrinterName.Clone())
                End With

                Me.Btn_PrinterProperty.Enabled = True

                With Me.Chk_PaperSources
                    .Enabled = True
                End With
                '給紙方法コンボボックスを更新
                With Me.Cmb_PaperSources
                    Dim intCmbSelectedIndex As Integer = -1
                    Dim intRawKind As Integer = -1

                    ' The RawKind to restore is chosen in this order: the loaded file's value,
                    ' then the current combo selection (kept when switching printers), then the
                    ' stored setting.
                    If Cls_SPSInfo IsNot Nothing Then
                        intRawKind = Cls_SPSInfo.Int_PaperSources
                    Else
                        If .Items.Count <> 0 AndAlso .SelectedIndex <> -1 Then
                            intRawKind = CType(.SelectedItem, System.Drawing.Printing.PaperSource).RawKind

                        Else
                            intRawKind = SC.Int_PaperSources

                        End If
                    End If

                    'コンボボックスは消す
                    .Items.Clear()

                    .DisplayMember = "SourceName"
                    Dim intCnt As Integer = 0
                    ' Finds the position of the matching RawKind while rebuilding the list. For
                    ' example, if the second source reported by the printer matches, index 1 is
                    ' selected. If nothing matches, the first source is used.
                    For Each pR As System.Drawing.Printing.PaperSource In Cls_PD.PrinterSettings.PaperSources
                        .Items.Add(pR)

                        If intRawKind = pR.RawKind Then
                            intCmbSelectedIndex = intCnt
                        End If
                        intCnt += 1
                    Next

                    If intCmbSelectedIndex = -1 Then intCmbSelectedIndex = 0
                    'コンボボックスの選択インデックスを設定

                    If .Items.Count <> 0 Then
                        .SelectedIndex = intCmbSelectedIndex
                    End If

                End With

                ' CheckedChanged fires only when the value actually changes, so the matching _Sub
                ' is also called directly to bring the combo's Enabled state in line even when the
                ' checkbox already had this value.
                Me.Chk_PaperSources.Checked = SC.Bln_PaperSources

                Chk_PaperSources_CheckedChanged_Sub()

                ' Rebuilds the paper size list for the new printer. Selecting an entry there fires
                ' Cmb_PaperKind_SelectedIndexChanged, which refreshes the width and height labels.
                ResetPaperSize(Cls_SPSInfo)

                Me.Chk_PaperKind.Checked = SC.Bln_PaperKind

                Chk_PaperKind_CheckedChanged_Sub()

                '用紙の方向
                With Me.Chk_Landscape
                    .Enabled = True
                End With
                Me.GB_Landscape.Enabled = True

                ' The radio buttons are set before the checkbox, so
                ' Chk_Landscape_CheckedChanged_Sub then enables or disables the buttons that
                ' already show the stored direction.
                If SC.Int_PaperLandscape = CYRIBEXPrinterInfo.NSD_PG_PaperLandscape.Paper_Vertical Then
                    Me.RB_Landscape01.Checked = True
                Else
                    RB_Landscape02.Checked = True
                End If

                Me.Chk_Landscape.Checked = SC.Bln_PaperLandscape

                Chk_Landscape_CheckedChanged_Sub()

                '解像度
                Me.Chk_Resolutions.Enabled = True

                ' Fills the list and preselects the printer's default resolution. The stored or
                ' reset index below then replaces that selection.
                SetPrinterResolutionsComboBox()


                '現在のプリンタ名と 記録上のプリンタ名が同一ならば記録上の選択するべきインデックスを使用
                '同一でなければ0　としておく
                Dim StrDefaultPrinterName As String = Nothing
                If SC IsNot Nothing Then
                    StrDefaultPrinterName = StrPrevPrinterName

                End If
                ' The stored index is kept only if it is not -1 and the printer has not changed.
                ' For example, a setting saved with index 2 on one printer becomes 0 after
                ' switching to another, because the two printers' lists need not line up.
                If SC.Int_PrinterResolutions <> -1 AndAlso StrDefaultPrinterName = Cls_PD.PrinterSettings.PrinterName Then

                Else
                    SC.Int_PrinterResolutions = 0

                End If

                ' This assignment also saves the reset index back into SC, so the value 0 is what
                ' gets stored on OK.
                Me.Cmb_Resolutions.SelectedIndex = SC.Int_PrinterResolutions
                Me.Chk_Resolutions.Checked = SC.Bln_PrinterResolutions

                Chk_Resolutions_CheckedChanged_Sub()

            End If

            Bln_Start = True

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the paper size list for the current Cls_PD printer and reselects the paper by
    ''' RawKind. The order is the same as for paper sources: the given setting, then the current
    ''' selection, then Cls_PrinterSettingInfo.
    ''' </summary>
    Private Sub ResetPaperSize(Optional ByVal Cls_SPSInfo As CYRIBEXPrinterInfo.SettingInfo = Nothing)
        Try
            With Me.Chk_PaperKind
                .Enabled = True
            End With

            With Me.Cmb_PaperKind
                Dim intRawKind As Integer = -1
                If Cls_SPSInfo IsNot Nothing Then
                    intRawKind = Cls_SPSInfo.Int_PaperKind
                Else
                    If .Items.Count <> 0 AndAlso .SelectedIndex <> -1 Then
                        intRawKind = CType(.SelectedItem, System.Drawing.Printing.PaperSize).RawKind

                    Else
                        ' This fallback reads the dialog's own setting even when SetPrinter is
                        ' working on a setting loaded from a file.
                        intRawKind = Cls_PrinterSettingInfo.Int_PaperKind

                    End If
                End If

                .DisplayMember = "PaperName"
                .Items.Clear()
                Dim intCnt As Integer = 0
                Dim intSetIndex As Integer = -1
                For Each pR As System.Drawing.Printing.PaperSize In Cls_PD.PrinterSettings.PaperSizes
                    .Items.Add(pR)
                    If pR.RawKind = intRawKind Then
                        intSetIndex = intCnt
                    End If
                    intCnt += 1
                Next

                ' When the stored paper is not offered by this printer, the first listed size is
                ' selected instead.
                If intSetIndex = -1 Then intSetIndex = 0

                ' Selecting an entry fires SelectedIndexChanged, which updates the size labels. An
                ' empty list leaves the labels unchanged.
                If .Items.Count <> 0 Then
                    '以前に設定されていたものを選択
                    .SelectedIndex = intSetIndex
                End If

            End With 'Cmb_PaperKind

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds one display entry per resolution the printer reports. The selection goes to the entry
    ''' that matches the default page settings' resolution kind and X value.
    ''' </summary>
    Private Sub SetPrinterResolutionsComboBox()
        Try
            Dim intDefault As Integer = -1
            With Me.Cmb_Resolutions
                .Items.Clear()
                Dim intCntHigh As Integer = 0 '高
                Dim intCntMedium As Integer = 0 '中
                Dim intCntLow As Integer = 0 '低
                Dim intCntDraft As Integer = 0 'ドラフト品質

                ' The first pass only counts entries of each kind. The second pass needs these
                ' counts to decide whether a name must include the X value to tell entries apart.
                For Each ClsResolution As Drawing.Printing.PrinterResolution In Cls_PD.PrinterSettings.PrinterResolutions
                    With ClsResolution
                        Select Case .Kind
                            Case System.Drawing.Printing.PrinterResolutionKind.High
                                intCntHigh += 1
                            Case System.Drawing.Printing.PrinterResolutionKind.Medium
                                intCntMedium += 1
                            Case System.Drawing.Printing.PrinterResolutionKind.Low
                                intCntLow += 1
                            Case System.Drawing.Printing.PrinterResolutionKind.Draft
                                intCntDraft += 1
                            Case System.Drawing.Printing.PrinterResolutionKind.Custom
                        End Select
                    End With
                Next

                Dim intCnt As Integer = 0
                For Each PR As System.Drawing.Printing.PrinterResolution In Cls_PD.PrinterSettings.PrinterResolutions
                    Dim ClsR As New CYRIBEX_PrinterResolution
                    With PR
                        ClsR.Kind = .Kind
                        ClsR.X = .X
                        ClsR.Y = .Y
                        Select Case .Kind
                            Case System.Drawing.Printing.PrinterResolutionKind.High
                                ' A kind that occurs once gets a plain name; repeated kinds add X.
                                ' For example, two High entries with X 600 and 1200 show as "高解像度
                                ' (600)" and "高解像度 (1200)".
                                If intCntHigh = 1 Then
                                    ClsR.Name = "高解像度"
                                Else
                                    ClsR.Name = "高解像度 (" & .X.ToString & ")"
                                End If
                            Case System.Drawing.Printing.PrinterResolutionKind.Medium
                                If intCntMedium = 1 Then
                                    ClsR.Name = "中解像度"
                                Else
                                    ClsR.Name = "中解像度 (" & .X.ToString & ")"
                                End If
                            Case System.Drawing.Printing.PrinterResolutionKind.Low
                                If intCntLow = 1 Then
                                    ClsR.Name = "低解像度"
                                Else
                                    ClsR.Name = "低解像度 (" & .X.ToString & ")"
                                End If
                            Case System.Drawing.Printing.PrinterResolutionKind.Draft
                                If intCntDraft = 1 Then
                                    ClsR.Name = "ドラフト品質解像度"
                                Else
                                    ClsR.Name = "ドラフト品質解像度 (" & .X.ToString & ")"
                                End If
                            Case System.Drawing.Printing.PrinterResolutionKind.Custom
                                ' Custom entries always show X. A kind not handled here leaves
                                ' Name as Nothing, so ToString returns Nothing for that entry.
                                ClsR.Name = "カスタム解像度 (" & .X.ToString & ")"
                        End Select
                    End With

                    .Items.Add(ClsR)
                    ' The loop does not stop at the first match, so if several entries match, the
                    ' last one becomes the default.
                    If PR.Kind = Cls_PD.DefaultPageSettings.PrinterResolution.Kind AndAlso _
                       PR.X = Cls_PD.DefaultPageSettings.PrinterResolution.X Then intDefault = intCnt
                    intCnt += 1
                Next
                ' Falls back to the first entry when the default resolution is not in the list.
                If intDefault = -1 Then intDefault = 0
                .SelectedIndex = intDefault
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_PaperSources_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_PaperSources.CheckedChanged
        Try
            Chk_PaperSources_CheckedChanged_Sub()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each checkbox handler only forwards to a _Sub. The _Sub versions can then also be called
    ''' from SetPrinter, where the event would not fire if the value did not change.
    ''' </summary>
    Private Sub Chk_PaperSources_CheckedChanged_Sub()
        Try
            Me.Cmb_PaperSources.Enabled = Me.Chk_PaperSources.Checked
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_PaperKind_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_PaperKind.CheckedChanged
        Try
            Chk_PaperKind_CheckedChanged_Sub()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_PaperKind_CheckedChanged_Sub()
        Try
            ' The paper size group, which holds the width and height labels, follows the same
            ' checkbox as the paper size list.
            Me.Cmb_PaperKind.Enabled = Me.Chk_PaperKind.Checked
            Me.GB_PaperSize.Enabled = Me.Chk_PaperKind.Checked

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cmb_PaperKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_PaperKind.SelectedIndexChanged
        Try
            Cmb_PaperKind_SelectedIndexChanged_Sub()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cmb_PaperKind_SelectedIndexChanged_Sub()
        Try
            ' PaperSize reports Width and Height in hundredths of an inch, so both branches divide
            ' by 100 at the end.
            With CType(Me.Cmb_PaperKind.SelectedItem, System.Drawing.Printing.PaperSize)
                Dim StrUnit As String = Nothing
                Dim FLValue_W As Single = 0
                Dim FLValue_H As Single = 0

                Select Case Me.RB_PaperUnit01.Checked
                    Case False
                        StrUnit = " in"
                        FLValue_W = .Width
                        FLValue_H = .Height
                    '単位が メートル法　ならば
                    Case True
                        StrUnit = " mm"
                        ' Converts to hundredths of a millimetre and rounds to a whole number with
                        ' CInt. For example, A4 at 827 x 1169 gives 21006 and 29693, shown as
                        ' 210.06 mm and 296.93 mm, or as 8.27 in and 11.69 in in inch mode.
                        FLValue_W = CInt(.Width * 25.4)
                        FLValue_H = CInt(.Height * 25.4)
                End Select

                Me.Lbl_Paper_W_Value.Text = (FLValue_W / 100).ToString & StrUnit
                Me.Lbl_Paper_H_Value.Text = (FLValue_H / 100).ToString & StrUnit

            End With    '  CType(Me.Cmb_PaperKind.SelectedItem, PaperSize)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_Landscape_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_Landscape.CheckedChanged
        Try
            Chk_Landscape_CheckedChanged_Sub()

        Catch ex As Exception
        End Try
    End Sub
    Private Sub Chk_Landscape_CheckedChanged_Sub()
        Try
            ' Both radio buttons follow the single orientation checkbox.
            Me.RB_Landscape01.Enabled = Me.Chk_Landscape.Checked
            Me.RB_Landscape02.Enabled = Me.Chk_Landscape.Checked

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_Resolutions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_Resolutions.CheckedChanged
        Try
            Chk_Resolutions_CheckedChanged_Sub()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_Resolutions_CheckedChanged_Sub()
        Try
            Me.Cmb_Resolutions.Enabled = Me.Chk_Resolutions.Checked

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_PaperAutoSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            With Cmb_PrinterName
                If .SelectedIndex = -1 Then
                    CYRIBEXMsgBox("プリンターが指定されていません。", System.Windows.Forms.MessageBoxButtons.OK, Nothing, System.Windows.Forms.MessageBoxIcon.Hand, System.Windows.Forms.MessageBoxDefaultButton.Button1, Me)      '指定がないので表示しない。
                    Exit Sub
                End If
            End With

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Changing the unit redraws the size labels for the current paper.
    ''' </summary>
    Private Sub RB_PaperUnit01_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_PaperUnit01.CheckedChanged
        Try
            Cmb_PaperKind_SelectedIndexChanged_Sub()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_LayOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LayOut.Click
        Try

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_PrinterProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_PrinterProperty.Click
        Dim StrPrinterName As String = Nothing
        Try
            Using CLS_NSDPS As New CYRIBEXPrinterSetting()
                StrPrinterName = Nothing
                With Me.Cmb_PrinterName
                    ' Uses the name at the selected index. This button is enabled only when
                    ' SetPrinter has a real printer selected.
                    StrPrinterName = CStr(.Items(.SelectedIndex))
                End With
                CLS_NSDPS.ShowPrinterProperty(StrPrinterName, Me.Handle)

            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Load.Click
        Dim CLS_NSDPI As CYRIBEXPrinterInfo = Nothing

        Try
            Using CLS_Ofd As New System.Windows.Forms.OpenFileDialog()
                With CLS_Ofd
                    Dim StrFilter As String = Nothing

                    StrFilter = "プリンター設定ファイル (*.PST)|*.PST"
                    StrFilter &= "|"
                    StrFilter &= "すべてのファイル (*.*)|*.*"

                    .Filter = StrFilter

                    ' The read result decides what happens next. On success, the setting from the
                    ' file is applied; on failure, a message is shown and the screen is left
                    ' unchanged.
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        CLS_NSDPI = New CYRIBEXPrinterInfo()
                        Dim CLS_SettingInfo As CYRIBEXPrinterInfo.SettingInfo = Nothing
                        If CLS_NSDPI.ReadInfo_OnePrinterSetting(.FileName, CLS_SettingInfo) = True Then
                            With CLS_SettingInfo

                                ' An empty printer name selects the blank entry at index 0.
                                ' Otherwise the first list item equal to the stored name is
                                ' selected. If the printer is not installed, the current selection
                                ' stays as it is.
                                If String.IsNullOrEmpty(.Str_PrinterName) = True Then
                                    Me.Cmb_PrinterName.SelectedIndex = 0
                                Else
                                    ' Changing the selection here already runs
                                    ' SetPrinter(Nothing). The later SetPrinter(CLS_SettingInfo)
                                    ' call then lays the file's values over it, and if the file's
                                    ' printer was not found, the file setting's printer name is
                                    ' replaced with the current one.
                                    For intCnt = 0 To Me.Cmb_PrinterName.Items.Count - 1
                                        If Me.Cmb_PrinterName.Items(intCnt) = .Str_PrinterName Then
                                            Me.Cmb_PrinterName.SelectedIndex = intCnt
                                            Exit For
                                        End If

                                    Next

                                End If

                                '諸設定を行う。
                                SetPrinter(CLS_SettingInfo)

                            End With
                        Else
                            CYRIBEXMsgBox("設定ファイルの読み込みに失敗しました。", System.Windows.Forms.MessageBoxButtons.OK, Nothing, System.Windows.Forms.MessageBoxIcon.Hand, System.Windows.Forms.MessageBoxDefaultButton.Button1, Me)
                        End If
                    End If
                End With
            End Using

        Catch ex As Exception
        Finally
            CLS_NSDPI = Nothing
        End Try
    End Sub

    '請求書用プリンタ設定の新タイトルで、保存する。
    Private Sub Btn_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Save.Click
        Dim CLS_NSDPI As CYRIBEXPrinterInfo = Nothing

        Try
            '選択されているプリンタ設定を一つ保存する。

            Dim Cls As New CYRIBEXPrinterInfo.SettingInfo()
            ' Reads the same values as SetInputData, but into a new object, so saving a file never
            ' changes the setting the dialog returns on OK.
            With Cls
                '現在選択されているプリンタ名を設定
                .Str_PrinterName = CStr(Me.Cmb_PrinterName.SelectedItem)

                .Bln_PaperSources = Me.Chk_PaperSources.Checked
                With Me.Cmb_PaperSources
                    If .SelectedItem IsNot Nothing Then
                        Cls.Int_PaperSources = CType(.SelectedItem, System.Drawing.Printing.PaperSource).RawKind
                    End If
                End With

                .Bln_PaperKind = Me.Chk_PaperKind.Checked
                If Me.Cmb_PaperKind.SelectedItem IsNot Nothing Then
                    With CType(Me.Cmb_PaperKind.SelectedItem, System.Drawing.Printing.PaperSize)
                        Cls.Int_PaperKind = .RawKind
                    End With
                End If

                .Bln_PaperLandscape = Me.Chk_Landscape.Checked
                If Me.RB_Landscape01.Checked = True Then
                    .Int_PaperLandscape = CYRIBEXPrinterInfo.NSD_PG_PaperLandscape.Paper_Vertical
                Else
                    .Int_PaperLandscape = CYRIBEXPrinterInfo.NSD_PG_PaperLandscape.Paper_Horizontal
                End If

                .Bln_PrinterResolutions = Me.Chk_Resolutions.Checked
                .Int_PrinterResolutions = Me.Cmb_Resolutions.SelectedIndex
            End With


            Dim StrFilePath As String = Nothing

            ' Suggests a default file name based on the printer name, with square brackets turned
            ' into parentheses. For example, a printer named "P [2F]" gives "プリンター設定 - 請求書印刷 - P
            ' (2F).PST".
            StrFilePath = "プリンター設定 - 請求書印刷"
            If Cls.Str_PrinterName IsNot Nothing Then StrFilePath &= " - " & Cls.Str_PrinterName
            StrFilePath = StrFilePath.Replace("[", "(")
            StrFilePath = StrFilePath.Replace("]", ")")
            StrFilePath &= ".PST"

            Using CLS_Sfd As New System.Windows.Forms.SaveFileDialog()
                With CLS_Sfd
                    Dim StrFilter As String = Nothing

                    StrFilter = "プリンター設定ファイル (*.PST)|*.PST"
                    StrFilter &= "|"
                    StrFilter &= "すべてのファイル (*.*)|*.*"
                    .Filter = StrFilter
                    '初期表示のファイル名を設定
                    .FileName = StrFilePath

                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        StrFilePath = .FileName
                        CLS_NSDPI = New CYRIBEXPrinterInfo()
                        ' WriteInfo_OnePrinterSetting reports success as True, and the message
                        ' shown reflects that result. If the dialog is cancelled, nothing is
                        ' written.
                        If CLS_NSDPI.WriteInfo_OnePrinterSetting(StrFilePath, Cls) = True Then
                            CYRIBEXMsgBox("設定ファイルに書き込みました。", System.Windows.Forms.MessageBoxButtons.OK, Nothing, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Me)
                        Else
                            CYRIBEXMsgBox("設定ファイルの書き込みに失敗しました。", System.Windows.Forms.MessageBoxButtons.OK, Nothing, System.Windows.Forms.MessageBoxIcon.Hand, System.Windows.Forms.MessageBoxDefaultButton.Button1, Me)
                        End If
                    End If
                End With
            End Using

        Catch ex As Exception
        Finally
            CLS_NSDPI = Nothing
        End Try

    End Sub

End Class
