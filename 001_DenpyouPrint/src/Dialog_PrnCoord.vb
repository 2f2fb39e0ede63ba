Option Explicit On

''' <summary>
''' 伝票印刷の印刷項目編集(Dialog_SelectDenpyouKind から開く)。印刷パターンごとに余白と、
''' 各印刷項目の印刷する/しない・位置・補正を編集する。請求書用の Dialog_SeikyuPrnLayout の伝票版。
''' </summary>
Public Class Dialog_PrnCoord

#Region " 引数のプロパティ "
    ''' <summary>
    ''' The kind is taken in but not read by any code in this dialog.
    ''' </summary>
    Public Property DenpyouKind As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Unknown
    ''' <summary>
    ''' This number is passed unchanged to the preview event arguments as the last constructor
    ''' argument.
    ''' </summary>
    Public Property DenpyouExclusiveNo As Integer = 0
    ''' <summary>
    ''' This is the pattern to show first. Load resets it to 0 when it is out of range, so 5 with
    ''' three patterns becomes 0.
    ''' </summary>
    Public Property PatternNo As Integer = 0
    Public Property DenpyouName As String = Nothing
    Public Property RunInfo As CYRIBEXPrinterInfo.RunInfo = Nothing
    '印刷パターンごとのレイアウト
    Public Property PrintLayOutInfoList As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo() = Nothing
    '標準のレイアウト(標準に戻す)
    Public Property InitPrintLayOutInfo As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo = Nothing
    ''' <summary>
    ''' Indexed in parallel with PrintLayOutInfoList. The preview sends a clone of the entry at the
    ''' shown pattern's index.
    ''' </summary>
    Public Property PrintSettingInfoList As CYRIBEXPrinterInfo.SettingInfo() = Nothing
    ''' <summary>
    ''' If this is Nothing, the preview button does nothing.
    ''' </summary>
    Public Property Event_P_PrintPreviewShow As CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewShow = Nothing
    '伝票情報フォルダ
    Public Property InformationFolder As String = Nothing
