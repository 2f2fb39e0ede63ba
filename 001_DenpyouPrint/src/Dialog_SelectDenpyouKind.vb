' Shows a list of slips and lets the user pick one, in one of two modes set through SelectStyle
' before the form loads. In the one-slip mode the rows come from the run info of DKind. A pick
' raises Event_ChangeDenpyouExclusiveNo, then opens the print-coordinate or printer-setting dialog
' according to FormStyle, and saves the edited layout and printer settings both to the slip's
' print info and to its information folder. In the header mode the rows come from HeaderList, and
' a pick stores its row index in SelectListIndex and closes the form with OK. Callers set
' SelectStyle, FormStyle, PatternNo and either DKind or HeaderList before showing the form,
' because the Load handler reads them.
Option Explicit On
Imports System.Windows.Forms
Imports CYRIBEX_DenpyoDataInfo
Imports CYRIBEXClass

Public Class Dialog_SelectDenpyouKind

#Region "手動 定数"

#End Region

#Region "手動 列挙"

    ''' <summary>
    ''' Mode read by Load and the OK handler. 0 fills the list from DKind and edits print settings
    ''' without closing the form; 1 fills it from HeaderList and closes with the picked row.
    ''' </summary>
    Public Enum CYRIBEX_PG_SelectStyle
        Style_OneDenpyouAnyStyle = 0
        Style_AnyDenpyouStyle = 1
    End Enum

    ''' <summary>
    ''' Used only in the one-slip mode to choose the editing dialog opened after a pick: 0 opens
    ''' Dialog_PrnCoord and 1 opens Dialog_SetPrinter.
    ''' </summary>
    Public Enum CYRIBEX_PG_SelectPrnFormStyle
        Style_PrnCoord = 0
        Style_SetPrinter = 1
    End Enum
#End Region

#Region "手動 イベントハンドラ"
    ''' <summary>
    ''' The arguments carry no data, so handlers read DenpyouExclusiveNo from the sender to learn
    ''' which slip was picked.
    ''' </summary>
    Public Delegate Sub ChangeDenpyouExclusiveNoEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

#Region "手動 パラメータ"
    Private IntCls_SelectStyle As CYRIBEX_PG_SelectStyle = CYRIBEX_PG_SelectStyle.Style_OneDenpyouAnyStyle

    ''' <summary>
    ''' Supplies the rows, the initial selection and the print info edited in the one-slip mode. If
    ''' it is Nothing in that mode, Load throws and its catch skips the rest of the setup.
    ''' </summary>
    Private Cls_DKind As NSD_DenpyouKindCtrlInfo = Nothing

    Private IntCls_FormStyle As CYRIBEX_PG_SelectPrnFormStyle = CYRIBEX_PG_SelectPrnFormStyle.Style_PrnCoord

    ''' <summary>
    ''' 伝票別のクラス情報
    ''' </summary>
    Private Cls_DenpyouInfoList As ArrayList = Nothing

    Private Cls_Form As Form = Nothing

    ''' <summary>
    ''' Row of the last pick in the one-slip mode. It is set before the change event is raised, and
    ''' the pick does not update Cls_DKind.Int_DenpyouExclusiveNo.
    ''' </summary>
    Private IntCls_DenpyouExclusiveNo As Integer = 0

    ''' <summary>
    ''' Starts at -1 and is written only by a pick in the header mode or through the property, so
    ''' after a cancel it keeps its previous value.
    ''' </summary>
    Private IntCls_SelectListIndex As Integer = -1

    ''' <summary>
    ''' ヘッダ伝票
    ''' </summary>
    Private Cls_HeaderList As ArrayList = Nothing

    ''' <summary>
    '''パターン番号
    ''' </summary>
    Private IntCls_PatternNo As Integer = 0

#End Region

#Region "手動 イベント"
    ''' <summary>
    ''' Raised after each pick in the one-slip mode and before the editing dialog opens.
    ''' </summary>
    Public Event Event_ChangeDenpyouExclusiveNo As ChangeDenpyouExclusiveNoEventHandler
#End Region

#Region "手動 メソッド"

#End Region

