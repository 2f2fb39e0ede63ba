''' <summary>
''' Lets the user edit a Seikyu print layout: margins and line counts in four numeric boxes, and
''' per-item title and data print settings in five grids, one per tab page. The caller sets
''' SeikyuLayoutInfo before the form loads. Load builds the standard layout into
''' Cls_SeikyuLayoutInfoInit and fills the grids from a working copy. Edits, file loads, resets to
''' standard and previews all act on that working copy, and SetInputData pulls the grid values back
''' into it. Only OK copies it into the layout that the SeikyuLayoutInfo getter returns. Preview and
''' layout-set requests go out through Shared events, each with one handler attached through a
''' property.
''' </summary>
Public Class Dialog_SeikyuPrnLayout

#Region "列挙体定義"

    ''' <summary>
    ''' Column positions of every item grid. SetCtrlData_OneGrid creates the columns and each row's
    ''' cells in this order, so each value is also the column index used with the grid indexer. For
    ''' example, Columns_TitleOutOnOff is 1 and Columns_DataOutOnOff is 8, the two numbers
    ''' DGV_Item_CellContentClick uses directly.
    ''' </summary>
    Private Enum CYRIBEXColumnsNo As Integer
        Columns_ItemName = 0                    '項目名
        Columns_TitleOutOnOff                   'タイトル出力の有り無し
        Columns_TitleState                      'タイトル
        Columns_TitleX                          'タイトルX位置
        Columns_TitleY                          'タイトルY位置
        Columns_TitleFixValue                   'タイトル固定値
        Columns_Title_DataConnectedKeisenNo     'タイトルデータ連動罫線番号
        Columns_TitleDetail                     'タイトル詳細情報
        Columns_DataOutOnOff                    'データ出力の有り無し
        Columns_DataX                           'データX位置
        Columns_DataY                           'データY位置
        Columns_Data_DataConnectedKeisenNo      'データ連動罫線番号
        Columns_DataDetail                      'データ詳細情報

        ''' <summary>
        ''' Inclusive upper bound of the column loops. Columns_DataDetail is 12, so each grid gets
        ''' 13 columns, numbered 0 to 12. A member added after Columns_DataDetail must also move
        ''' MaxIndex, or the loops will not reach it.
        ''' </summary>
        MaxIndex = Columns_DataDetail
    End Enum

    ''' <summary>
    ''' Tab and grid positions 0 to 4. They match the order of Cls_DGV in SetCtrlData and the Select
    ''' Case blocks that pick each grid's entry arrays. Btn_ReturnStd_Click compares
    ''' TabControl1.SelectedIndex against these values, so the tab pages must follow the same order.
    ''' </summary>
    Private Enum CYRIBEXTabIndex As Integer
        Index_MyCompany = 0
        Index_Customer
        Index_SeikyuMoney
        Index_Meisai
        Index_PageTotal

        ''' <summary>
        ''' MaxIndex is 4, which gives five grids and matches the upper bound 4 in New
        ''' DataGridView(4) in SetCtrlData.
        ''' </summary>
        MaxIndex = Index_PageTotal
    End Enum

    Private Enum CYRIBEX_DGV_Style As Integer
        Columns_OutOnOff = 0
        Columns_ItemName
        Columns_TitleDetail
        Columns_DataDetail
        MaxIndex = Columns_DataDetail
    End Enum


#End Region

#Region "構造体定義"

    ''' <summary>
    ''' Holds a cell position. DGV_Item_EditingControlShowing puts one in the editing text box's
    ''' Tag. DGV_Item_CellEndEdit treats a Tag that is not Nothing both as the cue to clamp the
    ''' value and as the address of the cell it writes back to.
    ''' </summary>
    Private Class CYRIBEX_DPC_Index
        ''' <summary>列番号</summary>
        Public ColumnIndex As Integer = 0
        ''' <summary>行番号</summary>
        Public RowIndex As Integer = 0
    End Class

#End Region

#Region "メンバー変数"

    ''' <summary>伝票名</summary>
    Private StrCls_DenpyouName As String = Nothing
    ''' <summary>請求レイアウト情報</summary>
    Private Cls_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing
    ''' <summary>請求レイアウト情報一時wk</summary>
    Private Cls_SeikyuLayoutInfoTmp As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing
    ''' <summary>請求レイアウト情報初期値wk</summary>
    Private Cls_SeikyuLayoutInfoInit As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing
    ''' <summary>印刷設定情報</summary>
    Private Cls_PrinterSettingInfo As CYRIBEXPrinterInfo.SettingInfo = Nothing
    ''' <summary>プリンター情報</summary>
    Private Cls_PrinterInfo As CYRIBEXClass.NSD_PrinterInfo = Nothing
    ''' <summary>
    ''' Receives the settings returned by Dialog_SetSeikyuPrinter in Btn_Printer_Click, which then
    ''' persists them through Cls_SPrinterInfo. Cls_PrinterSettingInfo, which the preview clones, is
    ''' not reassigned there.
    ''' </summary>
    Private Cls_SeikyuPrinterInfo As CYRIBEXPrinterInfo.SettingInfo = Nothing
    ''' <summary>
    ''' Set through SPrinterInfo. Btn_Printer_Click calls WriteInfo_OnePrinterSetting on it, so it
    ''' must be set before that button is used.
    ''' </summary>
    Private Cls_SPrinterInfo As CYRIBEXPrinterInfo = Nothing
    ''' <summary>DataGridView配列</summary>
    Private Cls_DGV() As DataGridView = Nothing
    ''' <summary>現在入力されているテキスト</summary>
    Private Cls_TextBoxEditingControl As DataGridViewTextBoxEditingControl = Nothing
    ''' <summary>テキスト箱最大文字数</summary>
    Private IntCls_TextMaxLength As Integer = 6
    ''' <summary>テキスト箱最大値</summary>
    Private SngCls_MaxValue As Single = 300.0F
    ''' <summary>テキスト箱最小値</summary>
    Private SngCls_MinValue As Single = -300.0F
    ''' <summary>フォント情報</summary>
    Private Cls_FontInfo As CYRIBEXClass.NSD_FontInfo = Nothing
    ''' <summary>データグリッドデフォルトセルスタイル</summary>
    Private Cls_DefaultCellStyle As DataGridViewCellStyle = Nothing
    ''' <summary>データグリッド変更のセルスタイル</summary>
    Private Cls_ChangeFontStyle As DataGridViewCellStyle = Nothing
    ''' <summary>伝票情報フォルダ</summary>
    Private StrCls_InformationFolder As String = Nothing
    ''' <summary>印刷イベント</summary>
    Private IntCls_Event_PrintPage As System.Drawing.Printing.PrintPageEventHandler = Nothing

    ''' <summary>帳票種類</summary>
    Private IntCls_DenpyouKind As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Unknown
    ''' <summary>帳票排他No</summary>
    Private IntCls_DenpyouExclusiveNo As Integer = 0

#End Region

