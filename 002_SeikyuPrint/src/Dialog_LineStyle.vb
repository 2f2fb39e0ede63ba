''' <summary>
''' Lets the user edit two lists of printable lines and boxes that belong to the layout held in
''' SeikyuLayoutInfo, one list per tab: DGV_Item holds LineEntryItems and DGV_DCItem holds
''' LineEntryDCItems. On Load, SetControl builds the ten columns of each grid and turns every line
''' info into a row through SetNewRowData, which also stores a clone of the line info in the row's
''' Tag. The add, delete, move, check and restore buttons work only on the grid of the selected tab,
''' found by GetSelectDGV, and they change rows, not the layout info. Only OK writes back:
''' SetControl(False) rebuilds both arrays from the row Tags and overwrites each entry with the cell
''' values through SetOneLineInfo, while Cancel closes without touching the arrays. The member order
''' of CYRIBEXColumnsNo and the literal cell indexes 0 to 9 used by the row helpers must stay in
''' step.
''' </summary>
Public Class Dialog_LineStyle

    ''' <summary>
    ''' Column layout shared by both grids. Each value is also the cell index that SetNewRowData,
    ''' SetValueRowData and SetOneLineInfo hard-code as 0 to 9, so reordering or inserting members
    ''' means changing those literal indexes too.
    ''' </summary>
    Private Enum CYRIBEXColumnsNo As Integer

        'データグリッドのフォーマット Enum
        Columns_OutOnOff = 0
        Columns_DataConnectedNo = 1
        Columns_Kind = 2
        Columns_X1 = 3
        Columns_Y1 = 4
        Columns_X2 = 5
        Columns_Y2 = 6
        Columns_Width = 7
        Columns_DashStyle = 8
        Columns_Color = 9

        ''' <summary>
        ''' Upper bound of every column loop and equal to the last column. A new column needs this
        ''' raised, or it is never created, given a header or coloured.
        ''' </summary>
        MaxIndex = 9

    End Enum

    'フォームメンバー変数
    Private IntCls_TextMaxLength As Integer = 6   '枠数字用文字入力制限

    'クラス変数定義
    Private Cls_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing '請求レイアウト情報
    ''' <summary>
    ''' Choice list for the kind column, built once on first use in SetControl. It is reused as the
    ''' DataSource of the column and of every kind cell made by SetNewRowData, and it maps display
    ''' text to the integer kind kept in Int_Kind.
    ''' </summary>
    Private Cls_Kind_ItemData As DataTable = Nothing
    'データテーブルデータの取得
    Private Cls_DashStyle_ItemData As DataTable = Nothing 'データテーブルデータの取得
    ''' <summary>
    ''' Set on the first Activated event so that focus is pushed to DGV_Item only once, not each
    ''' time the form is reactivated after a message box or the colour dialog closes.
    ''' </summary>
    Private BlnCls_Start As Boolean = False


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Try
            ' Copies both grids back into the layout info before closing. An exception during the
            ' copy is caught, and the dialog still returns OK.
            Call SetControl(False)

        Catch ex As Exception

        End Try

        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' Closes without calling SetControl(False), so the layout info's line arrays keep what
        ' they held when the dialog opened.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

    '送信レイアウト情報
    Property SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo
        Get
            ' Must be set before the form loads, because Load reads the line arrays from it. After
            ' OK it holds the arrays rebuilt from the grids.
            Return Cls_SeikyuLayoutInfo
        End Get
        Set(value As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            Cls_SeikyuLayoutInfo = value
        End Set
    End Property

    Private Sub Dialog_LineStyle_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        Try

            If Not BlnCls_Start Then

                '初回起動設定
                DGV_Item.Focus()

                BlnCls_Start = True

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Dialog_LineStyle_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

            ' Runs with the default True, which builds columns and rows from the layout info. If
            ' SeikyuLayoutInfo is still Nothing, the first access throws and is caught, and the
            ' grids stay empty.
            Call SetControl()

        Catch ex As Exception

        End Try

    End Sub

    '画面初期化
    Private Sub SetControl(Optional ByVal BlnVal_Set As Boolean = True)

        ' False reads the grids into the layout info, and True (the default) writes the layout
        ' info into the grids. Each pass walks Style_All and then Style_DataConnected, paired with
        ' DGV_Item and DGV_DCItem.
        Try

            If BlnVal_Set = False Then

                '画面からデータ取得

                For OneStyle As CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style = CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_All To CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_DataConnected

                    Dim DGV As DataGridView = Nothing

                    Select Case OneStyle

                        Case CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_All

                            DGV = DGV_Item

                        Case CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_DataConnected

                            DGV = DGV_DCItem

                    End Select

                    With DGV

                        ' An empty grid sets its array to Nothing rather than to a zero-length
                        ' array. GoTo then skips the per-row copy for that grid.
                        If .RowCount = 0 Then

                            '取得元無し

                            Select Case OneStyle

                                Case CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_All
                                    Cls_SeikyuLayoutInfo.LineEntryItems = Nothing
                                Case CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_DataConnected
                                    Cls_SeikyuLayoutInfo.LineEntryDCItems = Nothing

                            End Select

                            GoTo NextOneItem

                        End If

                        '取得元有り

                        Select Case OneStyle

                            Case CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_All
                                ' The array is sized to the row count, so 4 rows give indices 0 to
                                ' 3. The previous entries are replaced wholesale, which drops any
                                ' line deleted in the grid.
                                Cls_SeikyuLayoutInfo.LineEntryItems =
                                            New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(.RowCount - 1) {}
                            Case CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_DataConnected
                                Cls_SeikyuLayoutInfo.LineEntryDCItems =
                                            New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(.RowCount - 1) {}

                        End Select

                        '各行データ取得
                        For Row As Integer = 0 To .RowCount - 1

                            Dim OneLineInfo As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo = Nothing

                            Select Case OneStyle

                                Case CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_All
                                    ' Starting from a clone of the row's Tag keeps any line-info
                                    ' field that has no column. The ten shown fields are then
                                    ' taken from the cells.
                                    Cls_SeikyuLayoutInfo.LineEntryItems(Row) =
                                            CType(.Rows(Row).Tag, CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo).Clone()

                                    OneLineInfo = Cls_SeikyuLayoutInfo.LineEntryItems(Row)

                                Case CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_DataConnected

                                    Cls_SeikyuLayoutInfo.LineEntryDCItems(Row) =
                                            CType(.Rows(Row).Tag, CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo).Clone()

                                    OneLineInfo = Cls_SeikyuLayoutInfo.LineEntryDCItems(Row)

                            End Select

                            ' SetOneLineInfo fills OneLineInfo, just taken from the array element,
                            ' with the current cell contents of this row.
                            Dim OneRow As DataGridViewRow = .Rows(Row)

                            '共通データ
                            Call SetOneLineInfo(OneLineInfo, OneRow)

                        Next

NextOneItem:

                    End With

                Next

            ElseIf BlnVal_Set = True Then

                '画面へデータ送風

                For OneStyle As CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style = CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_All To CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_DataConnected

                    Dim DGV As DataGridView = Nothing
                    Dim Ary_Line As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo() = Nothing

                    Select Case OneStyle

                        Case CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_All

                            DGV = DGV_Item
                            Ary_Line = Cls_SeikyuLayoutInfo.LineEntryItems

                        Case CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_DataConnected

                            DGV = DGV_DCItem
                            Ary_Line = Cls_SeikyuLayoutInfo.LineEntryDCItems

                    End Select

                    With DGV

                        ' Columns are rebuilt from scratch each time, so a repeated call does not
                        ' duplicate them.
                        .Columns.Clear()

                        '列の作成
                        For OneValue As CYRIBEXColumnsNo = CYRIBEXColumnsNo.Columns_OutOnOff To CYRIBEXColumnsNo.MaxIndex

                            Select Case OneValue

                                Case CYRIBEXColumnsNo.Columns_OutOnOff
                                    ' The checkbox in this column is read back as Bln_Print, and
                                    ' the check-all buttons write to it as column 0.
                                    Using DGVCol As New DataGridViewCheckBoxColumn
                                        With DGVCol
                                            .Width = 40
                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                        End With
                                        .Columns.Add(DGVCol)
                                    End Using


                                Case CYRIBEXColumnsNo.Columns_DataConnectedNo
                                    Using DGVCol As New DataGridViewTextBoxColumn
                                        With DGVCol
                                            .Width = 100
                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                        End With
                                        DGVCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                        .Columns.Add(DGVCol)
                                    End Using


                                Case CYRIBEXColumnsNo.Columns_Kind, CYRIBEXColumnsNo.Columns_DashStyle

                                    Using DGVCol As New DataGridViewComboBoxColumn
                                        With DGVCol

                                            .SortMode = DataGridViewColumnSortMode.NotSortable

                                            Select Case OneValue

                                                Case CYRIBEXColumnsNo.Columns_Kind

                                                    .Width = 120

                                                    ' Built only when still Nothing, so the table
                                                    ' survives between the two grid passes and later
                                                    ' calls.
                                                    If Cls_Kind_ItemData Is Nothing Then

                                                        Cls_Kind_ItemData = New DataTable

                                                        Cls_Kind_ItemData.Columns.Add("Display", GetType(String))
                                                        Cls_Kind_ItemData.Columns.Add("Value", GetType(Integer))

                                                        Cls_Kind_ItemData.Rows.Add("ライン", CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line)
                                                        Cls_Kind_ItemData.Rows.Add("ボックス", CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box)
                                                        Cls_Kind_ItemData.Rows.Add("ボックス(塗りつぶし)", CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull)

                                                    End If

                                                    ' Column-level choices. SetNewRowData puts the same
                                                    ' table on each cell, so both use Value as the
                                                    ' stored integer and Display as the shown text.
                                                    .DataSource = Cls_Kind_ItemData
                                                    .ValueMember = "Value"
                                                    .DisplayMember = "Display"

                                                Case CYRIBEXColumnsNo.Columns_DashStyle

                                                    .Width = 140

                                                    If Cls_DashStyle_ItemData Is Nothing Then

                                                        Cls_DashStyle_ItemData = New DataTable

                                                        Cls_DashStyle_ItemData.Columns.Add("Display", GetType(String))
                                                        Cls_DashStyle_ItemData.Columns.Add("Value", GetType(Integer))

                                                        Cls_DashStyle_ItemData.Rows.Add("実線", System.Drawing.Drawing2D.DashStyle.Solid)
                                                        Cls_DashStyle_ItemData.Rows.Add("ダッシュ", System.Drawing.Drawing2D.DashStyle.Dash)
                                                        Cls_DashStyle_ItemData.Rows.Add("ドット", System.Drawing.Drawing2D.DashStyle.Dot)
                                                        Cls_DashStyle_ItemData.Rows.Add("ダッシュ、ドット", System.Drawing.Drawing2D.DashStyle.DashDot)
                                                        Cls_DashStyle_ItemData.Rows.Add("ダッシュ、ドット、ドット", System.Drawing.Drawing2D.DashStyle.DashDotDot)

                                                    End If

                                                    .DataSource = Cls_DashStyle_ItemData
                                                    .ValueMember = "Value"
                                                    .DisplayMember = "Display"

                                            End Select

                                        End With
                                        .Columns.Add(DGVCol)
                                    End Using


                                ' The coordinate and width columns share width, right alignment
                                ' and a MaxInputLength of IntCls_TextMaxLength, which limits
                                ' typing to six characters such as 123.45.
                                Case CYRIBEXColumnsNo.Columns_X1, CYRIBEXColumnsNo.Columns_Y1,
                                    CYRIBEXColumnsNo.Columns_X2, CYRIBEXColumnsNo.Columns_Y2,
                                    CYRIBEXColumnsNo.Columns_Width

                                    Using DGVCol As New DataGridViewTextBoxColumn
                                        With DGVCol
                                            .Width = 50
                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                                            .MaxInputLength = IntCls_TextMaxLength
                                        End With
                                        DGVCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                        .Columns.Add(DGVCol)
                                    End Using


                                Case CYRIBEXColumnsNo.Columns_Color

                                    ' In the button column the colour lives in each cell's
                                    ' Style.BackColor, not in its Value, and CellContentClick
                                    ' changes it.
                                    Using DGVCol As New DataGridViewButtonColumn
                                        With DGVCol
                                            .Width = 40
                                            .SortMode = DataGridViewColumnSortMode.NotSortable
                                        End With
                                        .Columns.Add(DGVCol)
                                    End Using

                            End Select

                        Next

                        .ColumnHeadersVisible = True

                        '見出し設定
                        For OneValue As CYRIBEXColumnsNo = CYRIBEXColumnsNo.Columns_OutOnOff To CYRIBEXColumnsNo.MaxIndex

                            ' Columns are looked up by enum value below, which works only because
                            ' they were added in the same enum order. A column given no alignment
                            ' keeps a centred header.
                            Dim Str_Head As String = Nothing
                            Dim Int_Align As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter

                            Select Case OneValue

                                Case CYRIBEXColumnsNo.Columns_OutOnOff
                                    Str_Head = "出力"
                                Case CYRIBEXColumnsNo.Columns_DataConnectedNo
                                    Str_Head = "データ連動番号"
                                Case CYRIBEXColumnsNo.Columns_Kind
                                    Str_Head = "種類"
                                    Int_Align = DataGridViewContentAlignment.MiddleLeft
                                Case CYRIBEXColumnsNo.Columns_X1
                                    Str_Head = "X1"
                                    Int_Align = DataGridViewContentAlignment.MiddleRight
                                Case CYRIBEXColumnsNo.Columns_Y1
                                    Str_Head = "Y1"
                                    Int_Align = DataGridViewContentAlignment.MiddleRight
                                Case CYRIBEXColumnsNo.Columns_X2
                                    Str_Head = "X2"
                                    Int_Align = DataGridViewContentAlignment.MiddleRight
                                Case CYRIBEXColumnsNo.Columns_Y2
                                    Str_Head = "Y2"
                                    Int_Align = DataGridViewContentAlignment.MiddleRight
                                Case CYRIBEXColumnsNo.Columns_Width
                                    Str_Head = "幅"
                                    Int_Align = DataGridViewContentAlignment.MiddleRight
                                Case CYRIBEXColumnsNo.Columns_DashStyle
                                    Str_Head = "描画スタイル"
                                    Int_Align = DataGridViewContentAlignment.MiddleLeft
                                Case CYRIBEXColumnsNo.Columns_Color
                                    Str_Head = "色"

                            End Select

                            With .Columns(OneValue)
                                .HeaderText = Str_Head
                                .HeaderCell.Style.Alignment = Int_Align
                            End With

                        Next

                        .RowHeadersVisible = False

                        ' Clears old rows and disables Btn_Delete. The RowsAdded handler turns the
                        ' button back on as rows are added.
                        .RowCount = 0

                        Btn_Delete.Enabled = False

                        ' A Nothing or empty array leaves the grid with headers only.
                        If Ary_Line IsNot Nothing AndAlso Ary_Line.Length <> 0 Then

                            For Row As Integer = 0 To Ary_Line.Length - 1

                                Dim OneRow As New DataGridViewRow

                                ' Each row gets its cells, its read-only colouring and a cloned
                                ' Tag before it joins the grid.
                                SetNewRowData(Ary_Line(Row), OneStyle, OneRow)

                                DGV.Rows.Add(OneRow)

                            Next

                        End If

                    End With

                Next

                ' Recomputed after both passes, because filling DGV_DCItem fires RowsAdded and may
                ' have enabled the button even when the visible tab's grid is empty.
                Btn_Delete.Enabled = GetSelectDGV().RowCount <> 0

            Else
                Exit Sub
            End If

        Catch ex As Exception

        End Try

    End Sub

    '一行分解析
    Private Sub SetOneLineInfo(ByRef Ref_LineInfo As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo,
                                    ByVal Val_OneRow As DataGridViewRow)

        ' Cell indices follow CYRIBEXColumnsNo. The line info is filled field by field from the
        ' row's cells.
        Try

            With Ref_LineInfo

                ' CBool turns an unchecked or empty checkbox value into False. If any conversion
                ' throws, the catch leaves the later fields with the values they already had,
                ' which come from the Tag clone.
                .Bln_Print = CBool(Val_OneRow.Cells(0).Value)
                .Int_DataConnectedNo = ConvertInteger(Val_OneRow.Cells(1).Value)
                .Int_Kind = ConvertInteger(Val_OneRow.Cells(2).Value)
                .Sng_Print_X1 = ConvertSing(Val_OneRow.Cells(3).Value)
                .Sng_Print_Y1 = ConvertSing(Val_OneRow.Cells(4).Value)
                .Sng_Print_X2 = ConvertSing(Val_OneRow.Cells(5).Value)
                .Sng_Print_Y2 = ConvertSing(Val_OneRow.Cells(6).Value)
                .Sng_Print_Width = ConvertSing(Val_OneRow.Cells(7).Value)
                .Int_DashStyle = ConvertInteger(Val_OneRow.Cells(8).Value)
                ' The colour is read from the button cell's BackColor, where SetNewRowData and
                ' CellContentClick keep it.
                .Cls_Color1 = CType(Val_OneRow.Cells(9), DataGridViewButtonCell).Style.BackColor

            End With

        Catch ex As Exception

        End Try

    End Sub

    '選択処理
    Private Sub DGV_Item_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Item.CellEnter, DGV_DCItem.CellEnter

        Try

            Dim DGV As DataGridView = CType(sender, DataGridView)

            ' Entering a combo box cell sends F4, so its list drops down without a further click.
            ' Row or column -1 (a header) is skipped.
            If e.RowIndex <> -1 AndAlso e.ColumnIndex <> -1 AndAlso
                                        TypeOf (DGV.Rows(e.RowIndex).Cells(e.ColumnIndex)) Is DataGridViewComboBoxCell Then

                SendKeys.Send("{F4}")

            End If

            '選択後の上下ボタン制御
            Btn_Up.Enabled = (e.RowIndex <> 0)
            ' Up is off on the first row and Down on the last. With three rows, entering row 2
            ' enables Up and disables Down.
            Btn_Down.Enabled = (e.RowIndex <> DGV.Rows.Count - 1)

        Catch ex As Exception

        End Try

    End Sub

    'セルクリック処理
    Private Sub DGV_Item_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Item.CellContentClick, DGV_DCItem.CellContentClick

        Try

            Dim DGV As DataGridView = CType(sender, DataGridView)

            'セル位置チェック
            Select Case e.ColumnIndex

                ' Only the colour column reacts. Clicks on the checkbox and other cells fall
                ' through with no action.
                Case CYRIBEXColumnsNo.Columns_Color

                    '色設定列　ボタン機能
                    Using CD As New ColorDialog

                        '初期値設定
                        CD.Color = CType(DGV.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewButtonCell).Style.BackColor

                        'ダイアログ起動
                        If CD.ShowDialog() = Windows.Forms.DialogResult.OK Then

                            '選択された色をセット
                            With CType(DGV.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewButtonCell)

                                ' Storing the chosen colour in the cell style both shows it on the
                                ' button and makes it the value SetOneLineInfo reads as
                                ' Cls_Color1. Cancelling the colour dialog keeps the old colour.
                                .Style.BackColor = CD.Color

                            End With
                        End If

                    End Using

            End Select

        Catch ex As Exception

        End Try

    End Sub

    '行削除後ボタン制御
    Private Sub DGV_Item_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DGV_Item.RowsRemoved, DGV_DCItem.RowsRemoved

        Try

            ' Uses the grid that lost the row, so removing the last row disables the delete
            ' button.
            Btn_Delete.Enabled = CType(sender, DataGridView).RowCount <> 0

        Catch ex As Exception

        End Try

    End Sub

    '行追加後ボタン制御
    Private Sub DGV_Item_RowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs) Handles DGV_Item.RowsAdded, DGV_DCItem.RowsAdded

        Try

            ' Every added row enables the delete button, including rows added while SetControl or
            ' Btn_ReturnStd fill a grid.
            Btn_Delete.Enabled = True

        Catch ex As Exception

        End Try

    End Sub

    '行追加
    Private Sub SetNewRowData(ByVal ClsVal_Info As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo,
                                    ByVal IntVal_Style As CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style,
                                    ByRef ClsRef_Row As DataGridViewRow)

        Try

            ' A Nothing row is replaced by a new one, which reaches the caller through ByRef.
            If ClsRef_Row Is Nothing Then ClsRef_Row = New DataGridViewRow

            ' Cells are appended in column order, so each Cells(n) below equals its
            ' CYRIBEXColumnsNo value. The row must arrive without cells, or the indexes shift.
            With ClsVal_Info

                'データグリッドへデータ設定
                ClsRef_Row.Cells.Add(New DataGridViewCheckBoxCell)
                ClsRef_Row.Cells(0).Value = .Bln_Print

                ClsRef_Row.Cells.Add(New DataGridViewTextBoxCell)
                ClsRef_Row.Cells(1).Value = .Int_DataConnectedNo

                '横線データ連動番号 0固定
                If IntVal_Style = CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_All Then

                    ' Only Style_All rows lock the data-linked number. Rows for the data-linked
                    ' tab keep it editable.
                    ClsRef_Row.Cells(1).ReadOnly = True

                End If

                '種類
                ClsRef_Row.Cells.Add(New DataGridViewComboBoxCell)
                With CType(ClsRef_Row.Cells(2), DataGridViewComboBoxCell)
                    ' The cell gets the same choice table as its column. Its value must match one
                    ' of the table's Value integers for a name to be shown.
                    .DataSource = Cls_Kind_ItemData
                    .ValueMember = "Value"
                    .DisplayMember = "Display"
                End With
                ClsRef_Row.Cells(2).Value = ConvertInteger(.Int_Kind)

                '左上X座標
                ClsRef_Row.Cells.Add(New DataGridViewTextBoxCell)
                ClsRef_Row.Cells(3).Value = .Sng_Print_X1
                ' #0.00 shows two decimals with at least one integer digit, so 12.5 shows as 12.50
                ' and 0.5 as 0.50. Only the display is formatted; the stored value is the raw
                ' number.
                CType(ClsRef_Row.Cells(3), DataGridViewTextBoxCell).Style.Format = "#0.00"

                '左上Y座標
                ClsRef_Row.Cells.Add(New DataGridViewTextBoxCell)
                ClsRef_Row.Cells(4).Value = .Sng_Print_Y1
                CType(ClsRef_Row.Cells(4), DataGridViewTextBoxCell).Style.Format = "#0.00"

                '右下X座標
                ClsRef_Row.Cells.Add(New DataGridViewTextBoxCell)
                ClsRef_Row.Cells(5).Value = .Sng_Print_X2
                CType(ClsRef_Row.Cells(5), DataGridViewTextBoxCell).Style.Format = "#0.00"

                '右下Y座標
                ClsRef_Row.Cells.Add(New DataGridViewTextBoxCell)
                ClsRef_Row.Cells(6).Value = .Sng_Print_Y2
                CType(ClsRef_Row.Cells(6), DataGridViewTextBoxCell).Style.Format = "#0.00"

                '罫線幅
                ClsRef_Row.Cells.Add(New DataGridViewTextBoxCell)
                ClsRef_Row.Cells(7).Value = .Sng_Print_Width
                CType(ClsRef_Row.Cells(7), DataGridViewTextBoxCell).Style.Format = "#0.00"

                '描画スタイル
                ClsRef_Row.Cells.Add(New DataGridViewComboBoxCell)
                With CType(ClsRef_Row.Cells(8), DataGridViewComboBoxCell)
                    .DataSource = Cls_DashStyle_ItemData
                    .ValueMember = "Value"
                    .DisplayMember = "Display"
                End With
                ClsRef_Row.Cells(8).Value = ConvertInteger(.Int_DashStyle)

                '色
                ClsRef_Row.Cells.Add(New DataGridViewButtonCell)
                With CType(ClsRef_Row.Cells(9), DataGridViewButtonCell)
                    .FlatStyle = FlatStyle.Flat    'ボタンタイプの設定(Mono のボタンセルは Popup を受け付けない)
                    .Style.BackColor = ClsVal_Info.Cls_Color1   '色の設定
                End With


            End With

            '読み取り専用色設定	
            For OneColumn As CYRIBEXColumnsNo = 0 To CYRIBEXColumnsNo.MaxIndex

                ' Read-only cells are painted light grey and editable ones white. The colour
                ' column is skipped so that its BackColor keeps the line colour.
                Select Case OneColumn

                    Case CYRIBEXColumnsNo.Columns_Color

                    Case Else

                        Select Case ClsRef_Row.Cells(OneColumn).ReadOnly

                            Case True
                                ClsRef_Row.Cells(OneColumn).Style.BackColor = Color.LightGray

                            Case False
                                ClsRef_Row.Cells(OneColumn).Style.BackColor = Color.White

                        End Select

                End Select

            Next

            ' The Tag keeps a clone, so edits in the grid do not reach ClsVal_Info.
            ' SetControl(False) and SwapRow start from this copy.
            ClsRef_Row.Tag = ClsVal_Info.Clone

        Catch ex As Exception

        End Try

    End Sub

    '追加ボタン
    Private Sub Btn_Add_Click(sender As Object, e As EventArgs) Handles Btn_Add.Click

        Try

            ' Answering No returns before anything changes.
            If CYRIBEXMsgBox("行を追加します。" & vbCrLf & "よろしいですか？",
                                MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.None,
                                MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then Exit Sub

            ' A fresh line info gives the new row the default field values of its type.
            Dim NewData As New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo
            ' Stays Style_All when the tab index is neither 0 nor 1.
            Dim TabStyle As CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style = CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_All

            'アクティブタブの判定
            Select Case TabControl1.SelectedIndex

                Case 0
                    TabStyle = CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_All
                Case 1
                    TabStyle = CYRIBEX_SeikyuPrint.CYRIBEX_Keisen_Style.Style_DataConnected

            End Select

            'データグリッドに追加
            Dim OneRow As New DataGridViewRow

            ' On the first tab the data-linked number cell is locked, matching the rows loaded
            ' from LineEntryItems.
            SetNewRowData(NewData, TabStyle, OneRow)

            With GetSelectDGV()

                ' Rows.Add returns the new row's index. That row is then selected, scrolled into
                ' view, and given focus at its checkbox cell.
                Dim NumOfNewRow As Integer = .Rows.Add(OneRow)

                .Rows(NumOfNewRow).Selected = True

                .FirstDisplayedScrollingRowIndex = NumOfNewRow

                .Item(0, NumOfNewRow).Selected = True

                .Focus()

            End With

            ' Refreshes the delete, delete-all and check buttons for the grid that just grew.
            Call SetBtnEnabled()

        Catch ex As Exception

        End Try

    End Sub

    '削除ボタン
    Private Sub Btn_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Delete.Click

        Try

            With GetSelectDGV()

                ' With nothing selected, the handler leaves the Try and still refreshes the
                ' buttons below.
                If .SelectedCells Is Nothing OrElse .SelectedCells.Count <= 0 Then Exit Try

                If CYRIBEXMsgBox("選択行を削除します。" & vbCrLf & "よろしいですか？",
                                    MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.None,
                                    MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then Exit Sub

                ' Removes only the row of the first selected cell, even when cells of several rows
                ' are selected. RowsRemoved then updates Btn_Delete.
                .Rows.RemoveAt(.SelectedCells(0).RowIndex)

                .Focus()

            End With

            Call SetBtnEnabled()

        Catch ex As Exception

        End Try

    End Sub

    'データグリッド内のアイテムを全て削除
    Private Sub Btn_AllDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AllDelete.Click

        Try

            Dim StrVal_Message As String = Nothing
            Dim IntVal_SelectedIndex As Integer = 0

            With TabControl1

                IntVal_SelectedIndex = .SelectedIndex
                ' The prompt names the list by the current tab's caption.
                StrVal_Message = "「" & .TabPages(IntVal_SelectedIndex).Text & "」の全罫線を削除します。" & vbCrLf &
                            "よろしいですか？"

            End With

            If CYRIBEXMsgBox(StrVal_Message, MessageBoxButtons.YesNo,
                         Nothing, MessageBoxIcon.Question,
                         MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then

                Dim DGV As DataGridView = Nothing

                Select Case IntVal_SelectedIndex

                    Case 0
                        DGV = DGV_Item

                    Case 1
                        DGV = DGV_DCItem

                End Select

                With DGV

                    ' Setting RowCount to 0 clears every row at once. SetBtnEnabled then sees an
                    ' empty grid and turns the four list buttons off, and Up and Down are turned
                    ' off here as well.
                    .RowCount = 0

                    Call SetBtnEnabled()

                    Btn_Up.Enabled = False
                    Btn_Down.Enabled = False

                End With

            End If

        Catch ex As Exception

        End Try

    End Sub

    '全チェック
    Private Sub Btn_CheckOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CheckOn.Click

        Try

            If CYRIBEXMsgBox("全ての出力をチェック状態にします。" & vbCrLf &
                                     "よろしいですか？",
                            MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.None,
                            MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then

                With GetSelectDGV()

                    For RowNo As Integer = 0 To .RowCount - 1

                        ' Column 0 is the output checkbox. The new value is read into Bln_Print
                        ' only when OK is pressed.
                        .Item(0, RowNo).Value = True

                    Next

                End With

            End If

        Catch ex As Exception

        End Try

    End Sub

    '全チェックオフ
    Private Sub Btn_CheckOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CheckOff.Click

        Try

            If CYRIBEXMsgBox("全ての出力チェックを外します。" & vbCrLf &
                         "よろしいですか？",
                MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.None,
                MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then

                With GetSelectDGV()

                    For RowNo As Integer = 0 To .RowCount - 1

                        .Item(0, RowNo).Value = False

                    Next

                End With

            End If

        Catch ex As Exception

        End Try


    End Sub

    Private Function GetSelectDGV() As DataGridView

        Dim RSLT As DataGridView = Nothing

        Try

            ' Tab 0 maps to DGV_Item and tab 1 to DGV_DCItem. Any other index returns Nothing.
            Select Case TabControl1.SelectedIndex

                Case 0
                    RSLT = DGV_Item

                Case 1
                    RSLT = DGV_DCItem

            End Select

        Catch ex As Exception

        End Try

        Return RSLT

    End Function

    'タブページ変更
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        Try

            ' The delete state follows the newly shown grid, because RowsAdded or RowsRemoved on
            ' the other grid may have left it set for that grid.
            Select Case CType(sender, TabControl).SelectedIndex

                Case 0
                    Btn_Delete.Enabled = DGV_Item.RowCount <> 0
                Case 1
                    Btn_Delete.Enabled = DGV_DCItem.RowCount <> 0

            End Select

            With GetSelectDGV()

                Call SetBtnEnabled()

                .Focus()

            End With

        Catch ex As Exception

        End Try

    End Sub

    '上へボタン
    Private Sub Btn_Up_Click(sender As Object, e As EventArgs) Handles Btn_Up.Click

        Try

            With GetSelectDGV()

                ' A move needs exactly one selected cell, so a selection of several cells does
                ' nothing.
                If .SelectedCells Is Nothing OrElse .SelectedCells.Count <> 1 Then Exit Try

                Dim IntVal_Row As Integer = .SelectedCells(0).RowIndex
                Dim IntVal_Col As Integer = .SelectedCells(0).ColumnIndex

                If IntVal_Row = 0 Then Exit Try

                '行の入れ替え
                Call SwapRow(GetSelectDGV, IntVal_Row - 1)

                ' SwapRow exchanged rows IntVal_Row-1 and IntVal_Row, so selecting the same column
                ' one row up keeps the selection on the moved line. Row 3, column 4 becomes row 2,
                ' column 4.
                .Item(IntVal_Col, IntVal_Row - 1).Selected = True

            End With

        Catch ex As Exception

        End Try

    End Sub

    '下へボタン
    Private Sub Btn_Down_Click(sender As Object, e As EventArgs) Handles Btn_Down.Click

        Try

            With GetSelectDGV()

                If .SelectedCells Is Nothing OrElse .SelectedCells.Count <> 1 Then Exit Try

                Dim IntVal_Row As Integer = .SelectedCells(0).RowIndex
                Dim IntVal_Col As Integer = .SelectedCells(0).ColumnIndex

                ' The last row has nothing below it to swap with.
                If IntVal_Row = .Rows.Count - 1 Then Exit Try

                '行の入れ替え
                Call SwapRow(GetSelectDGV, IntVal_Row)

                ' SwapRow(IntVal_Row) swapped this row with the one below it, so the selection
                ' moves down with it.
                .Item(IntVal_Col, IntVal_Row + 1).Selected = True

            End With

        Catch ex As Exception

        End Try

    End Sub

    '行の入れ替え
    Private Sub SwapRow(ByRef Ref_DGV As DataGridView, ByVal IntVal_StartRowNo As Integer)

        Try

            With Ref_DGV

                '上にある行
                Dim ClsUp As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo = CType(CType(.Rows(IntVal_StartRowNo).Tag, CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo).Clone(), CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
                ' Each row is read into a clone of its Tag, filled with the current cell values,
                ' before either row is written. Writing one row first would overwrite values still
                ' needed for the other.
                Call SetOneLineInfo(ClsUp, .Rows(IntVal_StartRowNo))

                ' The read-only flag of the data-linked number is captured so that it travels with
                ' the data instead of staying with the row position.
                Dim BlnUp_DataConnectedNoReadOnly As Boolean = .Rows(IntVal_StartRowNo).Cells(1).ReadOnly
                Dim ClsDown As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo = CType(CType(.Rows(IntVal_StartRowNo + 1).Tag, CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo).Clone(), CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
                Call SetOneLineInfo(ClsDown, .Rows(IntVal_StartRowNo + 1))

                Dim BlnDown_DataConnectedNoReadOnly As Boolean = .Rows(IntVal_StartRowNo + 1).Cells(1).ReadOnly

                '入れ替え
                Call SetValueRowData(ClsUp, BlnUp_DataConnectedNoReadOnly, .Rows(IntVal_StartRowNo + 1))
                ' The upper data lands in the lower row and the lower data in the upper row.
                ' IntVal_StartRowNo + 1 must exist, which both callers check first.
                Call SetValueRowData(ClsDown, BlnDown_DataConnectedNoReadOnly, .Rows(IntVal_StartRowNo))

            End With

        Catch ex As Exception

        End Try

    End Sub

    '行入れ替え
    Private Sub SetValueRowData(ByVal ClsVal_Info As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo,
                                ByVal BlnVal_DataConnectedNo_ReadOnly As Boolean,
                                ByRef ClsRef_Row As DataGridViewRow)

        Try

            ' Unlike SetNewRowData, this writes into the row's existing cells, so the row must
            ' already hold all ten cells in column order.
            With ClsVal_Info

                'データグリッドへデータ設定
                ClsRef_Row.Cells(0).Value = .Bln_Print

                ClsRef_Row.Cells(1).Value = .Int_DataConnectedNo

                '横線データ連動番号
                ClsRef_Row.Cells(1).ReadOnly = BlnVal_DataConnectedNo_ReadOnly

                '種類
                ClsRef_Row.Cells(2).Value = ConvertInteger(.Int_Kind)

                '左上X座標
                ClsRef_Row.Cells(3).Value = .Sng_Print_X1

                '左上Y座標
                ClsRef_Row.Cells(4).Value = .Sng_Print_Y1

                '右下X座標
                ClsRef_Row.Cells(5).Value = .Sng_Print_X2

                '右下Y座標
                ClsRef_Row.Cells(6).Value = .Sng_Print_Y2

                '罫線幅
                ClsRef_Row.Cells(7).Value = .Sng_Print_Width

                '描画スタイル
                ClsRef_Row.Cells(8).Value = ConvertInteger(.Int_DashStyle)

                '色
                With CType(ClsRef_Row.Cells(9), DataGridViewButtonCell)
                    .FlatStyle = FlatStyle.Flat    'ボタンタイプの設定(Mono のボタンセルは Popup を受け付けない)
                    .Style.BackColor = ClsVal_Info.Cls_Color1   '色の設定	
                End With

            End With

            '読み取り専用色設定	
            For OneColumn As CYRIBEXColumnsNo = 0 To CYRIBEXColumnsNo.MaxIndex

                Select Case OneColumn

                    Case CYRIBEXColumnsNo.Columns_Color

                    Case Else

                        Select Case ClsRef_Row.Cells(OneColumn).ReadOnly

                            Case True
                                ClsRef_Row.Cells(OneColumn).Style.BackColor = Color.LightGray

                            Case False
                                ClsRef_Row.Cells(OneColumn).Style.BackColor = Color.White

                        End Select

                End Select

            Next

            ClsRef_Row.Tag = Nothing
            ' The Tag is replaced with a clone of the moved data, so SetControl(False) and later
            ' swaps start from the right line info for this position.
            ClsRef_Row.Tag = ClsVal_Info.Clone()

        Catch ex As Exception

        End Try

    End Sub

    'ボタン制御
    Private Sub SetBtnEnabled()

        Try

            With GetSelectDGV()

                ' All four list buttons follow one rule: the current grid has rows. Up and Down
                ' are left to CellEnter and the all-delete handler.
                Dim BlnVal_Enabled As Boolean = (.Rows.Count <> 0)

                Btn_Delete.Enabled = BlnVal_Enabled
                Btn_AllDelete.Enabled = BlnVal_Enabled
                Btn_CheckOn.Enabled = BlnVal_Enabled
                Btn_CheckOff.Enabled = BlnVal_Enabled

            End With

        Catch ex As Exception

        End Try

    End Sub

    '標準に戻すボタン
    Private Sub Btn_ReturnStd_Click(sender As Object, e As EventArgs) Handles Btn_ReturnStd.Click

        Try

            Dim StrVal_Message As String = Nothing
            Dim IntVal_SelectedIndex As Integer = 0

            With TabControl1
                IntVal_SelectedIndex = .SelectedIndex
                ' The prompt names the list by the current tab's caption.
                StrVal_Message = "「" & .TabPages(IntVal_SelectedIndex).Text & "」の情報を標準に戻します。" & vbCrLf &
                            "よろしいですか？"
            End With

            If CYRIBEXMsgBox(StrVal_Message, MessageBoxButtons.YesNo,
                         Nothing, MessageBoxIcon.Question,
                         MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then

                Dim Ary_StdLine As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo() = Nothing

                ' Int_StyleNo from 1 to 9 picks the class that holds the standard lines for this
                ' layout. Each class fills Ary_StdLine through Init_Keisen for tab 0 or
                ' Init_DataConnectedKeisen for tab 1.
                Select Case Cls_SeikyuLayoutInfo.Int_StyleNo

                    Case 1
                        Using KeisenData As New CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten01

                            Select Case IntVal_SelectedIndex

                                Case 0
                                    Call KeisenData.Init_Keisen(Ary_StdLine)

                                Case 1
                                    Call KeisenData.Init_DataConnectedKeisen(Ary_StdLine)

                            End Select

                        End Using

                    Case 2
                        Using KeisenData As New CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten02

                            Select Case IntVal_SelectedIndex

                                Case 0
                                    Call KeisenData.Init_Keisen(Ary_StdLine)

                                Case 1
                                    Call KeisenData.Init_DataConnectedKeisen(Ary_StdLine)

                            End Select

                        End Using

                    Case 3
                        Using KeisenData As New CYRIBEX_SeikyuPrint.NSDSeikyu_Kagu

                            Select Case IntVal_SelectedIndex

                                Case 0
                                    Call KeisenData.Init_Keisen(Ary_StdLine)

                                Case 1
                                    Call KeisenData.Init_DataConnectedKeisen(Ary_StdLine)

                            End Select

                        End Using


                    Case 4
                        Using KeisenData As New CYRIBEX_SeikyuPrint.NSDSeikyu_Kashi

                            Select Case IntVal_SelectedIndex

                                Case 0
                                    Call KeisenData.Init_Keisen(Ary_StdLine)

                                Case 1
                                    Call KeisenData.Init_DataConnectedKeisen(Ary_StdLine)

                            End Select

                        End Using


                    Case 5
                        Using KeisenData As New CYRIBEX_SeikyuPrint.NSDSeikyu_Gyousai

                            Select Case IntVal_SelectedIndex

                                Case 0
                                    Call KeisenData.Init_Keisen(Ary_StdLine)

                                Case 1
                                    Call KeisenData.Init_DataConnectedKeisen(Ary_StdLine)

                            End Select

                        End Using


                    Case 6
                        Using KeisenData As New CYRIBEX_SeikyuPrint.NSDSeikyu_TypeC

                            Select Case IntVal_SelectedIndex

                                Case 0
                                    Call KeisenData.Init_Keisen(Ary_StdLine)

                                Case 1
                                    Call KeisenData.Init_DataConnectedKeisen(Ary_StdLine)

                            End Select

                        End Using


                    Case 7
                        Using KeisenData As New CYRIBEX_SeikyuPrint.NSDSeikyu_TypeE

                            Select Case IntVal_SelectedIndex

                                Case 0
                                    Call KeisenData.Init_Keisen(Ary_StdLine)

                                Case 1
                                    Call KeisenData.Init_DataConnectedKeisen(Ary_StdLine)

                            End Select

                        End Using


                    Case 8
                        Using KeisenData As New CYRIBEX_SeikyuPrint.NSDSeikyu_Sports

                            Select Case IntVal_SelectedIndex

                                Case 0
                                    Call KeisenData.Init_Keisen(Ary_StdLine)

                                Case 1
                                    Call KeisenData.Init_DataConnectedKeisen(Ary_StdLine)

                            End Select

                        End Using


                    Case 9
                        Using KeisenData As New CYRIBEX_SeikyuPrint.NSDSeikyu_Turnaround

                            Select Case IntVal_SelectedIndex

                                Case 0
                                    Call KeisenData.Init_Keisen(Ary_StdLine)

                                Case 1
                                    Call KeisenData.Init_DataConnectedKeisen(Ary_StdLine)

                            End Select

                        End Using

                    Case Else
                        ' An unlisted style number leaves the grid as it is.
                        Exit Try

                End Select

                Dim DGV As DataGridView = Nothing

                Select Case IntVal_SelectedIndex

                    Case 0
                        DGV = DGV_Item

                    Case 1
                        DGV = DGV_DCItem

                End Select

                '表示部分
                With DGV

                    ' Only the grid is replaced here. The layout info changes only if the dialog
                    ' is later closed with OK.
                    .RowCount = 0

                    'データグリッドに情報追加
                    Btn_Delete.Enabled = False

                    ' Btn_Delete, cleared just above, is turned back on by RowsAdded as rows are
                    ' added. An empty standard set leaves it off.
                    If Ary_StdLine.Length <> 0 Then

                        For Row As Integer = 0 To Ary_StdLine.Length - 1

                            Dim OneRow As New DataGridViewRow

                            ' The tab index is passed where a CYRIBEX_Keisen_Style is expected, so
                            ' it is taken as the style with that numeric value, which decides
                            ' whether the data-linked number is locked.
                            SetNewRowData(Ary_StdLine(Row), IntVal_SelectedIndex, OneRow)

                            DGV.Rows.Add(OneRow)

                        Next

                    End If

                End With

            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