#Region "手動 プロパティー"
    ''' <summary>
    ''' 保持クラス
    ''' </summary>
    Public Property DKind() As NSD_DenpyouKindCtrlInfo
        Get
            Return Cls_DKind
        End Get
        Set(ByVal value As NSD_DenpyouKindCtrlInfo)
            Cls_DKind = value
        End Set
    End Property

    Public Property FormStyle() As CYRIBEX_PG_SelectPrnFormStyle
        Get
            Return IntCls_FormStyle
        End Get
        Set(ByVal value As CYRIBEX_PG_SelectPrnFormStyle)
            IntCls_FormStyle = value
        End Set
    End Property

    Public Property DenpyouInfoList() As ArrayList
        Get
            Return Cls_DenpyouInfoList
        End Get
        Set(ByVal value As ArrayList)
            ' ArrayList.Clone makes a shallow copy, so later adds or removes on the caller's list
            ' are not seen here, although the element objects are shared. A Nothing value throws
            ' on the Clone call.
            Cls_DenpyouInfoList = CType(value.Clone, ArrayList)
        End Set
    End Property

    Public Property SourceForm() As Form
        Get
            Return Cls_Form
        End Get
        Set(ByVal value As Form)
            Cls_Form = value
        End Set
    End Property

    ''' <summary>
    ''' 伝票単位の設定項目index
    ''' </summary>
    Public Property DenpyouExclusiveNo() As Integer
        Get
            Return IntCls_DenpyouExclusiveNo
        End Get
        Set(ByVal value As Integer)
            IntCls_DenpyouExclusiveNo = value
        End Set
    End Property

    Public Property SelectStyle() As CYRIBEX_PG_SelectStyle
        Set(ByVal value As CYRIBEX_PG_SelectStyle)
            IntCls_SelectStyle = value
        End Set
        Get
            Return IntCls_SelectStyle
        End Get
    End Property

    ''' <summary>
    ''' 選択された内容項番
    ''' </summary>
    Public Property SelectListIndex() As Integer
        Set(ByVal value As Integer)
            IntCls_SelectListIndex = value
        End Set
        Get
            Return IntCls_SelectListIndex
        End Get
    End Property

    ''' <summary>
    ''' ヘッダ伝票
    ''' </summary>
    Public Property HeaderList() As ArrayList
        Get
            Return Cls_HeaderList
        End Get
        Set(ByVal value As ArrayList)
            ' Kept by reference rather than copied as DenpyouInfoList is; Load reads it once to
            ' build the rows.
            Cls_HeaderList = value
        End Set
    End Property

    ''' <summary>
    ''' パターン番号を設定する(印刷設定 設定のため)
    ''' </summary>
    Public Property PatternNo() As Integer
        Get
            Return Me.IntCls_PatternNo
        End Get
        Set(ByVal value As Integer)
            Me.IntCls_PatternNo = value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' 選択ボタンクリック 例外発生対応
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Any exception escaping the worker is swallowed, so a failed pick leaves the dialog open
        ' and shows no message.
        Try
            Call OK_Button_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 選択ボタンクリック処理
    ''' </summary>
    Private Sub OK_Button_Click_Sub()
        Try
            Select Case IntCls_SelectStyle
                Case CYRIBEX_PG_SelectStyle.Style_OneDenpyouAnyStyle

                    ' With no row selected, SelectedItems(0) throws and the final catch swallows
                    ' it, so OK does nothing. Load added one row per run info entry in order, so
                    ' this row index is also used as the index into Cls_PrintInfo and
                    ' Cls_RunInfo.Cls_RunInfo.
                    Dim int_Index As Integer = LV_Denpyou.SelectedItems(0).Index
                    ' The OK branch of either sub-dialog writes the edited lists back into this
                    ' entry's fields.
                    Dim Cls_PInfoWk As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo = Me.Cls_DKind.Cls_PrintInfo(int_Index)

                    '選択されたデータを保持する
                    Me.DenpyouExclusiveNo = int_Index

                    '選択されたデータの印刷内容(伝票種類・印刷＆印刷設定)を表示する
                    RaiseEvent Event_ChangeDenpyouExclusiveNo(Me, New System.EventArgs)


                    '印刷項目設定か機種設定かで表示するダイアログを変える 2010.03.09
                    Select Case IntCls_FormStyle
                        ' Both branches pass clones of the layout list, the initial layout and the
                        ' setting list, so a cancelled sub-dialog leaves Cls_PInfoWk unchanged.
                        ' Array.Clone copies only the array, so the element objects are still
                        ' shared with the sub-dialog.
                        Case CYRIBEX_PG_SelectPrnFormStyle.Style_PrnCoord
                            ' Using disposes the sub-dialog once ShowDialog returns, whichever
                            ' button closed it.
                            Using Dg As New Dialog_PrnCoord
                                With Dg
                                    .DenpyouKind = Me.Cls_DKind.Int_Kind
                                    .DenpyouExclusiveNo = int_Index
                                    .PatternNo = Me.IntCls_PatternNo
                                    .DenpyouName = Me.Cls_DKind.Cls_RunInfo.Cls_RunInfo(int_Index).Str_DenpyouPaperName
                                    .RunInfo = Me.Cls_DKind.Cls_RunInfo
                                    .PrintLayOutInfoList = CType(Cls_PInfoWk.Cls_PPI_List.Clone(), CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo())
                                    .InitPrintLayOutInfo = CType(Cls_PInfoWk.Cls_PPI_InitData.Clone(), CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo)
                                    .PrintSettingInfoList = CType(Cls_PInfoWk.Cls_Printer_SettingInfoList.Clone(), CYRIBEXPrinterInfo.SettingInfo())
                                    .Event_P_PrintPreviewShow = Cls_PInfoWk.Int_Instance_Event_PrintPreviewShow
                                    .InformationFolder = Cls_PInfoWk.Str_PrinterInformationFolder
                                    ' Edits are copied back only on OK, and they are cloned again
                                    ' so that Cls_PInfoWk holds new arrays rather than the
                                    ' disposed dialog's arrays.
                                    If .ShowDialog(Me) = DialogResult.OK Then
                                        '印刷項目編集ダイアログの表示データを取得する
                                        Cls_PInfoWk.Cls_PPI_List = CType(.PrintLayOutInfoList.Clone(), CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo())

                                        Cls_PInfoWk.Cls_Printer_SettingInfoList = CType(.PrintSettingInfoList.Clone(), CYRIBEXPrinterInfo.SettingInfo())


                                        Dim Cls_printerdata As New CYRIBEXPrinterInfo()
                                        ' The layout is written before the settings, so an
                                        ' IOException from the settings write can leave the layout
                                        ' file already saved. Both writes pass -1 as the second
                                        ' argument.
                                        Cls_printerdata.WriteInfo_PrinterLayOut(Cls_PInfoWk.Str_PrinterInformationFolder, -1, Cls_PInfoWk.Cls_PPI_List)
                                        Cls_printerdata.WriteInfo_PrinterSetting(Cls_PInfoWk.Str_PrinterInformationFolder, -1, Cls_PInfoWk.Cls_Printer_SettingInfoList)
                                        Cls_printerdata = Nothing
                                    End If
                                End With
                            End Using
                        ' Follows the same flow as the coordinate branch, except that no
                        ' information folder is passed to this dialog. The folder is still used
                        ' for the writes after OK.
                        Case CYRIBEX_PG_SelectPrnFormStyle.Style_SetPrinter

                            Using Dg As New Dialog_SetPrinter
                                With Dg
                                    .DenpyouKind = Me.Cls_DKind.Int_Kind
                                    .DenpyouExclusiveNo = int_Index
                                    .PatternNo = Me.IntCls_PatternNo
                                    .DenpyouName = Me.Cls_DKind.Cls_RunInfo.Cls_RunInfo(int_Index).Str_DenpyouPaperName
                                    .RunInfo = Me.Cls_DKind.Cls_RunInfo

                                    .PrintSettingInfoList = CType(Cls_PInfoWk.Cls_Printer_SettingInfoList.Clone(), CYRIBEXPrinterInfo.SettingInfo())
                                    .PrintLayoutInfoList = CType(Cls_PInfoWk.Cls_PPI_List.Clone(), CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo())
                                    .InitPrintLayOutInfo = CType(Cls_PInfoWk.Cls_PPI_InitData.Clone(), CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo)

                                    .Event_P_PrintPreviewShow = Cls_PInfoWk.Int_Instance_Event_PrintPreviewShow

                                    If .ShowDialog(Me) = DialogResult.OK Then
                                        Cls_PInfoWk.Cls_PPI_List = CType(.PrintLayoutInfoList.Clone(), CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo())

                                        Cls_PInfoWk.Cls_Printer_SettingInfoList = CType(.PrintSettingInfoList.Clone(), CYRIBEXPrinterInfo.SettingInfo())

                                        Dim Cls_printerdata As New CYRIBEXPrinterInfo()
                                        Cls_printerdata.WriteInfo_PrinterLayOut(Cls_PInfoWk.Str_PrinterInformationFolder, -1, Cls_PInfoWk.Cls_PPI_List)
                                        Cls_printerdata.WriteInfo_PrinterSetting(Cls_PInfoWk.Str_PrinterInformationFolder, -1, Cls_PInfoWk.Cls_Printer_SettingInfoList)
                                        Cls_printerdata = Nothing
                                    End If
                                End With
                            End Using
                    End Select

                ' Unlike the one-slip mode, this mode ends the dialog, and the caller reads
                ' SelectListIndex after ShowDialog returns OK. As above, an empty selection throws
                ' and the catch swallows it.
                Case CYRIBEX_PG_SelectStyle.Style_AnyDenpyouStyle

                    Me.IntCls_SelectListIndex = LV_Denpyou.SelectedItems(0).Index
                    Me.DialogResult = DialogResult.OK
                    Me.Close()

            End Select
        Catch ex As System.IO.IOException
            ' The edited lists are kept in memory, but the settings file was not written.
            Call NSDMsgBox("設定ファイルの書き込みに失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 戻るボタンクリック　例外発生対応
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Try
            Call Cancel_Button_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' 戻るボタンクリック処理
    ''' </summary>
    Private Sub Cancel_Button_Click_Sub()
        ' Closes the form in either mode. Edits saved by earlier picks in the one-slip mode stay
        ' written.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' フォームロード　例外発生対応
    ''' </summary>
    Private Sub Dialog_SelectDenpyouKind_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Dim int_x As Integer
            Select Case IntCls_SelectStyle
                '１伝票任意機種
                Case CYRIBEX_PG_SelectStyle.Style_OneDenpyouAnyStyle
                    '印刷パターンのサンプル
                    With Me.LV_Denpyou
                        .Columns.Add("伝票種類")

                        ' Leaves 10 pixels of the list width unused; for example, a 300-pixel list
                        ' gets a 290-pixel column.
                        .Columns(0).Width = .Width - 10
                        .Items.Clear()

                        For int_x = 0 To Me.Cls_DKind.Cls_RunInfo.Cls_RunInfo.Length - 1
                            .Items.Add(Me.Cls_DKind.Cls_RunInfo.Cls_RunInfo(int_x).Str_DenpyouPaperName)
                        Next

                        ' An out-of-range saved row falls back to the first row and writes that 0
                        ' into DKind itself. For example, with 3 entries a stored 5 gives 2 < 5,
                        ' so 0 is used. With no entries, the selection below throws.
                        If Me.LV_Denpyou.Items.Count - 1 < Me.Cls_DKind.Int_DenpyouExclusiveNo Then
                            Me.Cls_DKind.Int_DenpyouExclusiveNo = 0
                        End If
                        .Items(Me.Cls_DKind.Int_DenpyouExclusiveNo).Selected = True

                    End With

                Case CYRIBEX_PG_SelectStyle.Style_AnyDenpyouStyle

                    With Me.LV_Denpyou
                        '伝票種類
                        .Columns.Add("伝票種類")

                        .Columns(0).Width = .Width - 10
                        .Items.Clear()

                        For int_x = 0 To Me.Cls_HeaderList.Count - 1
                            .Items.Add(Me.Cls_HeaderList(int_x))
                        Next

                        ' Always preselects the first header. An empty HeaderList throws here, and
                        ' the catch then skips the scaling and centring below.
                        .Items(0).Selected = True
                    End With
                    ' The ampersand makes Alt+O the access key of the confirm button in this mode.
                    Me.OK_Button.Text = "&OK"

            End Select


            ' Runs after the rows are filled. It passes the form and the client display-size
            ' setting to NSD_ControlStateInfo and keeps the returned rate in the shared
            ' SngPub_DispSizeRate.
            Using Cls_DS As New CYRIBEXClass.NSD_ControlStateInfo
                Cls_DS.GetInitState(Me)
                Cls_DS.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)

                SngPub_DispSizeRate = Cls_DS.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using

            ' Positions the dialog after the scaling step so that the final size is used for
            ' centring.
            Using Cls_WSP As New CYRIBEXClass.NSD_WindowsStartPosition
                Cls_WSP.SetPosition(Me, CYRIBEXClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' フォームクローズ　例外発生対応
    ''' </summary>
    Private Sub Dialog_SelectDenpyouKind_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Only the reference to the source form is dropped on close; DKind, the lists and the
            ' selected indexes stay readable by the caller.
            Me.Cls_Form = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' リストビューダブルクリック時　例外発生対応
    ''' </summary>
    Private Sub LV_Denpyou_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LV_Denpyou.MouseDoubleClick
        ' Routes a double-click on a row through the OK button, so both modes share one pick path
        ' and its error handling.
        Try
            '選択ボタンイベント生起
            Me.OK_Button.PerformClick()
        Catch ex As Exception
        End Try
    End Sub
End Class