#Region "イベント定義"

    ''' <summary>
    ''' Shared, like the event it feeds, so one handler stored here serves every instance of this
    ''' dialog. The property setter keeps this field and the event subscription in step, which lets
    ''' RemoveHandler_PrintPreviewShow detach exactly the delegate that was added.
    ''' </summary>
    Private Shared IntCls_Event_PrintPreviewShow As CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewShow = Nothing

    ''' <summary>
    ''' Same arrangement as the preview field, but for Event_PrintLayoutSet. Btn_Image01_Click
    ''' raises that event with the working layout just before it raises the preview event.
    ''' </summary>
    Private Shared IntCls_Event_PrintLayoutSet As CYRIBEXClass.NSD_PrinterInfo.NSDPrintLayoutSet = Nothing

    ''' <summary>
    ''' 印刷プレビュー表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Event Event_PrintPreviewShow As CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewShow

    ''' <summary>
    ''' 印刷レイアウトセットイベント
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Event Event_PrintLayoutSet As CYRIBEXClass.NSD_PrinterInfo.NSDPrintLayoutSet
#End Region

#Region "イベント処理"

    ''' <summary>
    ''' OK
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Pulls the numeric-box and grid values into the working copy, then replaces the committed
        ' layout with the result of Copy, which the SeikyuLayoutInfo getter returns afterwards. If
        ' either step throws, the empty catch drops the exception and the committed layout keeps
        ' its previous value.
        Try
            '入力データ取得
            Call SetInputData(Cls_SeikyuLayoutInfoTmp)

            'レイアウト情報を入力データに更新
            Cls_SeikyuLayoutInfo = Cls_SeikyuLayoutInfoTmp.Copy
        Catch ex As Exception

        End Try

        ' OK is returned whether or not the update above threw.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Cancel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel copies nothing into Cls_SeikyuLayoutInfo. The getter still returns the object
        ' last set, even after grids were edited, a file was loaded or a tab was reset to
        ' standard.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "プロパティ定義"

    ''' <summary>
    ''' レイアウト情報設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SeikyuLayoutInfo() As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo
        Set(ByVal value As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            ' Must be set before Load, because Load reads the style number from the working copy
            ' and every grid is filled from it. The setter keeps the caller's object as the
            ' committed layout and a Copy of it as the working copy; all edits go to the copy
            ' until OK.
            Cls_SeikyuLayoutInfo = value
            Cls_SeikyuLayoutInfoTmp = Cls_SeikyuLayoutInfo.Copy
        End Set
        Get
            ' Before OK this is the object passed to the setter; after OK it is the Copy made from
            ' the working copy in OK_Button_Click.
            Return Cls_SeikyuLayoutInfo
        End Get
    End Property

    ''' <summary>
    ''' 伝票名設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DenpyouName() As String
        Set(ByVal value As String)
            ' Only Btn_Save_Click reads this, to build the suggested file name. Nothing or an
            ' empty string leaves the name without the " - " suffix.
            StrCls_DenpyouName = value
        End Set
        Get
            Return StrCls_DenpyouName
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

    ''' <summary>
    ''' プリンター設定情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PrintSettingInfo() As CYRIBEXPrinterInfo.SettingInfo
        Set(ByVal value As CYRIBEXPrinterInfo.SettingInfo)
            ' Btn_Image01_Click clones this for each preview, and Btn_Printer_Click hands it to
            ' the printer dialog. Disposed drops the reference.
            Cls_PrinterSettingInfo = value
        End Set
        Get
            Return Cls_PrinterSettingInfo
        End Get
    End Property

    ''' <summary>
    ''' 伝票情報フォルダ　設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property InformationFolder() As String
        Set(ByVal value As String)
            StrCls_InformationFolder = value
        End Set
        Get
            Return StrCls_InformationFolder
        End Get
    End Property

    ''' <summary>印刷プレビューイベント</summary>
    Public Property Event_P_PrintPreviewShow() As CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewShow
        Set(ByVal value As CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewShow)
            'イベントを削除する
            RemoveHandler_PrintPreviewShow()
            ' Detaching the previous delegate first keeps at most one delegate from this property
            ' on the event. Because both the event and the field are Shared, setting this on one
            ' dialog instance replaces the handler for every instance.
            IntCls_Event_PrintPreviewShow = value
            'イベント設定
            AddHandler Event_PrintPreviewShow, IntCls_Event_PrintPreviewShow
        End Set
        Get
            Return IntCls_Event_PrintPreviewShow
        End Get
    End Property

    ''' <summary>印刷レイアウト設定イベント</summary>
    Public Property Event_P_PrintLayoutSet() As CYRIBEXClass.NSD_PrinterInfo.NSDPrintLayoutSet
        Set(ByVal value As CYRIBEXClass.NSD_PrinterInfo.NSDPrintLayoutSet)
            'イベントを削除する
            RemoveHandler_PrintLayoutSet()
            ' Same remove-then-add pattern as Event_P_PrintPreviewShow. Handlers receive the
            ' working layout object, and that same object is then put into the preview arguments,
            ' so changes a handler makes to it reach the preview.
            IntCls_Event_PrintLayoutSet = value
            '設定
            AddHandler Event_PrintLayoutSet, IntCls_Event_PrintLayoutSet
        End Set
        Get
            Return IntCls_Event_PrintLayoutSet
        End Get
    End Property

    ''' <summary>帳票種類</summary>
    Public Property DenpyouKind() As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND
        Set(ByVal value As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND)
            IntCls_DenpyouKind = value
        End Set
        Get
            Return IntCls_DenpyouKind
        End Get
    End Property

    ''' <summary>帳票排他No</summary>
    Public Property DenpyouExclusiveNo() As Integer
        Set(ByVal value As Integer)
            IntCls_DenpyouExclusiveNo = value
        End Set
        Get
            Return IntCls_DenpyouExclusiveNo
        End Get
    End Property

    Public Property PrinterInfo() As CYRIBEXClass.NSD_PrinterInfo
        Set(ByVal value As CYRIBEXClass.NSD_PrinterInfo)
            ' Btn_Printer_Click takes the printer info file path from this object, so it must be
            ' set before that button is used.
            Cls_PrinterInfo = value
        End Set
        Get
            Return Cls_PrinterInfo
        End Get
    End Property

#End Region

#Region "ローカル関数"

    ''' <summary>
    ''' The order matters here. The standard layout is built into Cls_SeikyuLayoutInfoInit before
    ''' SetCtrlData runs, because every grid fill reads its standard entries from that field and
    ''' stores them in the check-box Tags. The cell styles are created only after the grids are
    ''' filled.
    ''' </summary>
    Private Sub Dialog_PrnCoord_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Created once per form; Disposed calls Dispose on it and clears the field.
            If Cls_FontInfo Is Nothing Then
                Cls_FontInfo = New CYRIBEXClass.NSD_FontInfo
            End If


            Dim ClsLay As CYRIBEX_SeikyuPrint = Nothing
            Try
                If ClsLay Is Nothing Then
                    ClsLay = New CYRIBEX_SeikyuPrint
                End If
                Dim SkType As Object = Nothing
                ' Maps the working copy's Int_StyleNo to a layout type object, from 1 for
                ' NSDSeikyu_Hyakaten01 through 9 for NSDSeikyu_Turnaround. Any other number leaves
                ' SkType as Nothing, and that Nothing is passed on to Init_LayoutReadOrSetting. If
                ' SeikyuLayoutInfo was never set, reading Int_StyleNo throws and the inner catch
                ' skips this step.
                Select Case Cls_SeikyuLayoutInfoTmp.Int_StyleNo
                    Case 1
                        SkType = New CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten01
                    Case 2
                        SkType = New CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten02
                    Case 3
                        SkType = New CYRIBEX_SeikyuPrint.NSDSeikyu_Kagu
                    Case 4
                        SkType = New CYRIBEX_SeikyuPrint.NSDSeikyu_Kashi
                    Case 5
                        SkType = New CYRIBEX_SeikyuPrint.NSDSeikyu_Gyousai
                    Case 6
                        SkType = New CYRIBEX_SeikyuPrint.NSDSeikyu_TypeC
                    Case 7
                        SkType = New CYRIBEX_SeikyuPrint.NSDSeikyu_TypeE
                    Case 8
                        SkType = New CYRIBEX_SeikyuPrint.NSDSeikyu_Sports
                    Case 9
                        SkType = New CYRIBEX_SeikyuPrint.NSDSeikyu_Turnaround
                End Select

                ' Cls_SeikyuLayoutInfoInit is handed to Init_LayoutReadOrSetting here and is
                ' assigned nowhere else in this class. The grids, the detail dialogs and
                ' Btn_ReturnStd_Click all read their standard entries from this field.
                Call ClsLay.Init_LayoutReadOrSetting(
                    Nothing, SkType, Cls_SeikyuLayoutInfoInit, False)

            Catch ex As Exception
            Finally
                ' The Finally block disposes the temporary CYRIBEX_SeikyuPrint whether or not the
                ' call threw. Only the layout held in Cls_SeikyuLayoutInfoInit is kept.
                If ClsLay IsNot Nothing Then
                    ClsLay.Dispose()
                    ClsLay = Nothing
                End If
            End Try

            'コントロールへデータ設定
            Call SetCtrlData(Cls_SeikyuLayoutInfoTmp)


            ' These two styles are owned by the form and released in Disposed. Disposed explicitly
            ' disposes the bold font.
            If Cls_DefaultCellStyle Is Nothing Then
                Cls_DefaultCellStyle = New DataGridViewCellStyle
            End If
            If Cls_ChangeFontStyle Is Nothing Then
                Cls_ChangeFontStyle = New DataGridViewCellStyle
                ' A bold copy of the system default font at its default size. Disposed disposes
                ' this Font object when the form goes away.
                Cls_ChangeFontStyle.Font = New Font(System.Drawing.SystemFonts.DefaultFont.Name, System.Drawing.SystemFonts.DefaultFont.Size, FontStyle.Bold)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Undoes the wiring this form made: the CellContentClick handler that SetCtrlData attached to
    ''' each grid, the KeyPress handler on the editing control, and the two Shared event handlers.
    ''' Shared events outlive this instance, so without the removal they would keep the stored
    ''' delegates attached after the form is gone.
    ''' </summary>
    Private Sub Dialog_PrnCoord_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Try
            If Cls_DGV IsNot Nothing Then
                For i As Integer = 0 To Cls_DGV.Length - 1
                    RemoveHandler Cls_DGV(i).CellContentClick, AddressOf DGV_Item_CellContentClick
                    Cls_DGV(i) = Nothing
                Next
                Cls_DGV = Nothing
            End If
            Call Dispose_TextBoxEditingControl()

            ' Both calls also clear the Shared handler fields. After any instance is disposed, the
            ' events have no handler from these properties until the properties are set again.
            Call RemoveHandler_PrintPreviewShow()
            Call RemoveHandler_PrintLayoutSet()
            If Cls_DefaultCellStyle IsNot Nothing Then
                Cls_DefaultCellStyle = Nothing
            End If
            If Cls_ChangeFontStyle IsNot Nothing Then
                If Cls_ChangeFontStyle.Font IsNot Nothing Then
                    ' The bold Font was created in Load, so it is disposed before the style
                    ' reference is dropped.
                    Cls_ChangeFontStyle.Font.Dispose()
                    Cls_ChangeFontStyle.Font = Nothing
                End If
                Cls_ChangeFontStyle = Nothing
            End If
            If Cls_FontInfo IsNot Nothing Then
                Cls_FontInfo.Dispose()
                Cls_FontInfo = Nothing
            End If
            If Cls_PrinterSettingInfo IsNot Nothing Then
                Cls_PrinterSettingInfo = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 編集中テキストボックスを破棄
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Dispose_TextBoxEditingControl()
        ' Detaches KeyPress and clears the Tag of the current editing control. DataGridView reuses
        ' its editing control across edits, so without this step before each new subscription the
        ' same KeyPress handler would run once for every earlier edit. Clearing the Tag also stops
        ' a later CellEndEdit from clamping or writing back through a stale position.
        Try
            If Cls_TextBoxEditingControl IsNot Nothing Then
                RemoveHandler Cls_TextBoxEditingControl.KeyPress, AddressOf DGV_TextBox_KeyPress
                Cls_TextBoxEditingControl.Tag = Nothing
                Cls_TextBoxEditingControl = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>印刷プレビューイベント削除</summary>
    Private Sub RemoveHandler_PrintPreviewShow()
        Try
            ' The field holds the very delegate that was added, so RemoveHandler finds and removes
            ' it. The field is then cleared, so a second call does nothing.
            If IntCls_Event_PrintPreviewShow IsNot Nothing Then
                RemoveHandler Event_PrintPreviewShow, IntCls_Event_PrintPreviewShow
                IntCls_Event_PrintPreviewShow = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>印刷レイアウト設定イベント削除</summary>
    Private Sub RemoveHandler_PrintLayoutSet()
        Try
            ' Same pattern as RemoveHandler_PrintPreviewShow, for the layout-set event and its
            ' Shared field.
            If IntCls_Event_PrintLayoutSet IsNot Nothing Then
                RemoveHandler Event_PrintLayoutSet, IntCls_Event_PrintLayoutSet
                IntCls_Event_PrintLayoutSet = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' コントロールへデータ設定
    ''' </summary>
    ''' <param name="ClsVal_PLI">印刷情報</param>
    ''' <remarks></remarks>
    Private Sub SetCtrlData(ByVal ClsVal_PLI As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
        ' Pushes a layout into the form: the four numeric boxes first, then each grid through
        ' SetCtrlData_OneGrid. Every caller in this class passes the working copy. A value outside
        ' a NumericUpDown's Minimum or Maximum makes setting Value throw, and the catch then skips
        ' the grid fill.
        Dim Int_Cnt As Integer = 0

        Try
            With ClsVal_PLI
                NUD_Margin_Left.Value = System.Convert.ToDecimal(.Sng_Margin_LEFT)
                NUD_Margin_Top.Value = System.Convert.ToDecimal(.Sng_Margin_Top)
                NUD_OneMeisaiCount.Value = System.Convert.ToDecimal(.Int_OneMeisaiCount)
                NUD_PageMeisaiCount.Value = System.Convert.ToDecimal(.Int_AllGyouCount)

                ' The array and the click handlers are set up only on the first call; later calls,
                ' such as a file load, just refill the grids. The array order must match
                ' CYRIBEXTabIndex and the tab pages, because Btn_ReturnStd passes the selected
                ' tab index as the grid index.
                If Cls_DGV Is Nothing Then
                    Cls_DGV = New DataGridView(4) {}

                    Cls_DGV(0) = DGV_MyCompany
                    Cls_DGV(1) = DGV_Customer
                    Cls_DGV(2) = DGV_SeikyuMoney
                    Cls_DGV(3) = DGV_Meisai
                    Cls_DGV(4) = DGV_PageTotal

                    For i As Integer = 0 To Cls_DGV.Length - 1

                        '項目詳細クリック
                        AddHandler Cls_DGV(i).CellContentClick, AddressOf DGV_Item_CellContentClick
                    Next
                End If

                ' Each grid is rebuilt from scratch, columns included, so any grid edits not yet
                ' read back by SetInputData are lost.
                For Int_Cnt = 0 To Cls_DGV.Length - 1
                    Call SetCtrlData_OneGrid(ClsVal_PLI, Int_Cnt)
                Next

            End With

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' コントロールへデータ設定:単独グリッド 
    ''' </summary>
    ''' <param name="ClsVal_PLI">印刷情報</param>
    ''' <param name="IntVal_GridIndex">グリッド</param>
    ''' <remarks></remarks>
    Private Sub SetCtrlData_OneGrid(ByVal ClsVal_PLI As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo _
            , ByVal IntVal_GridIndex As Integer)

        ' Stays True. The colouring loop at the end of each row uses it as the Case value that
        ' matches read-only cells.
        Dim Bln_CellLock_Flg As Boolean = True

        Dim Int_RowIndex As Integer = 0

        Dim Enm_ScNo As CYRIBEXColumnsNo

        Try
            With ClsVal_PLI
                Enm_ScNo = CYRIBEXColumnsNo.Columns_DataDetail

                With Cls_DGV(IntVal_GridIndex)
                    '☆グリッド列情報の作成
                    .Columns.Clear()
                    ' Columns are created in CYRIBEXColumnsNo order, so a column's index equals
                    ' its enum value; the cell and header code below index by those values. Every
                    ' value up to MaxIndex needs a case here. A member without a case leaves the
                    ' grid one column short, and the header loop below fails on the last index.
                    For Column_Cnt As Integer = 0 To CYRIBEXColumnsNo.MaxIndex
                        Select Case Column_Cnt
                            Case CYRIBEXColumnsNo.Columns_ItemName
                                Using GC As New DataGridViewColumn
                                    With GC
                                        .Width = 150
                                        .SortMode = DataGridViewColumnSortMode.NotSortable

                                    End With
                                    .Columns.Add(GC)
                                End Using
                            ' Both print-flag columns share one layout. The cell type is chosen
                            ' per row later: a check box when that side is printed for the item,
                            ' otherwise a blank read-only text cell.
                            Case CYRIBEXColumnsNo.Columns_TitleOutOnOff, CYRIBEXColumnsNo.Columns_DataOutOnOff
                                Using GC As New DataGridViewColumn
                                    With GC
                                        .Width = 50
                                        .SortMode = DataGridViewColumnSortMode.NotSortable
                                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    End With
                                    .Columns.Add(GC)
                                End Using

                            Case CYRIBEXColumnsNo.Columns_TitleState
                                Using GC As New DataGridViewTextBoxColumn
                                    With GC
                                        .Width = 60
                                        .SortMode = DataGridViewColumnSortMode.NotSortable
                                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    End With
                                    .Columns.Add(GC)
                                End Using
                            Case CYRIBEXColumnsNo.Columns_Title_DataConnectedKeisenNo, CYRIBEXColumnsNo.Columns_Data_DataConnectedKeisenNo
                                Using GC As New DataGridViewTextBoxColumn
                                    With GC
                                        .Width = 80
                                        .SortMode = DataGridViewColumnSortMode.NotSortable
                                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                                    End With
                                    .Columns.Add(GC)
                                End Using
                            ' Sorting is turned off on every column. SetInputData_OneGrid reads
                            ' row i back into entry i, which holds only while the rows keep the
                            ' order in which they were added.
                            Case CYRIBEXColumnsNo.Columns_TitleX, CYRIBEXColumnsNo.Columns_TitleY, CYRIBEXColumnsNo.Columns_DataX, CYRIBEXColumnsNo.Columns_DataY
                                Using GC As New DataGridViewColumn
                                    With GC
                                        .Width = 60
                                        .SortMode = DataGridViewColumnSortMode.NotSortable
                                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                    End With
                                    .Columns.Add(GC)
                                End Using
                            Case CYRIBEXColumnsNo.Columns_TitleDetail, CYRIBEXColumnsNo.Columns_DataDetail
                                Using GC As New DataGridViewColumn
                                    With GC
                                        .Width = 100
                                        .SortMode = DataGridViewColumnSortMode.NotSortable
                                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    End With
                                    .Columns.Add(GC)
                                End Using
                            Case CYRIBEXColumnsNo.Columns_TitleFixValue
                                Using GC As New DataGridViewColumn
                                    With GC
                                        .Width = 200
                                        .SortMode = DataGridViewColumnSortMode.NotSortable
                                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                                    End With
                                    .Columns.Add(GC)
                                End Using
                        End Select
                    Next

                    ' Column 0, the item name, is frozen next, so it stays visible when the
                    ' thirteen columns scroll sideways.
                    .ColumnHeadersVisible = True
                    'ヘッダー・幅・表示位置の設定
                    .Columns(0).Frozen = True

                    ' Sets header text and alignment for each column. The item name and fixed
                    ' title value headers are left-aligned; all others keep the MiddleCenter
                    ' default that is reset at the start of each pass.
                    For Column_Cnt As Integer = 0 To CYRIBEXColumnsNo.MaxIndex
                        Dim Str_Name As String = Nothing
                        Dim Enm_ContentAlignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter
                        Select Case Column_Cnt
                            Case CYRIBEXColumnsNo.Columns_ItemName
                                Str_Name = "項目名"
                                Enm_ContentAlignment = DataGridViewContentAlignment.MiddleLeft
                            Case CYRIBEXColumnsNo.Columns_TitleOutOnOff
                                Str_Name = "タイトル出力"
                            Case CYRIBEXColumnsNo.Columns_TitleState
                                Str_Name = "タイトル位置"
                            Case CYRIBEXColumnsNo.Columns_DataOutOnOff
                                Str_Name = "データ出力"
                            Case CYRIBEXColumnsNo.Columns_TitleDetail
                                Str_Name = "タイトル詳細"
                            Case CYRIBEXColumnsNo.Columns_DataDetail
                                Str_Name = "データ詳細"
                            Case CYRIBEXColumnsNo.Columns_TitleX
                                Str_Name = "タイトルX位置"
                            Case CYRIBEXColumnsNo.Columns_TitleY
                                Str_Name = "タイトルY位置"
                            Case CYRIBEXColumnsNo.Columns_DataX
                                Str_Name = "データX位置"
                            Case CYRIBEXColumnsNo.Columns_DataY
                                Str_Name = "データY位置"
                            Case CYRIBEXColumnsNo.Columns_TitleFixValue
                                Str_Name = "タイトル値"
                                Enm_ContentAlignment = DataGridViewContentAlignment.MiddleLeft
                            Case CYRIBEXColumnsNo.Columns_Title_DataConnectedKeisenNo
                                Str_Name = "タイトルの連動罫線番号"
                            Case CYRIBEXColumnsNo.Columns_Data_DataConnectedKeisenNo
                                Str_Name = "データの連動罫線番号"
                        End Select

                        With .Columns(Column_Cnt)
                            .HeaderText = Str_Name
                            .HeaderCell.Style.Alignment = Enm_ContentAlignment
                        End With
                    Next

                    .RowHeadersVisible = False
                    ' Setting RowCount to 0 removes the rows from an earlier fill before the new
                    ' rows are added below.
                    .RowCount = 0

                    '行システム挿入 
                    Dim Style() As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style = Nothing
                    Dim EntryItem(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
                    Dim EntryItem_Org(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
                    ' The grid index is matched against CYRIBEXTabIndex, so Cls_DGV must keep the
                    ' order set in SetCtrlData. EntryItem_Org always comes from
                    ' Cls_SeikyuLayoutInfoInit, so that must be set before any grid is filled.
                    Select Case IntVal_GridIndex
                        Case CYRIBEXTabIndex.Index_MyCompany
                            Style = ClsVal_PLI.Int_MyCompanyItemsStyle
                            EntryItem = ClsVal_PLI.MyCompany_EntryItems
                            EntryItem_Org = Cls_SeikyuLayoutInfoInit.MyCompany_EntryItems
                        Case CYRIBEXTabIndex.Index_Customer
                            Style = ClsVal_PLI.Int_CustomerAddressItemsStyle
                            EntryItem = ClsVal_PLI.CustomerAddress_EntryItems
                            EntryItem_Org = Cls_SeikyuLayoutInfoInit.CustomerAddress_EntryItems
                        Case CYRIBEXTabIndex.Index_SeikyuMoney
                            Style = ClsVal_PLI.Int_SeikyuMoneyItemsStyle
                            EntryItem = ClsVal_PLI.SeikyuMoney_EntryItems
                            EntryItem_Org = Cls_SeikyuLayoutInfoInit.SeikyuMoney_EntryItems
                        Case CYRIBEXTabIndex.Index_Meisai
                            Style = ClsVal_PLI.Int_MeisaiItemsStyle
                            EntryItem = ClsVal_PLI.Meisai_EntryItems
                            EntryItem_Org = Cls_SeikyuLayoutInfoInit.Meisai_EntryItems
                        Case CYRIBEXTabIndex.Index_PageTotal
                            Style = ClsVal_PLI.Int_PageTotalItemsStyle
                            EntryItem = ClsVal_PLI.PageTotal_EntryItems
                            EntryItem_Org = Cls_SeikyuLayoutInfoInit.PageTotal_EntryItems
                    End Select


                    ' Adds one grid row per first-dimension index of the entry array. Second index
                    ' 0 is the title entry and 1 is the data entry. Style must have at least as
                    ' many elements as EntryItem has rows, because Style(Int_Index) is read for
                    ' each row. For example, a 4 x 2 array gives rows 0 to 3.
                    For Int_Index As Integer = 0 To UBound(EntryItem, 1)
                        Dim Ctrl As DataGridViewRow = New DataGridViewRow

                        ' EI is the title entry. The item name comes from it for every style, so
                        ' the title entry must exist even for items that print only data.
                        Dim EI As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = EntryItem(Int_Index, 0)

                        '■項目名
                        Enm_ScNo = CYRIBEXColumnsNo.Columns_ItemName
                        ' Each row gets exactly one cell per CYRIBEXColumnsNo value, added in
                        ' enum order. The Ctrl.Cells(Enm_ScNo) lookup right after each Add must
                        ' land on the cell just added. Adding a cell out of order, or skipping
                        ' one, makes the DirectCast pick the wrong cell or fail.
                        Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                        With DirectCast(Ctrl.Cells(Enm_ScNo), DataGridViewTextBoxCell)
                            .Value = EI.Str_ItemName
                            .ReadOnly = True
                        End With

                        ' First block, title cells 1 to 7. For TitleOnly and TitleAndData these
                        ' cells are editable and filled from EntryItem(i,0). For DataOnly and any
                        ' other style, the same seven cells are added blank and read-only, which
                        ' keeps every row at 13 cells.
                        Select Case Style(Int_Index)
                            Case CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly, CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData
                                '■タイトル出力の有り無し
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleOutOnOff
                                Ctrl.Cells.Add(New DataGridViewCheckBoxCell())
                                With DirectCast(Ctrl.Cells(Enm_ScNo), DataGridViewCheckBoxCell)
                                    .Value = EntryItem(Int_Index, 0).Bln_Print
                                    ' The check box shows the working value, but its Tag holds the
                                    ' matching standard entry from Cls_SeikyuLayoutInfoInit.
                                    ' DGV_Item_CellContentClick reads this Tag from column 1 to
                                    ' give the detail dialog its initial values.
                                    .Tag = EntryItem_Org(Int_Index, 0)
                                    .ReadOnly = False
                                End With

                                '■タイトル位置
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleState
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    ' The display text separates only Style_TitleNameAndData
                                    ' ("データ連動") from every other item style ("固定"). The raw style
                                    ' value is kept in the Tag.
                                    Select Case EntryItem(Int_Index, 0).Int_ItemStyle
                                        Case CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                                            .Value = "データ連動"
                                        Case Else
                                            .Value = "固定"
                                    End Select
                                    .Tag = EntryItem(Int_Index, 0).Int_ItemStyle
                                    .ReadOnly = True
                                End With

                                '■タイトルX位置
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleX
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .Value = EntryItem(Int_Index, 0).Sng_Print_X
                                    .ReadOnly = False
                                End With

                                '■タイトルY位置
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleY
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .Value = EntryItem(Int_Index, 0).Sng_Print_Y
                                    .ReadOnly = False
                                End With

                                '■タイトル固定値
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleFixValue
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .Value = EI.Str_FixData
                                    .ReadOnly = False
                                End With

                                '■タイトルデータ連動罫線番号
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_Title_DataConnectedKeisenNo
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .Value = EI.Int_DataConnectedKeisenNo
                                    .ReadOnly = False
                                End With

                                '■タイトル詳細情報
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleDetail
                                ' The button's Tag holds the working title entry itself, not the
                                ' standard one. DGV_Item_CellContentClick hands that object to the
                                ' detail dialog as ItemInfo.
                                Ctrl.Cells.Add(New DataGridViewButtonCell())

                                With DirectCast(Ctrl.Cells(Enm_ScNo), DataGridViewButtonCell)
                                    .Value = "タイトル詳細"
                                    .Tag = EntryItem(Int_Index, 0)
                                    .ReadOnly = False
                                End With

                            Case CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_DataOnly

                                '■タイトル出力の有り無し
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleOutOnOff
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                '■タイトル位置
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleState
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                '■タイトルX位置
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleX
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                '■タイトルY位置
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleY
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                '■タイトル固定値
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleFixValue
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                '■タイトルデータ連動罫線番号
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_Title_DataConnectedKeisenNo
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                '■タイトル詳細情報
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleDetail

                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())

                                With DirectCast(Ctrl.Cells(Enm_ScNo), DataGridViewTextBoxCell)
                                    .ReadOnly = True
                                End With

                            ' Any style other than the three named ones gets the same blank
                            ' read-only title cells as DataOnly.
                            Case Else
                                '■タイトル出力の有り無し
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleOutOnOff
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                '■タイトル位置
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleState
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                '■タイトルX位置
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleX
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                '■タイトルY位置
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleY
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                '■タイトル固定値
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleFixValue
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                '■タイトルデータ連動罫線番号
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_Title_DataConnectedKeisenNo
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                '■タイトル詳細情報
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleDetail
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With
                        End Select

                        ' Second block, data cells 8 to 12. They are filled from EntryItem(i,1)
                        ' for DataOnly and TitleAndData, and left blank and read-only otherwise.
                        ' For example, a TitleOnly item ends with five grey blank cells here, and
                        ' SetInputData_OneGrid skips them on read-back. The data side has no
                        ' fixed-value cell.
                        Select Case Style(Int_Index)
                            Case CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_DataOnly, CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData
                                'データ出力の有り無し
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_DataOutOnOff
                                Ctrl.Cells.Add(New DataGridViewCheckBoxCell())
                                With DirectCast(Ctrl.Cells(Enm_ScNo), DataGridViewCheckBoxCell)
                                    .Value = EntryItem(Int_Index, 1).Bln_Print
                                    ' The Tag holds the standard data entry, which
                                    ' DGV_Item_CellContentClick reads from column 8. The detail
                                    ' button below holds the working data entry.
                                    .Tag = EntryItem_Org(Int_Index, 1)
                                    .ReadOnly = False
                                End With

                                'データX位置
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_DataX
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .Value = EntryItem(Int_Index, 1).Sng_Print_X
                                    .ReadOnly = False
                                End With

                                'データY位置
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_DataY
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .Value = EntryItem(Int_Index, 1).Sng_Print_Y
                                    .ReadOnly = False
                                End With

                                'データデータ連動罫線番号
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_Data_DataConnectedKeisenNo
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .Value = EntryItem(Int_Index, 1).Int_DataConnectedKeisenNo
                                    .ReadOnly = False
                                End With

                                'データ詳細情報
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_DataDetail

                                Ctrl.Cells.Add(New DataGridViewButtonCell())

                                With DirectCast(Ctrl.Cells(Enm_ScNo), DataGridViewButtonCell)
                                    .Value = "データ詳細"
                                    .Tag = EntryItem(Int_Index, 1)
                                    .ReadOnly = False
                                End With

                            Case Else

                                'データ出力の有り無し
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_DataOutOnOff
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                'データX位置
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_DataX
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                'データY位置
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_DataY
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                'データデータ連動罫線番号
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_Data_DataConnectedKeisenNo
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With

                                'データ詳細情報
                                Enm_ScNo = CYRIBEXColumnsNo.Columns_DataDetail
                                Ctrl.Cells.Add(New DataGridViewTextBoxCell())
                                With Ctrl.Cells(Enm_ScNo)
                                    .ReadOnly = True
                                End With
                        End Select
                        EI = Nothing
                        ' Rows.Add returns the index of the new row, which the colouring loop uses
                        ' to reach the added cells through the grid indexer.
                        Int_RowIndex = Cls_DGV(IntVal_GridIndex).Rows.Add(Ctrl)


                        ' Colours every cell of the row by its ReadOnly flag: editable cells
                        ' white, read-only cells light grey. The second Case compares against
                        ' Bln_CellLock_Flg, which is True, so it matches exactly the read-only
                        ' cells.
                        For Int_MoveScNo As CYRIBEXColumnsNo = CYRIBEXColumnsNo.Columns_ItemName To CYRIBEXColumnsNo.Columns_DataDetail
                            Select Case Ctrl.Cells(Int_MoveScNo).ReadOnly
                                Case False
                                    Cls_DGV(IntVal_GridIndex)(Int_MoveScNo, Int_RowIndex).Style.BackColor = Color.White
                                Case Bln_CellLock_Flg
                                    Cls_DGV(IntVal_GridIndex)(Int_MoveScNo, Int_RowIndex).Style.BackColor = Color.LightGray
                            End Select
                        Next

                    Next

                End With
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' コントロールにある内容を請求レイアウト情報にセット
    ''' </summary>
    ''' <param name="ClsRef_PLI"></param>
    ''' <remarks></remarks>
    Private Sub SetInputData(ByRef ClsRef_PLI As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
        ' Reverse of SetCtrlData: the four numeric values first, then every grid through
        ' SetInputData_OneGrid, writing into the layout passed in. It runs before OK, preview and
        ' save. It needs the grids to have been built by SetCtrlData, because Cls_DGV is Nothing
        ' before that and the loop would throw into the catch.
        Try
            With ClsRef_PLI
                .Sng_Margin_LEFT = System.Convert.ToSingle(NUD_Margin_Left.Value)
                .Sng_Margin_Top = System.Convert.ToSingle(NUD_Margin_Top.Value)
                .Int_OneMeisaiCount = System.Convert.ToInt32(NUD_OneMeisaiCount.Value)
                .Int_AllGyouCount = System.Convert.ToInt32(NUD_PageMeisaiCount.Value)
            End With
            For Int_Cnt As Integer = 0 To Cls_DGV.Length - 1
                Call SetInputData_OneGrid(ClsRef_PLI, Int_Cnt)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' コントロールにある内容を請求レイアウト情報にセット:単独グリッド 
    ''' </summary>
    ''' <param name="ClsRef_PLI">印刷情報</param>
    ''' <param name="IntVal_GridIndex">グリッド</param>
    ''' <remarks></remarks>
    Private Sub SetInputData_OneGrid(ByRef ClsRef_PLI As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo _
            , ByVal IntVal_GridIndex As Integer)

        ' Reads row i of the grid back into entry i of the matching array. It uses the same Style
        ' test as SetCtrlData_OneGrid, so only the cells that were built editable are read. The
        ' title side writes the print flag, X, Y, linked number and fixed text into
        ' EntryItem(i,0). The data side writes the same fields, except fixed text, into
        ' EntryItem(i,1).
        Dim Enm_ScNo As CYRIBEXColumnsNo

        Try
            With ClsRef_PLI
                Enm_ScNo = CYRIBEXColumnsNo.Columns_DataDetail

                With Cls_DGV(IntVal_GridIndex)
                    Dim Style() As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style = Nothing
                    Dim EntryItem(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
                    Dim EntryItem_Org(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
                    Select Case IntVal_GridIndex
                        Case CYRIBEXTabIndex.Index_MyCompany
                            Style = ClsRef_PLI.Int_MyCompanyItemsStyle
                            EntryItem = ClsRef_PLI.MyCompany_EntryItems
                            EntryItem_Org = Cls_SeikyuLayoutInfoInit.MyCompany_EntryItems
                        Case CYRIBEXTabIndex.Index_Customer
                            Style = ClsRef_PLI.Int_CustomerAddressItemsStyle
                            EntryItem = ClsRef_PLI.CustomerAddress_EntryItems
                            EntryItem_Org = Cls_SeikyuLayoutInfoInit.CustomerAddress_EntryItems
                        Case CYRIBEXTabIndex.Index_SeikyuMoney
                            Style = ClsRef_PLI.Int_SeikyuMoneyItemsStyle
                            EntryItem = ClsRef_PLI.SeikyuMoney_EntryItems
                            EntryItem_Org = Cls_SeikyuLayoutInfoInit.SeikyuMoney_EntryItems
                        Case CYRIBEXTabIndex.Index_Meisai
                            Style = ClsRef_PLI.Int_MeisaiItemsStyle
                            EntryItem = ClsRef_PLI.Meisai_EntryItems
                            EntryItem_Org = Cls_SeikyuLayoutInfoInit.Meisai_EntryItems
                        Case CYRIBEXTabIndex.Index_PageTotal
                            Style = ClsRef_PLI.Int_PageTotalItemsStyle
                            EntryItem = ClsRef_PLI.PageTotal_EntryItems
                            EntryItem_Org = Cls_SeikyuLayoutInfoInit.PageTotal_EntryItems
                    End Select

                    ' The row index equals the entry index because rows were added in entry order
                    ' and no column can be sorted.
                    For Int_Index As Integer = 0 To UBound(EntryItem, 1)

                        '☆ グリッドデータを請求レイアウトに設定する

                        Select Case Style(Int_Index)
                            Case CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly, CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData
                                With EntryItem(Int_Index, 0)
                                    'タイトル出力の有り無し
                                    Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleOutOnOff
                                    .Bln_Print = CBool(Cls_DGV(IntVal_GridIndex)(Enm_ScNo, Int_Index).Value)

                                    'タイトルX位置
                                    Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleX
                                    ' A position cell holds a Single from the fill, or the text
                                    ' written back by DGV_Item_CellEndEdit after an edit. CStr
                                    ' turns either one into text for ConvertSing.
                                    .Sng_Print_X = Mdl_LowLevelFunction.ConvertSing(CStr(Cls_DGV(IntVal_GridIndex)(Enm_ScNo, Int_Index).Value))

                                    'タイトルY位置
                                    Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleY
                                    .Sng_Print_Y = Mdl_LowLevelFunction.ConvertSing(CStr(Cls_DGV(IntVal_GridIndex)(Enm_ScNo, Int_Index).Value))

                                    'タイトルデータ連動罫線番号
                                    Enm_ScNo = CYRIBEXColumnsNo.Columns_Title_DataConnectedKeisenNo
                                    .Int_DataConnectedKeisenNo = Mdl_LowLevelFunction.ConvertInteger(Cls_DGV(IntVal_GridIndex)(Enm_ScNo, Int_Index).Value)

                                    'タイトル固定値
                                    Enm_ScNo = CYRIBEXColumnsNo.Columns_TitleFixValue
                                    .Str_FixData = CStr(Cls_DGV(IntVal_GridIndex)(Enm_ScNo, Int_Index).Value)
                                End With

                        End Select

                        Select Case Style(Int_Index)
                            Case CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_DataOnly, CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData
                                'データ出力の有り無し
                                With EntryItem(Int_Index, 1)

                                    Enm_ScNo = CYRIBEXColumnsNo.Columns_DataOutOnOff
                                    .Bln_Print = CBool(Cls_DGV(IntVal_GridIndex)(Enm_ScNo, Int_Index).Value)

                                    'データX位置
                                    Enm_ScNo = CYRIBEXColumnsNo.Columns_DataX
                                    .Sng_Print_X = Mdl_LowLevelFunction.ConvertSing(CStr(Cls_DGV(IntVal_GridIndex)(Enm_ScNo, Int_Index).Value))

                                    'データY位置
                                    Enm_ScNo = CYRIBEXColumnsNo.Columns_DataY
                                    .Sng_Print_Y = Mdl_LowLevelFunction.ConvertSing(CStr(Cls_DGV(IntVal_GridIndex)(Enm_ScNo, Int_Index).Value))

                                    'データデータ連動罫線番号
                                    Enm_ScNo = CYRIBEXColumnsNo.Columns_Data_DataConnectedKeisenNo
                                    .Int_DataConnectedKeisenNo = Mdl_LowLevelFunction.ConvertInteger(Cls_DGV(IntVal_GridIndex)(Enm_ScNo, Int_Index).Value)
                                End With
                        End Select

                    Next

                End With
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' EditingControlShowing（編集時にテキスト箱に最大長さを設定）
    ''' </summary>
    ''' <param name="sender">グリッド</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DGV_Item_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        ' Prepares the text box the grid shows for editing. It drops the hook from the previous
        ' edit, limits input to IntCls_TextMaxLength characters (6, which fits "-300.0"), and
        ' attaches the KeyPress filter. The position Tag is set only when a single cell is
        ' selected; without it, DGV_Item_CellEndEdit formats the text but neither clamps it nor
        ' writes it back.
        Try
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
                Dispose_TextBoxEditingControl()

                Cls_TextBoxEditingControl = DirectCast(e.Control, DataGridViewTextBoxEditingControl)
                Cls_TextBoxEditingControl.MaxLength = IntCls_TextMaxLength

                With DirectCast(sender, DataGridView)
                    If .SelectedCells.Count = 1 Then
                        Dim PixelIndex As New CYRIBEX_DPC_Index
                        Cls_TextBoxEditingControl.Tag = PixelIndex
                    End If
                End With
                AddHandler Cls_TextBoxEditingControl.KeyPress, AddressOf DGV_TextBox_KeyPress

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CellEndEdit編集でフォーカスが外れた時入力された値
    ''' </summary>
    ''' <param name="sender">グリッド</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DGV_Item_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' Normalises the edited text to one decimal place: empty or non-numeric text becomes
        ' "0.0", "7" becomes "7.0" and "12.34" becomes "12.3". When a position Tag is present, it
        ' also clamps the value to SngCls_MinValue..SngCls_MaxValue ("350" becomes "300.0", "-400"
        ' becomes "-300.0") and writes the result into the cell named by the Tag. The editing
        ' control is released at the end unless an earlier step threw.
        Try
            If Cls_TextBoxEditingControl IsNot Nothing Then
                Dim Str_WKTxt As String = Cls_TextBoxEditingControl.Text
                'NULL場合、"0.0"に設定     
                If String.IsNullOrEmpty(Cls_TextBoxEditingControl.Text) Then
                    Str_WKTxt = "0.0"
                Else
                    If IsNumeric(Cls_TextBoxEditingControl.Text) = False Then
                        Str_WKTxt = "0.0"
                    Else
                        Dim sng_wk As Single = System.Convert.ToSingle(Cls_TextBoxEditingControl.Text)
                        Str_WKTxt = Format(sng_wk, "0.0")
                    End If
                End If

                If Cls_TextBoxEditingControl.Tag IsNot Nothing Then
                    '設定範囲内場合
                    If System.Convert.ToSingle(Str_WKTxt) > SngCls_MaxValue Then
                        Str_WKTxt = Format(SngCls_MaxValue, "0.0")
                    ElseIf System.Convert.ToSingle(Str_WKTxt) < SngCls_MinValue Then
                        Str_WKTxt = Format(SngCls_MinValue, "0.0")
                    End If

                    With CType(Cls_TextBoxEditingControl.Tag, CYRIBEX_DPC_Index)
                        With DirectCast(sender, DataGridView)
                            .Rows(CType(Cls_TextBoxEditingControl.Tag, CYRIBEX_DPC_Index).RowIndex).Cells(CType(Cls_TextBoxEditingControl.Tag, CYRIBEX_DPC_Index).ColumnIndex).Value = Str_WKTxt
                        End With
                    End With
                End If
            End If
            Call Dispose_TextBoxEditingControl()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' キー入力チェック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DGV_TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Filters the characters typed into the editing text box. Keys.Back and Keys.D0 to Keys.D9
        ' convert to the characters with the same codes, backspace and '0' to '9', and those pass.
        ' Every other character except '-' and '.' is blocked.
        Try
            Dim Str_WKTxt As String = DirectCast(sender, DataGridViewTextBoxEditingControl).Text

            Select Case e.KeyChar
                Case System.Convert.ToChar(Keys.Back)
                    Exit Sub
                Case System.Convert.ToChar(Keys.D0) To System.Convert.ToChar(Keys.D9)
                    Exit Sub
                ' When the box has text, a minus is not typed at the caret: it is prepended, so
                ' '-' typed into "12" gives "-12", and a second minus is ignored. When the box is
                ' empty, this Case ends without Exit Sub or Handled, so the minus is typed
                ' normally.
                Case "-"c
                    If Not String.IsNullOrEmpty(Str_WKTxt) Then
                        Dim bln_fg As Boolean = False
                        For lc_i As Integer = 0 To Str_WKTxt.Length - 1
                            If Str_WKTxt.Substring(lc_i, 1) = "-" Then
                                bln_fg = True
                                Exit For
                            End If
                        Next

                        ' Text already longer than IntCls_TextMaxLength is left alone. Otherwise
                        ' the minus is added by setting Text, which MaxLength does not limit, so a
                        ' minus plus six characters gives seven.
                        If bln_fg = False Then
                            '入力文字制限
                            If Str_WKTxt.Length > IntCls_TextMaxLength Then
                                e.Handled = True
                            Else
                                Str_WKTxt = "-" & Str_WKTxt
                                e.Handled = True
                                CType(sender, DataGridViewTextBoxEditingControl).Text = Str_WKTxt
                            End If
                        Else
                            e.Handled = True
                        End If

                        Exit Sub
                    End If
                ' A decimal point typed into an empty box becomes "0." with the caret after it. A
                ' point typed into text that already has one is blocked. Otherwise it is typed at
                ' the caret.
                Case "."c
                    If Not String.IsNullOrEmpty(Str_WKTxt) Then
                        Dim bln_fg As Boolean = False
                        For lc_i As Integer = 0 To Str_WKTxt.Length - 1
                            If Str_WKTxt.Substring(lc_i, 1) = "." Then
                                bln_fg = True
                                Exit For
                            End If
                        Next

                        If bln_fg = True Then
                            e.Handled = True
                        End If
                    Else
                        CType(sender, DataGridViewTextBoxEditingControl).Text = "0."
                        CType(sender, DataGridViewTextBoxEditingControl).SelectionStart = 2
                        e.Handled = True
                    End If

                    Exit Sub
                Case Else
                    e.Handled = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' テキストに文字列が改変した
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DGV_TextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' イメージボタン押下時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_Image01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Image01.Click
        ' Builds a sample preview from the current screen values without committing them. With no
        ' preview handler set, it returns at once. PrintSettingInfo must be set, because its Clone
        ' goes into the preview arguments; if it is Nothing, the Clone call throws, the catch ends
        ' the handler, and the working copy is not restored.
        Try
            If IntCls_Event_PrintPreviewShow Is Nothing Then
                Exit Sub
            End If
            Dim PrinterSettingInfo As CYRIBEXPrinterInfo.SettingInfo

            PrinterSettingInfo = Nothing

            '罫線情報セット
            If Cls_SeikyuLayoutInfo.Cls_RunInfo IsNot Nothing Then
                ' The help-line check box state is stored on Cls_RunInfo of the committed layout,
                ' when that object exists, not on the working copy.
                Cls_SeikyuLayoutInfo.Cls_RunInfo.Bln_Sample_Horizontal_Line = Chk_HelpLine.Checked
            End If

            Call SetInputData(Cls_SeikyuLayoutInfoTmp)
            ' Resets the shared print state in Mdl_SystemMain, so the preview starts with
            ' PrintPageNo 0 and PrintHikaePage False.
            Mdl_SystemMain.ClsPub_DenpyouPrint.PrintPageNo = 0
            Mdl_SystemMain.ClsPub_DenpyouPrint.PrintHikaePage = False

            ' Runs on the working copy after SetInputData and before the snapshot below, so its
            ' result is part of the state that is restored afterwards.
            Cls_SeikyuLayoutInfoTmp.Copy_SeikyuMoney_EntryItems_Tmp()

            'レイアウトコピー
            Dim ClsTmp As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo _
                = Cls_SeikyuLayoutInfoTmp.Copy

            ' Handlers receive the working copy itself, and the same object then goes into the
            ' preview arguments. Any change a handler makes therefore reaches the preview and is
            ' undone by the restore below.
            RaiseEvent Event_PrintLayoutSet(Cls_SeikyuLayoutInfoTmp)


            Dim PreviewArgs As New CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewEventArgs
            With PreviewArgs
                .PreviewShowDataStyle = CYRIBEXClass.NSD_PrintPreview_ShowDataStyle.Data_Sample
                ' Passing the working copy lets the preview show edits that are not yet committed.
                .PrinterSeikyuLayoutInfo = Cls_SeikyuLayoutInfoTmp

                '印刷設定
                .PrinterSetting = DirectCast(Cls_PrinterSettingInfo.Clone, CYRIBEXPrinterInfo.SettingInfo)
            End With
            RaiseEvent Event_PrintPreviewShow(Me, PreviewArgs)
            PreviewArgs = Nothing

            ' Restores the working copy to its state before the events, and refills the grids from it.
            Cls_SeikyuLayoutInfoTmp = ClsTmp.Copy
            Call SetCtrlData(Cls_SeikyuLayoutInfoTmp)


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' セルコンテンツクリック時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DGV_Item_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' Opens the detail dialog for the title or data side of one item. The clicked button's Tag
        ' gives the working entry. The check-box Tag in column 1 (title) or column 8 (data) of the
        ' same row gives the standard entry, whose Clone becomes the dialog's initial values. The
        ' item's Int_ItemStyle picks the side, and for Style_TitleNameAndData the clicked column
        ' picks it.
        Try
            Select Case e.ColumnIndex
                Case CYRIBEXColumnsNo.Columns_TitleDetail, CYRIBEXColumnsNo.Columns_DataDetail
                    '☆クリックされた行の項目情報を取得する 
                    With DirectCast(sender, DataGridView)
                        Dim EntryInfoItem As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
                        Dim EntryInfoItem_Connect As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo

                        EntryInfoItem = DirectCast(DirectCast(sender, DataGridView)(e.ColumnIndex, e.RowIndex).Tag, CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo)


                        ' Only the three listed styles open a dialog; an entry with any other
                        ' Int_ItemStyle is ignored. Blank detail cells carry no Tag, so the cast
                        ' gives Nothing, reading Int_ItemStyle throws into the catch, and nothing
                        ' opens.
                        Select Case EntryInfoItem.Int_ItemStyle
                            Case CYRIBEXClass.NSD_PrintOutItem_Style.Style_Data, CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleName, CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                                EntryInfoItem_Connect = Nothing
                                Select Case EntryInfoItem.Int_ItemStyle
                                    Case CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleName
                                        EntryInfoItem_Connect = DirectCast(DirectCast(sender, DataGridView)(1, e.RowIndex).Tag, CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo)
                                    Case CYRIBEXClass.NSD_PrintOutItem_Style.Style_Data
                                        EntryInfoItem_Connect = DirectCast(DirectCast(sender, DataGridView)(8, e.RowIndex).Tag, CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo)
                                    Case CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                                        Select Case e.ColumnIndex
                                            Case CYRIBEXColumnsNo.Columns_TitleDetail
                                                EntryInfoItem_Connect = DirectCast(DirectCast(sender, DataGridView)(1, e.RowIndex).Tag, CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo)
                                            Case CYRIBEXColumnsNo.Columns_DataDetail
                                                EntryInfoItem_Connect = DirectCast(DirectCast(sender, DataGridView)(8, e.RowIndex).Tag, CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo)
                                        End Select
                                End Select

                                ' Using disposes the detail dialog once it closes. ItemInfo is the
                                ' object from the button's Tag, so whatever the dialog does to it
                                ' stays on that entry. Nothing is read back after OK.
                                Using DrawDetail As New Dialog_SeikyuPrnLayout_Detail()
                                    With DrawDetail
                                        .ItemInfo = EntryInfoItem
                                        '初期値
                                        .InitItemInfo = DirectCast(EntryInfoItem_Connect.Clone, CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo)
                                        .ItemName = EntryInfoItem.Str_ItemName

                                        'タイトル/データ名の設定
                                        Select Case EntryInfoItem.Int_ItemStyle
                                            Case CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleName
                                                .TitleOrDataName = "タイトル"
                                            Case CYRIBEXClass.NSD_PrintOutItem_Style.Style_Data
                                                .TitleOrDataName = "データ"
                                            Case CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                                                Select Case e.ColumnIndex
                                                    Case CYRIBEXColumnsNo.Columns_TitleDetail
                                                        .TitleOrDataName = "タイトル"
                                                    Case CYRIBEXColumnsNo.Columns_DataDetail
                                                        .TitleOrDataName = "データ"
                                                End Select
                                        End Select

                                        If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                                        End If
                                    End With
                                End Using
                        End Select
                    End With
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' プリンター設定ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_Printer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Printer.Click
        Try
            ' The printer dialog receives the current settings. On OK, its result is kept in
            ' Cls_SeikyuPrinterInfo and written with WriteInfo_OnePrinterSetting to the path taken
            ' from PrinterInfo. Cancel writes nothing.
            Using ClsPrn As New Dialog_SetSeikyuPrinter()
                With ClsPrn
                    .PrinterSettingInfo = Me.Cls_PrinterSettingInfo
                    If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        Cls_SeikyuPrinterInfo = .PrinterSettingInfo
                        Cls_SPrinterInfo.WriteInfo_OnePrinterSetting(Cls_PrinterInfo.PrinterInfoFilePath, Cls_SeikyuPrinterInfo)
                    End If
                End With
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>標準の項目情報を作業用へ複製</summary>
    Private Sub CopyStdEntryItems(ByVal Dst(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo, ByVal Src(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo)
        ' Replaces each element of Dst with the Clone of the matching Src element; Nothing stays
        ' Nothing. Dst must be at least as large as Src in both dimensions. For example, a 3 x 2
        ' Src with (1,1) Nothing gives Dst five clones and Nothing at (1,1).
        For i As Integer = 0 To UBound(Src, 1)
            For j As Integer = 0 To UBound(Src, 2)
                If Src(i, j) IsNot Nothing Then
                    Dst(i, j) = DirectCast(Src(i, j).Clone, CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo)
                Else
                    Dst(i, j) = Nothing
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Resets one tab to the standard layout after a Yes/No confirmation that names the tab. A
    ''' SelectedIndex of -1 means no tab page is selected and ends the handler. The margins and line
    ''' counts are not reset, and the other four grids keep their unread edits for SetInputData to
    ''' collect later.
    ''' </summary>
    Private Sub Btn_ReturnStd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ReturnStd.Click
        Try
            With TabControl1
                If .SelectedIndex = -1 Then
                    Exit Sub
                End If
                Dim MsgStr As String = Nothing
                MsgStr = "「" & .TabPages(.SelectedIndex).Text & "」の印刷情報を標準に戻します。" & vbCrLf
                MsgStr = MsgStr & "よろしいですか？"
                If Mdl_Msg.CYRIBEXMsgBox(MsgStr, _
                        MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, _
                        MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then

                    ' Copies the standard entries of the selected tab into the working copy and
                    ' refills only that grid, using the tab index as the grid index. Cancel still
                    ' discards the working copy.
                    Select Case .SelectedIndex
                        Case CYRIBEXTabIndex.Index_MyCompany
                            CopyStdEntryItems(Cls_SeikyuLayoutInfoTmp.MyCompany_EntryItems, Cls_SeikyuLayoutInfoInit.MyCompany_EntryItems)
                        Case CYRIBEXTabIndex.Index_Customer
                            CopyStdEntryItems(Cls_SeikyuLayoutInfoTmp.CustomerAddress_EntryItems, Cls_SeikyuLayoutInfoInit.CustomerAddress_EntryItems)
                        Case CYRIBEXTabIndex.Index_SeikyuMoney
                            CopyStdEntryItems(Cls_SeikyuLayoutInfoTmp.SeikyuMoney_EntryItems, Cls_SeikyuLayoutInfoInit.SeikyuMoney_EntryItems)
                        Case CYRIBEXTabIndex.Index_Meisai
                            CopyStdEntryItems(Cls_SeikyuLayoutInfoTmp.Meisai_EntryItems, Cls_SeikyuLayoutInfoInit.Meisai_EntryItems)
                        Case CYRIBEXTabIndex.Index_PageTotal
                            CopyStdEntryItems(Cls_SeikyuLayoutInfoTmp.PageTotal_EntryItems, Cls_SeikyuLayoutInfoInit.PageTotal_EntryItems)
                    End Select
                    SetCtrlData_OneGrid(Cls_SeikyuLayoutInfoTmp, .SelectedIndex)
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads a layout file chosen by the user into the working copy, then refills every numeric box
    ''' and grid from it. The filter offers *.SLST files and all files. If reading fails, an error
    ''' message is shown and the screen is not refilled. Loaded values stay uncommitted until OK.
    ''' </summary>
    Private Sub Btn_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Load.Click
        Dim PLI As CYRIBEXPrinterInfo = Nothing
        Dim sFilter As String

        Try
            Using ClsDlg As New OpenFileDialog()
                With ClsDlg
                    sFilter = Nothing
                    sFilter = "レイアウト設定ファイル (*.SLST)|*.SLST"
                    sFilter = sFilter & "|" & "すべてのファイル (*.*)|*.*"

                    .Filter = sFilter
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Using ClsSPL As New CYRIBEX_SeikyuPrint()
                            '読み込み
                            If ClsSPL.Read_SeikyuLayout(.FileName, Cls_SeikyuLayoutInfoTmp, False) = True Then
                                Call SetCtrlData(Cls_SeikyuLayoutInfoTmp)
                            Else
                                Call Mdl_Msg.CYRIBEXMsgBox("設定ファイルの読み込みに失敗しました。" _
                                       , MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, _
                                       MessageBoxDefaultButton.Button1, Me)

                            End If

                        End Using

                    End If
                End With
            End Using
        Catch ex As Exception
        Finally
            PLI = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Reads the screen into the working copy first, so the file holds what is shown. It then
    ''' suggests a name built from DenpyouName: with "A[1]" the name is "請求レイアウト設定 - A(1).SLST".
    ''' Saving writes only the working copy and commits nothing, so Cancel afterwards still leaves
    ''' SeikyuLayoutInfo unchanged.
    ''' </summary>
    Private Sub Btn_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Save.Click
        Dim PLI As CYRIBEXPrinterInfo = Nothing
        Dim strFileName As String
        Dim sFilter As String

        Try
            '入力情報取得
            Call SetInputData(Cls_SeikyuLayoutInfoTmp)

            strFileName = Nothing
            strFileName = "請求レイアウト設定"

            If String.IsNullOrEmpty(StrCls_DenpyouName) = False Then
                strFileName = strFileName & " - " & StrCls_DenpyouName
                strFileName = strFileName.Replace("[", "(")
                strFileName = strFileName.Replace("]", ")")
            End If

            strFileName = strFileName & ".SLST"


            Using ClsSDG As New SaveFileDialog()
                With ClsSDG

                    sFilter = Nothing
                    sFilter = "レイアウト設定ファイル (*.SLST)|*.SLST"
                    sFilter = sFilter & "|" & "すべてのファイル (*.*)|*.*"

                    .Filter = sFilter
                    .FileName = strFileName
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        strFileName = .FileName

                        '請求レイアウトの保存
                        Using ClsSPL As New CYRIBEX_SeikyuPrint()
                            If ClsSPL.Write_SeikyuLayout(strFileName, Cls_SeikyuLayoutInfoTmp) = True Then
                                Call Mdl_Msg.CYRIBEXMsgBox("設定ファイルに書き込みました。" _
                                           , MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, _
                                           MessageBoxDefaultButton.Button1, Me)
                            Else
                                Call Mdl_Msg.CYRIBEXMsgBox("設定ファイルの書き込みに失敗しました。" _
                                           , MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, _
                                           MessageBoxDefaultButton.Button1, Me)
                            End If
                        End Using

                    End If
                End With
            End Using


        Catch ex As Exception
        Finally
            PLI = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 罫線ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_Keisen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Keisen.Click
        ' Dialog_LineStyle receives the working copy itself, and nothing is read back after OK.
        ' Any change that dialog makes to the object remains in the working copy and reaches the
        ' committed layout only through OK.
        Try
            Using ClsSKG As New Dialog_LineStyle
                With ClsSKG
                    .SeikyuLayoutInfo = Me.Cls_SeikyuLayoutInfoTmp
                    If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        '情報設定

                    End If
                End With
            End Using
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
