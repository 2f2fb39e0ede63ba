' Runs the unit-price screen's help lists, criterion combo box, price list view and its buttons.
' SetHelpList creates one SFrm_HelpList per table and wires each to HelpListResultEvent, which on
' OK passes the picked record ID to Cls_InpuCommon.SetData_AnyCtrl for the text box that opened
' the list. Picking a criterion in Cmb_SelectStd stores IntCls_SearchDataStyle, switches between
' the search panel and the customer-group panel, and clears the display with ClearData. That style
' then sets where the Up arrow goes from the buttons and is handed, with Int64Cls_NowReadDataID,
' to the edit and output dialogs. Init_LV_Colums rebuilds the list columns, hiding price slots
' that hold no data and saving and reloading column widths for each criterion.
Option Explicit On

Imports SyneLin
Imports CYRIBEXClass
Imports CYRIBEXSystemTable
Imports CYRIBEXSystemTable.NSDTbl_Tanka
Imports CYRIBEXDataFile

Partial Public Class SFrm_Tanka
    Inherits System.Windows.Forms.Form

    'テーブル一覧名

    '台帳の情報

    '入力処理の共通クラス
    'FUNCキーのコントロール情報

    '検索テキストボックス

    '画面に表示している検索データスタイル

    'フォントサイズの変更比率

    '現在読みとっているデータのID

    'ヘルプリスト
    '届け先一覧

    '入力を行うメインテーブル

    '現在セットしているコンボボックスのインデックス
    '列情報

    '標準単価があるか？

    '単価があるか？


    ''' <summary>
    ''' ヘルプリストを使用する場合の初期値設定処理
    ''' </summary>
    ''' <param name="BlnVal_Set">セットならTrue、開放の場合False</param>
    Private Sub SetHelpList(ByVal BlnVal_Set As Boolean)

        Try

            ' False releases the lists: each one's result handler is detached before Dispose, so a
            ' disposed list can no longer call HelpListResultEvent, and the array is then set to
            ' Nothing so a later True call starts from an empty state.
            If BlnVal_Set = False Then

                If Cls_HelpList IsNot Nothing Then
                    For IntNowCnt As Integer = 0 To Cls_HelpList.Length - 1 Step 1
                        If Cls_HelpList(IntNowCnt) IsNot Nothing Then
                            RemoveHandler Cls_HelpList(IntNowCnt).Event_HelpListResult, AddressOf HelpListResultEvent
                            Cls_HelpList(IntNowCnt).Dispose()
                            Cls_HelpList(IntNowCnt) = Nothing
                        End If
                    Next
                    Cls_HelpList = Nothing
                End If
                ' Returning here keeps the release branch and the set branch apart, so one call
                ' never does both.
                Exit Sub

            End If
            If BlnVal_Set = True Then

                ' The array is sized by TableNo.MaxIndex so it can be indexed straight by a
                ' TableNo value; slots the loop skips or never reaches stay Nothing.
                ReDim Cls_HelpList(TableNo.MaxIndex)
                ' Steps through every integer value from Tbl_ServerKanri to Tbl_UriageMeisai in
                ' order, creating one list per table except the two skipped below.
                For IntNowCnt As TableNo = TableNo.Tbl_ServerKanri To TableNo.Tbl_UriageMeisai Step 1


                    If IntNowCnt = TableNo.Tbl_ServerKanri _
                        OrElse IntNowCnt = TableNo.Tbl_ClientKanri Then
                        'サーバー管理台帳、クライアント管理台帳の場合は何もしない
                        Continue For
                    End If

                    Cls_HelpList(IntNowCnt) = New SFrm_HelpList

                    With Cls_HelpList(IntNowCnt)

                        ' The title is the table's display name with "台帳" removed and "一覧"
                        ' appended, so a name "X台帳" gives the title "X一覧".
                        .Title = ClsPub_DataFile.UseTableName(IntNowCnt).ToString.Replace("台帳", "") & "一覧"
                        .FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_DataFile.UseTableName(IntNowCnt).Name)
                        .SearchInfoNo = 0
                        ' Single selection means only one key comes back, and HelpListResultEvent
                        ' reads only SearchKeyList(0).
                        .MultiSelect = False
                        .UseKind = False

                        ' The list uses the form's own font scale, so popup text is sized like the
                        ' screen that opened it.
                        .FontSizeRate = SngCls_FontRate

                        '結果を受け取るイベントを作成
                        AddHandler .Event_HelpListResult, AddressOf HelpListResultEvent

                    End With

                Next

                Exit Sub
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Result handler shared by every list SetHelpList creates; on OK it fills the calling control
    ''' from the chosen record, and on Cancel it does nothing except release the caller.
    ''' </summary>
    Private Sub HelpListResultEvent(ByVal sender As Object, ByVal e As SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE)

        Try

            Select Case e

                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_OK

                    Dim IntTableNo As TableNo = TableNo.Tbl_ServerKanri
                    Dim IntStyleNo As Integer = 0
                    Dim Int64_KeyID As Long = 0
                    Dim IntIndexNo As Integer = 0

                    With CType(sender, SFrm_HelpList)

                        IntTableNo = CType(.TableNo, TableNo)

                        ' MainTableNo starts as the list's own table, but a list opened through a
                        ' link (LinkSourceTableNo other than -1) uses the link source table
                        ' instead; IntTableNo given to SetData_AnyCtrl stays the list's own table
                        ' in both cases.
                        Cls_InpuCommon.MainTableNo = IntTableNo

                        If .LinkSourceTableNo <> -1 Then
                            Cls_InpuCommon.MainTableNo = CType(.LinkSourceTableNo, TableNo)
                        End If

                        Int64_KeyID = .SearchKeyList(0).Int64_RecodeNo
                        ' Caller must be a CYRIBEXTextBox; any other caller makes the cast throw,
                        ' the exception is caught, and no data is set.
                        IntIndexNo = CType(.Caller, CYRIBEXTextBox).IndexNo
                        IntStyleNo = CType(.Caller, CYRIBEXTextBox).StyleNo

                        ' A StyleNo of -1 on the text box is treated as style 0 for
                        ' SetData_AnyCtrl.
                        If IntStyleNo = -1 Then
                            IntStyleNo = 0
                        End If

                        ' The text box's ParentInfo is stored on Cls_InpuCommon as its
                        ' OneCtrlInfo, together with MainTableNo, before SetData_AnyCtrl is
                        ' called.
                        Cls_InpuCommon.OneCtrlInfo = CType(CType(.Caller, CYRIBEXTextBox).ParentInfo, CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo)

                    End With

                    'データセット
                    With Cls_InpuCommon

                        ' Passes the record ID, the list's table number, the style and the text
                        ' box index; the last argument is -1 here.
                        .SetData_AnyCtrl(Int64_KeyID, CInt(IntTableNo), IntStyleNo, IntIndexNo, -1)

                    End With

                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_Cancel
                    Exit Select

            End Select

            ' Caller is cleared after both OK and Cancel, so a reused list keeps no link to the
            ' previous text box; this line is not reached if an earlier step throws.
            CType(sender, SFrm_HelpList).Caller = Nothing

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens a list for the current main table (IntCls_MainTableNo) and, on OK, reads the selected
    ''' record from that table's data file.
    ''' </summary>
    Private Sub Btn_OtodokeListAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim Cls_NowTbl As TableNo
            Dim Cls_Fi As CYRIBEXDataFile.NSD_DataFileInfo
            Dim Int64_GetID As Long
            Dim WK_Byte As Object

            '届け先一覧を開く
            Cls_NowTbl = IntCls_MainTableNo
            ' The list is created only on the first click and reused after that, so its Title and
            ' FileInfo come from the main table as it was at that first click.
            If Cls_HelpCustomer Is Nothing Then
                Cls_HelpCustomer = New SFrm_HelpList
                With Cls_HelpCustomer
                    .Title = ClsPub_DataFile.UseTableName(Cls_NowTbl).ToString.Replace("台帳", "") & "一覧"
                    .FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_DataFile.UseTableName(Cls_NowTbl).Name)
                    .SearchInfoNo = 0
                    .MultiSelect = False
                    .UseKind = False
                    .FontSizeRate = SngCls_FontRate
                End With
            End If
            With Cls_HelpCustomer

                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    WK_Byte = Nothing

                    ' File info is looked up again on each OK so the read below uses the current
                    ' main table's FileNo.
                    Cls_Fi = ClsPub_DataFile.GetFileInfo(ClsPub_DataFile.UseTableName(Cls_NowTbl).Name)

                    Int64_GetID = .SearchKeyList(0).Int64_RecodeNo
                    Dim ByteWork As Integer = 0
                    ' Reads the record whose number came back in SearchKeyList(0) from the file
                    ' given by Cls_Fi.FileNo; WK_Byte and ByteWork are reset to Nothing and 0
                    ' before the call.
                    ClsPub_DataFile.Read_DataFile(WK_Byte, _
                                                  ByteWork, _
                                                  Cls_Fi.FileNo, _
                                                  Int64_GetID, _
                                                  Nothing)

                End If

            End With

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_OtodokeListDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try


        Catch ex As Exception

        End Try
    End Sub

    Private Sub Lv_OtodokeList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Makes sure the tab's Tag holds an NSD_PG_TagItemSize whose Bounds and SetBound arrays have
    ''' one entry per tab page. Preserve keeps entries that already exist, and a tab with no pages
    ''' gets zero-length arrays.
    ''' </summary>
    Private Sub SetTabInitInfo(ByRef CtrlRef_Tab As TabControl)

        Try

            Dim Cls_TagInfo As NSD_PG_TagItemSize

            If CtrlRef_Tab.Tag Is Nothing Then
                CtrlRef_Tab.Tag = New NSD_PG_TagItemSize
            End If

            Cls_TagInfo = CType(CtrlRef_Tab.Tag, NSD_PG_TagItemSize)

            With Cls_TagInfo

                ReDim Preserve .Bounds(CtrlRef_Tab.TabPages.Count - 1)
                ReDim Preserve .SetBound(CtrlRef_Tab.TabPages.Count - 1)

            End With

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' On focus the combo box and its label get the system input colours, and the HELP-list and
    ''' ShowWritePg entries in Cls_KeyInfo are set to False; the key step is skipped when
    ''' Cls_KeyInfo is Nothing.
    ''' </summary>
    Private Sub Cmb_SelectStd_GotFocus(sender As Object, e As EventArgs) Handles Cmb_SelectStd.GotFocus

        Try

            With CType(sender, ComboBox)
                .BackColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
            End With
            Lbl_SelectStd.ForeColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor

            If Cls_KeyInfo IsNot Nothing Then
                Cls_KeyInfo.Item(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False
                Cls_KeyInfo.Item(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg) = False
            End If


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The work is in a separate Sub so the same switching can run without a combo box event.
    ''' </summary>
    Private Sub Cmb_SelectStd_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cmb_SelectStd.SelectedIndexChanged
        Try
            Call Cmb_SelectStd_SelectedIndexChanged_Sub()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Applies the chosen criterion: sets the caption, the search key and the visible panel, resets
    ''' the data counter or focus for that style, then clears the displayed data.
    ''' </summary>
    Private Sub Cmb_SelectStd_SelectedIndexChanged_Sub()

        Try

            '選択している基準によってグループボックスの表示・非表示を切り替える
            If Cmb_SelectStd.SelectedItem Is Nothing Then
                ' With no item selected, the style, panels and data are all left unchanged.
                Exit Sub
            End If

            Dim ClsSelectStd As NSD_PG_SELECT_STD_INFO = CType(Cmb_SelectStd.SelectedItem, NSD_PG_SELECT_STD_INFO)
            Dim BlnWK_CustomerSearchVisible As Boolean = False
            Dim BlnWK_CustomerGpVisible As Boolean = False

            IntCls_SearchDataStyle = ClsSelectStd.Int_Style

            With ClsSelectStd

                Select Case IntCls_SearchDataStyle
                    Case NSD_TANKA_DATA_STYLE.Style_Customer

                        Lbl_SelectName.Text = "取引先名："

                        ' Customer and goods criteria set up the search text boxes for their
                        ' table; the customer-group criterion sets no search key and uses the
                        ' GB_CustomerGp panel instead.
                        SetSearchKeyName(TableNo.Tbl_CustomerCommonInfo)

                        BlnWK_CustomerSearchVisible = True
                        BlnWK_CustomerGpVisible = False

                    Case NSD_TANKA_DATA_STYLE.Style_CustomerGroup

                        Lbl_SelectName.Text = "取引先グループ名："

                        BlnWK_CustomerSearchVisible = False
                        BlnWK_CustomerGpVisible = True

                    Case NSD_TANKA_DATA_STYLE.Style_Goods

                        Lbl_SelectName.Text = "商品名："

                        SetSearchKeyName(TableNo.Tbl_GoodsCommonInfo)

                        BlnWK_CustomerSearchVisible = True
                        BlnWK_CustomerGpVisible = False

                End Select

                With Lbl_SelectNameValue
                    ' The value label is placed 2 pixels right of the caption; for example, a
                    ' caption at Left 10 with Width 80 puts it at 92.
                    .Left = Lbl_SelectName.Left + Lbl_SelectName.Width + 2
                    .Text = Nothing
                End With

                ' Repaints the form before the two group boxes are switched below.
                Me.Refresh()

                '検索欄を表示
                With GB_Search
                    .Enabled = BlnWK_CustomerSearchVisible
                    .Visible = BlnWK_CustomerSearchVisible
                End With

                '取引先グループの条件欄を表示
                With GB_CustomerGp
                    .Enabled = BlnWK_CustomerGpVisible
                    .Visible = BlnWK_CustomerGpVisible
                End With

                IntCls_SearchDataStyle = .Int_Style

                Select Case IntCls_SearchDataStyle

                    Case NSD_TANKA_DATA_STYLE.Style_Customer, _
                        NSD_TANKA_DATA_STYLE.Style_Goods

                        With NUD_DispData
                            ' For customer and goods criteria the display counter goes back to 0,
                            ' and the maximum-count label shows how many records in Cls_FileInfo
                            ' have the USE_OK kind.
                            .Value = 0
                            SetLbl_MaxDataCount(ClsPub_DataFile.GetDataCount(Cls_FileInfo, CYRIBEX_DATA_USE_KIND.USE_OK))
                        End With

                        Select Case IntCls_SearchDataStyle
                            Case NSD_TANKA_DATA_STYLE.Style_Customer
                                ' The list name is the table name with "台帳" removed, matching how
                                ' help-list titles are formed.
                                StrCls_MyTableListName = ClsPub_Table.TableName.Tbl_CustomerCommonInfo.Replace("台帳", "")
                            Case NSD_TANKA_DATA_STYLE.Style_Goods
                                StrCls_MyTableListName = ClsPub_Table.TableName.Tbl_GoodsCommonInfo.Replace("台帳", "")
                        End Select

                        '検索欄があればデータをフォーカス
                        If Cls_SearchTextBox IsNot Nothing Then
                            ' Focus goes to the first search text box only when the search boxes
                            ' exist.
                            Cls_SearchTextBox(0).SetTextBox.Focus()
                        End If

                    Case NSD_TANKA_DATA_STYLE.Style_CustomerGroup

                        Txt_GroupNo.Focus()

                End Select

                ' ClearData(True) runs after every criterion change, for all three styles.
                ClearData(True)

            End With

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Puts back the default window background and a black label, undoing the colours set on
    ''' GotFocus.
    ''' </summary>
    Private Sub Cmb_SelectStd_LostFocus(sender As Object, e As EventArgs) Handles Cmb_SelectStd.LostFocus
        Try

            With CType(sender, ComboBox)
                .BackColor = System.Drawing.SystemColors.Window
            End With
            Lbl_SelectStd.ForeColor = Color.Black

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' While any of the three buttons has focus, the GB_Tanka border takes the title colour to show
    ''' where focus is; the list view uses the same colour.
    ''' </summary>
    Private Sub Btn_Tanka_GotFocus(sender As Object, e As EventArgs) Handles _
        Btn_Edit.GotFocus, Btn_Delete.GotFocus, Btn_OutPut.GotFocus

        Try

            With GB_Tanka
                .BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            End With
            Me.Refresh()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Focus leaving a button sets the GB_Tanka border back to white and repaints.
    ''' </summary>
    Private Sub Btn_Tanka_LostFocus(sender As Object, e As EventArgs) Handles _
        Btn_Edit.LostFocus, Btn_Delete.LostFocus, Btn_OutPut.LostFocus

        Try

            With GB_Tanka
                .BorderColor = Color.White
            End With
            Me.Refresh()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Up arrow on any of the three buttons sends focus back to the input for the current
    ''' criterion: the first search box for customer or goods, or Txt_GroupNo for customer group.
    ''' IsInputKey = True makes the key go to the button as normal input, not arrow navigation.
    ''' </summary>
    Private Sub Btn_Tanka_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles _
        Btn_Edit.PreviewKeyDown, Btn_Delete.PreviewKeyDown, Btn_OutPut.PreviewKeyDown
        Try

            Dim ClsSelectStd As NSD_PG_SELECT_STD_INFO

            Select Case e.KeyCode

                Case Keys.Up

                    ClsSelectStd = CType(Cmb_SelectStd.SelectedItem, NSD_PG_SELECT_STD_INFO)

                    Select Case ClsSelectStd.Int_Style

                        Case NSD_TANKA_DATA_STYLE.Style_Customer, _
                            NSD_TANKA_DATA_STYLE.Style_Goods

                            Cls_SearchTextBox(0).SetTextBox.Focus()
                            e.IsInputKey = True

                        Case NSD_TANKA_DATA_STYLE.Style_CustomerGroup

                            Txt_GroupNo.Focus()
                            e.IsInputKey = True

                    End Select

            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the edit dialog with the current source record, criterion style and list view. The
    ''' selected row's Tag becomes TankaID only when a row is selected. If the dialog reports
    ''' DataChange, Disp_SearchAndDisp is called to refresh the display.
    ''' </summary>
    Private Sub Btn_Edit_Click(sender As Object, e As EventArgs) Handles Btn_Edit.Click
        Try

            Using Dlg As New Dialog_TankaWrite

                With Dlg
                    .SourceID = Int64Cls_NowReadDataID
                    .SourceStd = Me.IntCls_SearchDataStyle
                    .DataListView = Me.LV_Data
                    If LV_Data.SelectedItems IsNot Nothing AndAlso LV_Data.SelectedItems.Count > 0 Then
                        .TankaID = ConvertInt64(LV_Data.SelectedItems(0).Tag)
                    End If

                    .ShowDialog(Me)

                    If .DataChange Then
                        Disp_SearchAndDisp(False, NSD_TANKA_DATA_STYLE.Style_CustomerGroup, 0, 0)
                    End If

                End With

            End Using

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Delete_Click(sender As Object, e As EventArgs) Handles Btn_Delete.Click
        Try

            ' Acts on the first selected row; with nothing selected this throws, the exception is
            ' caught, and nothing is deleted.
            Dim LviNow As ListViewItem = Me.LV_Data.SelectedItems(0)
            Dim StrMsg As String = Nothing

            ' The message uses the first three sub-items, which Init_LV_Colums creates as group
            ' type, № and name.
            StrMsg = LviNow.SubItems(0).Text & ControlChars.CrLf
            StrMsg = StrMsg & "№：" & LviNow.SubItems(1).Text & "　名前：" & LviNow.SubItems(2).Text & vbCrLf
            StrMsg = StrMsg & "を削除します。よろしいですか？"

            ' Button2 (No) is the default button, so pressing Enter does not delete.
            If CYRIBEXMsgBox(StrMsg, MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Me) = Windows.Forms.DialogResult.Yes Then

                Dim Int64WK_ID As Long = 0

                ' The record ID comes from the row's Tag when it is numeric, otherwise 0 is
                ' passed.
                If IsNumeric(LviNow.Tag) Then
                    Int64WK_ID = CType(LviNow.Tag, Long)
                End If

                ' The row is removed from the list only when the delete in the Tanka table file
                ' succeeds; on failure the row stays and an error message is shown.
                If ClsPub_DataFile.Delete_DataFile(ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_Tanka), Int64WK_ID) Then
                    'エラーがない場合は削除

                    LviNow.Remove()
                    StrMsg = "単価を削除しました。"
                    CYRIBEXMsgBox(StrMsg, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)

                Else
                    StrMsg = "単価の削除に失敗しました。"
                    CYRIBEXMsgBox(StrMsg, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the pattern-select dialog for the Tanka table with the current source record and
    ''' criterion style.
    ''' </summary>
    Private Sub Btn_OutPut_Click(sender As Object, e As EventArgs) Handles Btn_OutPut.Click
        Try

            Using Dlg As New Dialog_PatternSelect

                With Dlg
                    .TankaSourceID = Int64Cls_NowReadDataID
                    .TankaSourceStd = IntCls_SearchDataStyle
                    .MainTableNo = CYRIBEXSystemTable.TableNo.Tbl_Tanka
                    .ShowDialog(Me)
                End With

            End Using

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Highlights the GB_Tanka border while the list has focus, in the same colour the buttons use.
    ''' </summary>
    Private Sub LV_Data_GotFocus(sender As Object, e As EventArgs) Handles LV_Data.GotFocus

        Try

            With GB_Tanka
                .BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            End With
            Me.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets the GB_Tanka border back to white when the list loses focus.
    ''' </summary>
    Private Sub LV_Data_LostFocus(sender As Object, e As EventArgs) Handles LV_Data.LostFocus

        Try

            With GB_Tanka
                .BorderColor = Color.White
            End With
            Me.Refresh()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' リストビューの列を初期化
    ''' </summary>
    Private Sub Init_LV_Colums()

        Try

            ' Read first, so the columns below are built only when a criterion is selected.
            Dim WK_StdSate As NSD_PG_SELECT_STD_INFO = CType(Cmb_SelectStd.SelectedItem, NSD_PG_SELECT_STD_INFO)

            '列情報を現在の設定を保持する
            If IntCls_SelectStdNo <> -1 Then
                ' Saves the current widths for the criterion in use before the columns are
                ' cleared; -1 means no criterion has been stored yet, so there is nothing to save.
                Set_ColumsOneWidth()
            End If

            ' One slot per column, indices 0 to 23, in the same order as Columns.Add below, so the
            ' hiding code can refer to columns by fixed index.
            Dim Cls_Col(24 - 1) As ColumnHeader

            With LV_Data

                .Items.Clear()
                .Columns.Clear()

                If WK_StdSate IsNot Nothing Then

                    'グループ区分
                    Cls_Col(0) = .Columns.Add("グループ区分", 85)

                    '№
                    Cls_Col(1) = .Columns.Add("№", 80)

                    '名前
                    Cls_Col(2) = .Columns.Add("名前", 120)

                    '原単価
                    Cls_Col(3) = .Columns.Add("原単価の設定有無", 108)

                    ' Five cost-price slots in columns 4 to 8; column 3 shows whether a cost price
                    ' is set.
                    Cls_Col(4) = .Columns.Add("原単価①", 66, HorizontalAlignment.Right)
                    Cls_Col(5) = .Columns.Add("原単価②", 66, HorizontalAlignment.Right)
                    Cls_Col(6) = .Columns.Add("原単価③", 66, HorizontalAlignment.Right)
                    Cls_Col(7) = .Columns.Add("原単価④", 66, HorizontalAlignment.Right)
                    Cls_Col(8) = .Columns.Add("原単価⑤", 66, HorizontalAlignment.Right)

                    '単価
                    Cls_Col(9) = .Columns.Add("単価①", 66, HorizontalAlignment.Right)
                    Cls_Col(10) = .Columns.Add("単価①の入数", 83, HorizontalAlignment.Right)
                    Cls_Col(11) = .Columns.Add("単価②", 66, HorizontalAlignment.Right)
                    Cls_Col(12) = .Columns.Add("単価②の入数", 83, HorizontalAlignment.Right)
                    Cls_Col(13) = .Columns.Add("単価②の単価①入数", 120, HorizontalAlignment.Right)
                    Cls_Col(14) = .Columns.Add("単価③", 66, HorizontalAlignment.Right)
                    Cls_Col(15) = .Columns.Add("単価③の入数", 83, HorizontalAlignment.Right)
                    Cls_Col(16) = .Columns.Add("単価③の単価②入数", 120, HorizontalAlignment.Right)
                    Cls_Col(17) = .Columns.Add("単価④", 66, HorizontalAlignment.Right)
                    Cls_Col(18) = .Columns.Add("単価④の入数", 83, HorizontalAlignment.Right)
                    Cls_Col(19) = .Columns.Add("単価④の単価③入数", 120, HorizontalAlignment.Right)
                    Cls_Col(20) = .Columns.Add("単価⑤", 66, HorizontalAlignment.Right)
                    Cls_Col(21) = .Columns.Add("単価⑤の入数", 83, HorizontalAlignment.Right)
                    Cls_Col(22) = .Columns.Add("単価⑤の単価④入数", 120, HorizontalAlignment.Right)

                    '税金区分
                    Cls_Col(23) = .Columns.Add("税金区分")

                    ' Each of the five slots is checked against BlnCls_Found_GenTanka and
                    ' BlnCls_Found_Tanka, and its columns get width 0 when the slot has no data.
                    ' For example, a False for Tanka slot 1 hides columns 11, 12 and 13.
                    For IntNowCnt As Integer = 0 To 4 Step 1

                        '標準単価
                        If BlnCls_Found_GenTanka(IntNowCnt) = False Then

                            Select Case IntNowCnt

                                Case 0

                                    ' A missing first cost-price slot also hides column 3, the
                                    ' cost-price flag column.
                                    Cls_Col(3).Width = 0
                                    Cls_Col(4).Width = 0

                                Case 1

                                    Cls_Col(5).Width = 0

                                Case 2

                                    Cls_Col(6).Width = 0

                                Case 3

                                    Cls_Col(7).Width = 0

                                Case 4

                                    Cls_Col(8).Width = 0

                            End Select

                        End If

                        '単価
                        If BlnCls_Found_Tanka(IntNowCnt) = False Then

                            Select Case IntNowCnt

                                Case 0

                                    Cls_Col(9).Width = 0
                                    Cls_Col(10).Width = 0

                                Case 1

                                    Cls_Col(11).Width = 0
                                    Cls_Col(12).Width = 0
                                    Cls_Col(13).Width = 0

                                Case 2

                                    Cls_Col(14).Width = 0
                                    Cls_Col(15).Width = 0
                                    Cls_Col(16).Width = 0

                                Case 3

                                    Cls_Col(17).Width = 0
                                    Cls_Col(18).Width = 0
                                    Cls_Col(19).Width = 0

                                Case 4

                                    Cls_Col(20).Width = 0
                                    Cls_Col(21).Width = 0
                                    Cls_Col(22).Width = 0

                            End Select

                        End If

                    Next

                End If

                ' When a width store exists, the current combo index is recorded before its widths
                ' are loaded, so the next call's Set_ColumsOneWidth saves under this criterion.
                If IntCls_ColumsWidth IsNot Nothing Then

                    '列幅をセット
                    IntCls_SelectStdNo = Cmb_SelectStd.SelectedIndex
                    'セットしているコンボボックス基準の列幅を呼び出す
                    Get_ColumsOneWidth(IntCls_SelectStdNo)

                End If

            End With

        Catch ex As Exception

        End Try

    End Sub

End Class
