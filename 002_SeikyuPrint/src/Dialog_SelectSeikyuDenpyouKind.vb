' Lists the invoice layouts the caller supplies and opens a layout editor for the one the user
' picks. On load, the ListView is filled from the layout array, and each row is tagged with the
' layout and its array position. Selecting a row enables OK, and a double-click goes through the
' same OK path. OK opens Dialog_SeikyuPrnLayout with the chosen layout and the printer objects,
' and records the header kind. It raises Event_ChangeDenpyou before the editor is shown. If the
' editor returns OK, the edited layout is written back into the array at its tagged position and
' saved to its file; SeikyuLayoutInfo must be set before the form loads, because Load iterates
' over it.
Option Explicit On
Public Class Dialog_SelectSeikyuDenpyouKind
    ''' <summary>
    ''' Layouts shown in the list; Nothing entries are skipped on load. The setter keeps the
    ''' caller's array reference, so replacements made by OK are visible to the caller through the
    ''' same array after the dialog closes.
    ''' </summary>
    Private Cls_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo() = Nothing
    Private Cls_PrinterSettingInfo As CYRIBEXPrinterInfo.SettingInfo = Nothing
    ''' <summary>
    ''' Set by OK from the chosen layout's Int_StyleNo before Event_ChangeDenpyou is raised, so
    ''' handlers can read it through SelectHeaderKind.
    ''' </summary>
    Private IntCls_SelectHeaderKind As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown
    Private Cls_SPrinterInfo As CYRIBEXPrinterInfo = Nothing
    Private Cls_PrinterInfo As CYRIBEXClass.NSD_PrinterInfo = Nothing
    ''' <summary>
    ''' Tag object for each list row. Int_Index keeps the array position because rows skip Nothing
    ''' entries: for an array of A, Nothing, C, the rows are 0 and 1, but C carries Int_Index 2.
    ''' </summary>
    Public Class CYRIBEX_PG_LayoutInfo
        Public Int_Index As Integer = 0
        Public Cls_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing
    End Class
    Public Enum CYRIBEX_PG_SelectStyle
        Style_OneDenpyouAnyStyle = 0
        Style_AnyDenpyouStyle = 1
    End Enum
    Private IntCls_SelectStyle As CYRIBEX_PG_SelectStyle = CYRIBEX_PG_SelectStyle.Style_OneDenpyouAnyStyle
    Public Enum CYRIBEX_PG_SelectPrnFormStyle
        Style_PrnCoord = 0
        Style_SetPrinter = 1
    End Enum
    Private Cls_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
    Private IntCls_FormStyle As CYRIBEX_PG_SelectPrnFormStyle = CYRIBEX_PG_SelectPrnFormStyle.Style_PrnCoord
    Private Cls_DenpyouInfoList As ArrayList = Nothing
    Private Cls_Form As Windows.Forms.Form = Nothing
    Private IntCls_DenpyouExclusiveNo As Integer = 0
    Private IntCls_SelectListIndex As Integer = -1
    Private Cls_HeaderList As ArrayList = Nothing

    ''' <summary>
    ''' Shared, so one value serves every instance of this dialog; OK hands it to the editor as its
    ''' layout-set callback.
    ''' </summary>
    Private Shared IntCls_Event_PrintLayoutSet As CYRIBEXClass.NSD_PrinterInfo.NSDPrintLayoutSet = Nothing

    Public Delegate Sub ChangeDenpyouEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event Event_ChangeDenpyou As ChangeDenpyouEventHandler

    ''' <summary>
    ''' OKボタンでのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OK_Button_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Any exception, including from the layout editor, is swallowed here
            ' without notice to the user.
            Call OK_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OK_Button_Click_Sub()
        Try
            Using frmCls_Setting As New Dialog_SeikyuPrnLayout
                With frmCls_Setting
                    ' SelectedItems(0) relies on a row being selected; the SelectedIndexChanged
                    ' handler enables OK only in that case.
                    .DenpyouName = LV_Denpyou.SelectedItems(0).Text
                    .SeikyuLayoutInfo = CType(LV_Denpyou.SelectedItems(0).Tag, CYRIBEX_PG_LayoutInfo).Cls_SeikyuLayoutInfo

                    .PrintSettingInfo = Cls_PrinterSettingInfo

                    .SPrinterInfo = Cls_SPrinterInfo
                    .PrinterInfo = Cls_PrinterInfo
                    ' Converts the layout's numeric style number into the header-kind enum that
                    ' SelectHeaderKind exposes.
                    IntCls_SelectHeaderKind = CType(.SeikyuLayoutInfo.Int_StyleNo, CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND)

                    ' Raised before ShowDialog, so subscribers see the new header kind before the
                    ' user starts editing.
                    RaiseEvent Event_ChangeDenpyou(Me, New System.EventArgs)

                    .Event_P_PrintLayoutSet = IntCls_Event_PrintLayoutSet
                    'プレビュー表示関数をセット
                    .Event_P_PrintPreviewShow = .SeikyuLayoutInfo.Int_Instance_Event_PrintPreviewShow

                    ' Blocks until the editor closes; its result alone decides whether the edits
                    ' are kept.
                    Dim IntRtn As System.Windows.Forms.DialogResult = .ShowDialog()
                    If IntRtn = System.Windows.Forms.DialogResult.OK Then
                        ' Re-reads the row's tag after the editor closes, to find where the edited
                        ' layout belongs.
                        Dim IntCls_Info As CYRIBEX_PG_LayoutInfo = CType(LV_Denpyou.SelectedItems(0).Tag, CYRIBEX_PG_LayoutInfo)

                        ' Updates both the tag and the array slot, so reopening this row and the
                        ' caller's array both see the edited layout.
                        IntCls_Info.Cls_SeikyuLayoutInfo = .SeikyuLayoutInfo
                        Me.Cls_SeikyuLayoutInfo(IntCls_Info.Int_Index) = IntCls_Info.Cls_SeikyuLayoutInfo
                        '設定ファイルに格納
                        Using IntCls_FileCtrl As New CYRIBEX_SeikyuPrint
                            ' Saves to the file named by the layout's own Str_FileName. A False
                            ' return shows an error owned by this dialog; the in-memory update
                            ' above is kept either way.
                            If IntCls_FileCtrl.Write_SeikyuLayout(.SeikyuLayoutInfo.Str_FileName, .SeikyuLayoutInfo) = False Then
                                Call Mdl_Msg.CYRIBEXMsgBox("設定ファイルの書き込みに失敗しました。" _
                                           , MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, _
                                           MessageBoxDefaultButton.Button1, Me)
                            End If
                        End Using
                    End If
                    ' An exception from ShowDialog jumps to the catch and skips
                    ' this line.
                    .Event_P_PrintLayoutSet = Nothing
                End With
            End Using
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' キャンセルボタンでのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Call Cancel_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cancel_Button_Click_Sub()
        ' Setting DialogResult marks the modal result as Cancel; Close then ends the dialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Property SeikyuLayoutInfo() As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo()
        Set(ByVal value As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo())
            ' Stores the reference without copying, which is what lets OK's writes reach the
            ' caller.
            Cls_SeikyuLayoutInfo = value
        End Set
        Get
            Return Cls_SeikyuLayoutInfo
        End Get
    End Property

    Public Property PrintSettingInfo() As CYRIBEXPrinterInfo.SettingInfo
        Set(ByVal value As CYRIBEXPrinterInfo.SettingInfo)
            Cls_PrinterSettingInfo = value
        End Set
        Get
            Return Cls_PrinterSettingInfo
        End Get
    End Property

    Public Property SelectHeaderKind() As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
        Set(ByVal value As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND)
            IntCls_SelectHeaderKind = value
        End Set
        Get
            Return IntCls_SelectHeaderKind
        End Get
    End Property

    Public Property DKind() As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Set(ByVal value As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
            Cls_DKind = value
        End Set
        Get
            Return Cls_DKind
        End Get
    End Property

    Public Property FormStyle() As CYRIBEX_PG_SelectPrnFormStyle
        Set(ByVal value As CYRIBEX_PG_SelectPrnFormStyle)
            IntCls_FormStyle = value
        End Set
        Get
            Return IntCls_FormStyle
        End Get
    End Property

    Public Property DenpyouInfoList() As ArrayList
        Set(ByVal value As ArrayList)
            ' ArrayList.Clone is shallow: later adds or removes in the caller's list do not affect
            ' this copy, but the elements themselves are shared.
            Cls_DenpyouInfoList = CType(value.Clone, ArrayList)
        End Set
        Get
            Return Cls_DenpyouInfoList
        End Get
    End Property

    Public Property SourceForm() As System.Windows.Forms.Form
        Set(ByVal value As System.Windows.Forms.Form)
            Cls_Form = value
        End Set
        Get
            Return Cls_Form
        End Get
    End Property

    Public Property DenpyouExclusiveNo() As Integer
        Set(ByVal value As Integer)
            IntCls_DenpyouExclusiveNo = value
        End Set
        Get
            Return IntCls_DenpyouExclusiveNo
        End Get
    End Property

    Public Property SelectStyle() As CYRIBEX_PG_SelectStyle
        Set(ByVal value As CYRIBEX_PG_SelectStyle)
            IntCls_SelectStyle = value
        End Set
        Get
            Return IntCls_SelectStyle
        End Get
    End Property

    Public Property SelectListIndex() As Integer
        Set(ByVal value As Integer)
            IntCls_SelectListIndex = value
        End Set
        Get
            Return IntCls_SelectListIndex
        End Get
    End Property

    Public Property HeaderList() As System.Collections.ArrayList
        Set(ByVal value As System.Collections.ArrayList)
            Cls_HeaderList = value
        End Set
        Get
            Return Cls_HeaderList
        End Get
    End Property

    Public Property Event_P_PrintLayoutSet() As CYRIBEXClass.NSD_PrinterInfo.NSDPrintLayoutSet
        Set(ByVal value As CYRIBEXClass.NSD_PrinterInfo.NSDPrintLayoutSet)
            IntCls_Event_PrintLayoutSet = value
        End Set
        Get
            Return IntCls_Event_PrintLayoutSet
        End Get
    End Property

    Public Property SPrinterInfo() As CYRIBEXPrinterInfo
        Set(ByVal value As CYRIBEXPrinterInfo)
            Cls_SPrinterInfo = value
        End Set
        Get
            Return Cls_SPrinterInfo
        End Get
    End Property

    Public Property PrinterInfo() As CYRIBEXClass.NSD_PrinterInfo
        Set(ByVal value As CYRIBEXClass.NSD_PrinterInfo)
            Cls_PrinterInfo = value
        End Set
        Get
            Return Cls_PrinterInfo
        End Get
    End Property

    Private Sub Dialog_SelectDenpyouKind_Load(ByVal sender As Object, _
                                            ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With LV_Denpyou
                .Columns.Add("請求書種類")
                ' The only column is sized to the list width minus 10, so it fills the control.
                .Columns(0).Width = .Width - 10
                .Items.Clear()
                Dim ListCtrlItem As Windows.Forms.ListViewItem

                ' Walks every array slot so that each row's tag can record its true index.
                For i_Cnt As Integer = 0 To Cls_SeikyuLayoutInfo.Length - 1
                    If Cls_SeikyuLayoutInfo(i_Cnt) IsNot Nothing Then
                        ' Items.Add returns the new row, which receives the tag below.
                        ListCtrlItem = .Items.Add(Cls_SeikyuLayoutInfo(i_Cnt).Str_Name)

                        Dim Cls_Info As New CYRIBEX_PG_LayoutInfo
                        Cls_Info.Int_Index = i_Cnt
                        Cls_Info.Cls_SeikyuLayoutInfo = Cls_SeikyuLayoutInfo(i_Cnt)

                        ListCtrlItem.Tag = Cls_Info
                    End If
                Next

                ' Preselecting the first row raises SelectedIndexChanged, which enables OK without
                ' a click.
                .Items(0).Selected = True

            End With

            Using frmCls_State As New CYRIBEXClass.NSD_ControlStateInfo
                ' Captures the controls' initial state, then applies the style for the configured
                ' display size.
                frmCls_State.GetInitState(Me)
                frmCls_State.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                ' Stores the scale rate for that display size in the shared SngPub_DispSizeRate
                ' field.
                SngPub_DispSizeRate = frmCls_State.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using

            Using frmStartPosition As New CYRIBEXClass.NSD_WindowsStartPosition
                ' Centres the dialog when it opens.
                frmStartPosition.SetPosition(Me, CYRIBEXClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Dialog_SelectDenpyouKind_FormClosed(ByVal sender As Object, _
                                                    ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Drops the reference to the source form once this dialog has closed.
            Cls_Form = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LV_Denpyou_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LV_Denpyou.MouseDoubleClick
        Try
            ' Routes the double-click through the OK button, so both gestures run the same editor
            ' path.
            OK_Button.PerformClick()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub LV_Denpyou_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LV_Denpyou.SelectedIndexChanged
        Try
            ' OK stays enabled only while at least one row is selected.
            If LV_Denpyou.SelectedItems IsNot Nothing AndAlso LV_Denpyou.SelectedItems.Count >= 1 Then
                OK_Button.Enabled = True
            Else
                OK_Button.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