#End Region

    'グリッドの列
    Private Enum NSD_PrnCoord_Columns
        ''' <summary>
        ''' The values 0 to 5 must follow the order in which Load adds the grid columns, because
        ''' cells are read by these indexes.
        ''' </summary>
        Col_ItemName = 0
        Col_Print
        Col_X
        Col_Y
        Col_Hosei_X
        Col_Hosei_Y
    End Enum

    ''' <summary>
    ''' -1 means no pattern has been shown yet. SetInputData exits on -1, so the first selection
    ''' writes nothing back.
    ''' </summary>
    Private IntCls_NowPattern As Integer = -1

    ''' <summary>
    ''' Other patterns were stored when the user switched away from them, so only the one on screen
    ''' still needs saving here.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' A failure while saving is ignored, and the dialog still closes with OK.
            Call SetInputData(IntCls_NowPattern)
        Catch ex As Exception
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is written back here. Edits to patterns the user left by switching the combo are
    ''' already stored in the list's objects.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog_PrnCoord_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = "印刷項目設定 - " & DenpyouName

            ' Columns are rebuilt on each load. Their order must match NSD_PrnCoord_Columns.
            With DGV_Item
                .Columns.Clear()
                .Columns.Add("ItemName", "項目名")
                .Columns.Add(New DataGridViewCheckBoxColumn() With {.Name = "Print", .HeaderText = "印刷"})
                .Columns.Add("X", "X位置")
                .Columns.Add("Y", "Y位置")
                .Columns.Add("HoseiX", "X補正")
                .Columns.Add("HoseiY", "Y補正")
                .Columns(NSD_PrnCoord_Columns.Col_ItemName).ReadOnly = True
                .Columns(NSD_PrnCoord_Columns.Col_ItemName).Width = 200
            End With

            With Cmb_Pattern
                .Items.Clear()
                If PrintLayOutInfoList IsNot Nothing Then
                    ' One entry is added per layout. A slot that is Nothing or has no name shows
                    ' as "パターン" plus its 1-based number, so index 0 shows "パターン1".
                    For IntCnt As Integer = 0 To PrintLayOutInfoList.Length - 1
                        Dim StrName As String = Nothing
                        If PrintLayOutInfoList(IntCnt) IsNot Nothing Then StrName = PrintLayOutInfoList(IntCnt).Str_Name
                        If String.IsNullOrEmpty(StrName) Then StrName = "パターン" & (IntCnt + 1).ToString
                        .Items.Add(StrName)
                    Next
                End If
                If .Items.Count <> 0 Then
                    If PatternNo < 0 OrElse PatternNo > .Items.Count - 1 Then PatternNo = 0
                    ' Items were just cleared, so the index changes from -1. This raises
                    ' SelectedIndexChanged, which displays the pattern.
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
            ' The outgoing pattern is saved before IntCls_NowPattern moves. Reversing these steps
            ' would write the old screen into the new pattern.
            Call SetInputData(IntCls_NowPattern)
            IntCls_NowPattern = Cmb_Pattern.SelectedIndex
            Call SetCtrlData(PrintLayOutInfoList(IntCls_NowPattern))
        Catch ex As Exception
        End Try
    End Sub

    '標準に戻す
    Private Sub Btn_ReturnStd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_ReturnStd.Click
        Try
            ' Only the controls are refilled, including the pattern name. Grid rows are later
            ' written to the current pattern's EntryItems by position.
            If InitPrintLayOutInfo Is Nothing Then Exit Sub
            Call SetCtrlData(InitPrintLayOutInfo)
        Catch ex As Exception
        End Try
    End Sub

    '印刷プレビュー(編集中のレイアウトで、呼び出し元の伝票を表示する)
    Private Sub Btn_Preview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Preview.Click
        Try
            ' Nothing is previewed before a pattern has been shown.
            If Event_P_PrintPreviewShow Is Nothing OrElse IntCls_NowPattern < 0 Then Exit Sub
            ' Unsaved screen edits are committed first, so the preview reflects them.
            Call SetInputData(IntCls_NowPattern)
            Dim Cls_Layout As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo = Nothing
            PrintLayOutInfoList(IntCls_NowPattern).Copy(Cls_Layout)
            ' The settings entry is cloned, and both it and the layout come from the same pattern
            ' index.
            Dim PreviewArgs As New CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewEventArgs(CYRIBEXClass.NSD_PrintPreview_ShowDataStyle.Data_Input, 0,
                Cls_Layout, CType(PrintSettingInfoList(IntCls_NowPattern).Clone, CYRIBEXPrinterInfo.SettingInfo), DenpyouExclusiveNo)
            Event_P_PrintPreviewShow.Invoke(Me, PreviewArgs)
        Catch ex As Exception
        End Try
    End Sub

    'レイアウトを画面に表示
    Private Sub SetCtrlData(ByVal Cls_Layout As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo)
        Try
            ' Rows are cleared before the Nothing check. For a Nothing layout, the grid is emptied
            ' but the name and margins keep their old values.
            DGV_Item.Rows.Clear()
            If Cls_Layout Is Nothing Then Exit Sub
            Txt_PatternName.Text = Cls_Layout.Str_Name
            ' The margin is clamped into the control's range, because assigning Value outside
            ' Minimum to Maximum throws. With Maximum 100, a margin of 500 shows as 100.
            NUD_MarginTop.Value = CDec(Math.Max(CSng(NUD_MarginTop.Minimum), Math.Min(CSng(NUD_MarginTop.Maximum), Cls_Layout.Sng_Margin_Top)))
            NUD_MarginLeft.Value = CDec(Math.Max(CSng(NUD_MarginLeft.Minimum), Math.Min(CSng(NUD_MarginLeft.Maximum), Cls_Layout.Sng_Margin_LEFT)))
            If Cls_Layout.EntryItems Is Nothing Then Exit Sub
            For Each Item As CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo In Cls_Layout.EntryItems
                ' A placeholder row keeps row N aligned with EntryItems(N), which SetInputData
                ' relies on.
                If Item Is Nothing Then
                    DGV_Item.Rows.Add("", False, 0, 0, 0, 0)
                Else
                    DGV_Item.Rows.Add(Item.Str_ItemName, Item.Bln_Print, Item.Sng_Print_X, Item.Sng_Print_Y, Item.Sng_Print_Hosei_X, Item.Sng_Print_Hosei_Y)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    '画面の入力内容をレイアウトに反映
    Private Sub SetInputData(ByVal IntVal_Pattern As Integer)
        Try
            ' This returns early for -1, for an index past the list and for a missing list.
            If PrintLayOutInfoList Is Nothing OrElse IntVal_Pattern < 0 OrElse IntVal_Pattern > PrintLayOutInfoList.Length - 1 Then Exit Sub
            Dim Cls_Layout As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo = PrintLayOutInfoList(IntVal_Pattern)
            If Cls_Layout Is Nothing Then Exit Sub
            Cls_Layout.Str_Name = Txt_PatternName.Text
            Cls_Layout.Sng_Margin_Top = CSng(NUD_MarginTop.Value)
            Cls_Layout.Sng_Margin_LEFT = CSng(NUD_MarginLeft.Value)
            If Cls_Layout.EntryItems Is Nothing Then Exit Sub
            ' Only rows that have a matching item are copied. Extra rows or extra items are left
            ' untouched.
            For IntRow As Integer = 0 To Math.Min(DGV_Item.Rows.Count, Cls_Layout.EntryItems.Length) - 1
                Dim Item As CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo = Cls_Layout.EntryItems(IntRow)
                ' A placeholder row for a Nothing item is skipped, so its values go nowhere.
                If Item Is Nothing Then Continue For
                With DGV_Item.Rows(IntRow)
                    Item.Bln_Print = CBool(.Cells(NSD_PrnCoord_Columns.Col_Print).Value)
                    Item.Sng_Print_X = ConvertSing(.Cells(NSD_PrnCoord_Columns.Col_X).Value)
                    Item.Sng_Print_Y = ConvertSing(.Cells(NSD_PrnCoord_Columns.Col_Y).Value)
                    Item.Sng_Print_Hosei_X = ConvertSing(.Cells(NSD_PrnCoord_Columns.Col_Hosei_X).Value)
                    Item.Sng_Print_Hosei_Y = ConvertSing(.Cells(NSD_PrnCoord_Columns.Col_Hosei_Y).Value)
                End With
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
