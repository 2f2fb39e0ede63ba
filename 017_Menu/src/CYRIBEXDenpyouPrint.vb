' Holds the print state for one slip kind and runs preview and page printing for it, with
' DenpyouKind as the index into the shared ClsPub_Denpyou_PRunInfo table. Denpyou_PrintPreview and
' Seikyu_PrintPreview set a run entry's mode and sample-data flag, then either print once with no
' dialog to check the settings or show a modal PrintPreview form. For each page, PrintPage_Start
' looks up that run entry again and reads the mode back. In printer mode it raises
' Event_PrintReadData over and over until the handler reports a read, a skip or a stop, or the
' page counter reaches PrintMaxPageNo. The counters and flags are public properties, so handlers
' and callers share them. DenpyouKind must be set before any of these methods run.
Partial Public Class NSDDenpyouPrint
    Implements IDisposable

    Private IntCls_DenpyouKind As Integer = 0                   '伝票種類(CYRIBEX_DenpyoDataInfo.CYRIBEX_DENPYOU_KINDS)
    Private IntCls_DenpyouSubKind As Integer = 0                '伝票サブ種類(項目によって変わる)
    ''' <summary>
    ''' PrintPage_Start adds one on each failed read and, when SkipAutoCountPrintPageNo is set, once
    ''' per call before reading; that single step wraps to 0 at Integer.MaxValue instead of
    ''' overflowing.
    ''' </summary>
    Private IntCls_PrintPageNo As Integer = 0                   '印刷が行われるときの現在の頁位置（繰り返されて帳票に印刷されるときカウントアップされる)
    ''' <summary>
    ''' Moved forward by PrintPage_Start whenever a failed read pushes PrintPageNo past it; it
    ''' becomes one less than the new page, e.g. page 3 going to 4 sets it to 3.
    ''' </summary>
    Private IntCls_PrintEndPageNo As Integer = 0                '印刷の終了時の頁位置（どこまで頁を進めたか）
    ''' <summary>
    ''' Upper bound for the read loop: once PrintPageNo has reached it, a failed read ends the loop,
    ''' and a page number above it turns off the next-page request.
    ''' </summary>
    Private IntCls_PrintMaxPageNo As Integer = 0                '印刷が実行された最大頁数（実際の印刷枚数）
    Private BlnCls_PrintHikaePage As Boolean = False            '未使用
    Private BlnCls_PrintNextPage As Boolean = False             '現在の記録ページをここで印刷を行うことが適切でないため次のページで行う(Trueは行わない)
    Private IntCls_PrintSubStyleCounter As Integer = 0          '印刷サブスタイル印刷カウンタ

    ''' <summary>
    ''' PrintPage_Start adds one per successful read and does not reset it, so it keeps growing
    ''' across calls until a caller sets ReadCounter.
    ''' </summary>
    Private IntCls_ReadCounter As Integer = 0                   '読み込みカウンタ

    ''' <summary>
    ''' Cleared before each raise of Event_PrintReadData; the loop checks it right after the raise,
    ''' so a handler reports a successful read by setting the ReadOk property on this instance.
    ''' </summary>
    Private BlnCls_ReadOk As Boolean = False                    '読み込み成功(TRUE読み込みでき印刷を行う)
    ''' <summary>
    ''' PrintPage_Start clears it at the start of every page and sets it when the handler asks to
    ''' stop or the method throws.
    ''' </summary>
    Private BlnCls_PrintStop As Boolean = False                 '印刷停止
    ''' <summary>
    ''' Cleared before each raise and then copied from the handler's PrintSkip; a skip ends the read
    ''' loop without counting a read or moving the page.
    ''' </summary>
    Private BlnCls_PrintSkip As Boolean = False                 'ページのスキップ(但し、頁数続けてカウントはされる）
    Private BlnCls_PrintStartCheck As Boolean = False           '印刷開始を確保すみ
    Private BlnCls_SkipAutoCountPrintPageNo As Boolean = False  '長計査定費用のときページ移動繰り返し処理（印刷カウントアップ動作の禁止をスキップする)
    Private IntCls_DenpyouSaikenStyle As CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage     '伝票の債権処理形式（STYLE_Uriage,STYLE_NyuukinとST)
    ''' <summary>
    ''' When True, PrintPage_Start uses BlnCls_PrintUnitOneData instead of the Bln_PrintUnitOneData
    ''' value stored in the pattern's printer settings.
    ''' </summary>
    Private BlnCls_CheckPrintUnitOneData As Boolean = False     'ユニットでできる印刷機能か（今であれば棚入力印刷以外）
    ''' <summary>
    ''' Only takes effect while BlnCls_CheckPrintUnitOneData is True; a True value here keeps the
    ''' next-page request False.
    ''' </summary>
    Private BlnCls_PrintUnitOneData As Boolean = True           'ユニットでできる印刷か（今であれば棚入力印刷以外)*
    Private Cls_KeysList As ArrayList = Nothing                 'すべて読み込み内容のキーリスト
    Private Cls_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing       '伝票管理情報

    Private IntCls_All_Hosei_Y As Integer = 0                   '横方向全体の位置調整

    '内部計算用（システムで自由に使用)
    Private IntCls_NyuukinDenpyouCount As Integer = 0           '[計算用]同じ伝票内での入金データ印刷した件数
    Private IntCls_NyuukinMeisaiCount As Integer = 0            '[計算用]同じ伝票内での入金データ印刷した明細件数
    Private IntCls_UriageDenpyouCount As Integer = 0            '[計算用]同じ伝票内での売上データ印刷した件数
    Private IntCls_UriageMeisaiCount As Integer = 0             '[計算用]同じ伝票内での売上データ印刷した明細件数
    Private IntCls_PrintPageTotalMoney As Integer = 0           '[計算用]同じページ内での集計・消費税・合計データを印刷した件数
    Private Cls_CustomerCommonInfo As CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo          '葬家取引先共通情報（割引率情報を今のところ作成し持っている）
    Private Cls_New_Tbl_Saiken As CYRIBEXSystemTable.CYRIBEXTbl_Saiken              '今回作った債権テーブル(Tbl_Saikenの形式）を保持しておく

    Private Cls_Nyuukin_SearchKeyList() As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo = Nothing   '入金伝票読み込み時に使用した検索キーリスト（総枚数・合計金額を取得するため使用）
    Private Cls_Uriage_SearchKeyList() As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo = Nothing     '売上伝票読み込み時に使用した検索キーリスト（消費税を分ける「消費税印刷」機能でどのデータを印刷するか判断に使う）
    Private Cls_CustomerFileInfo As CYRIBEXDataFile.NSD_DataFileInfo = Nothing '得意先ファイル情報
    Private Cls_GoodsFileInfo As CYRIBEXDataFile.NSD_DataFileInfo = Nothing   '商品ファイル情報

    Dim IntCls_Nyuukin_TotalLineCount As Integer = 0            '振込番号毎での件数情報
    Dim BlnCls_PrintNyuukinTotalLine As Boolean = False         '入金伝票での最終行印刷を行ったか（これにより振込番号毎での換算ができている)

    ''' <summary>
    ''' Raised in a loop by PrintPage_Start with one NSDPrintEventArgs object per page; the handler
    ''' answers through its PrintStop, PrintSkip and NextPrint and through this instance's ReadOk.
    ''' </summary>
    Public Event Event_PrintReadData As E_PrintReadData


#Region "印刷実行"

    ''' <summary>
    ''' Page numbering starts at 0; the field initializer already gives the same value.
    ''' </summary>
    Public Sub New()
        Try
            IntCls_PrintPageNo = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Empties and drops only the key list; the other reference fields keep their values. A second
    ''' call does nothing, because the list is already Nothing by then.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Try
            If Cls_KeysList Is Nothing = False Then
                Cls_KeysList.Clear()
                Cls_KeysList = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 伝票種類(CYRIBEX_DenpyoDataInfo.CYRIBEX_DENPYOU_KINDS)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property DenpyouKind As Integer
        Get
            Return IntCls_DenpyouKind
        End Get
        Set(value As Integer)
            IntCls_DenpyouKind = value
        End Set
    End Property

    ''' <summary>
    ''' 伝票サブ種類
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property DenpyouSubKind As Integer
        Get
            Return IntCls_DenpyouSubKind
        End Get
        Set(value As Integer)
            IntCls_DenpyouSubKind = value
        End Set
    End Property

    ''' <summary>
    ''' result="印刷時の頁位置(繰り返されて帳票に印刷されるときカウントアップされる)"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property PrintPageNo As Integer
        Get
            Return IntCls_PrintPageNo
        End Get
        Set(value As Integer)
            IntCls_PrintPageNo = value
        End Set
    End Property

    '''<summary>
    ''' result="印刷の終了時の頁位置(どこまで頁を進めたか)"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property PrintEndPageNo As Integer
        Get
            Return IntCls_PrintEndPageNo
        End Get
        Set(value As Integer)
            IntCls_PrintEndPageNo = value
        End Set
    End Property

    ''' <summary>
    ''' result="印刷が実行された最大頁数(実際の印刷枚数)"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property PrintMaxPageNo As Integer
        Get
            Return IntCls_PrintMaxPageNo
        End Get
        Set(value As Integer)
            IntCls_PrintMaxPageNo = value
        End Set
    End Property

    ''' <summary>
    ''' result="長計査定費用のときページ移動繰り返し処理(印刷カウントアップ動作の禁止をスキップする)"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property SkipAutoCountPrintPageNo As Boolean
        Get
            Return BlnCls_SkipAutoCountPrintPageNo
        End Get
        Set(value As Boolean)
            BlnCls_SkipAutoCountPrintPageNo = value
        End Set
    End Property

    ''' <summary>
    ''' result="印刷引き継ぎページか"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property PrintHikaePage As Boolean
        Get
            Return BlnCls_PrintHikaePage
        End Get
        Set(value As Boolean)
            BlnCls_PrintHikaePage = value
        End Set
    End Property

    ''' <summary>
    ''' result="現在の記録ページをここで印刷を行うことが適切でないため次のページで行う(Trueは行わない)"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property PrintNextPage As Boolean
        Get
            Return BlnCls_PrintNextPage
        End Get
        Set(value As Boolean)
            BlnCls_PrintNextPage = value
        End Set
    End Property

    ''' <summary>
    ''' result="印刷サブスタイル印刷カウンタ"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property PrintSubStyleCounter As Integer
        Get
            Return IntCls_PrintSubStyleCounter
        End Get
        Set(value As Integer)
            IntCls_PrintSubStyleCounter = value
        End Set
    End Property

    ''' <summary>
    ''' result="読み込みカウンタ"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property ReadCounter As Integer
        Get
            Return IntCls_ReadCounter
        End Get
        Set(value As Integer)
            IntCls_ReadCounter = value
        End Set
    End Property

    ''' <summary>
    ''' result="読み込み成功(TRUE読み込みでき印刷を行う)"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property ReadOk As Boolean
        Get
            Return BlnCls_ReadOk
        End Get
        Set(value As Boolean)
            BlnCls_ReadOk = value
        End Set
    End Property

    ''' <summary>
    ''' result="印刷停止"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property PrintStop As Boolean
        Get
            Return BlnCls_PrintStop
        End Get
        Set(value As Boolean)
            BlnCls_PrintStop = value
        End Set
    End Property

    ''' <summary>
    ''' result="ページのスキップ(但し、頁数続けてカウントはされる)"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property PrintSkip As Boolean
        Get
            Return BlnCls_PrintSkip
        End Get
        Set(value As Boolean)
            BlnCls_PrintSkip = value
        End Set
    End Property

    ''' <summary>
    ''' The preview and page methods work from their own local or ByRef control info, not from this
    ''' field, so assigning it has no effect on them.
    ''' </summary>
    Public Property DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Get
            Return Cls_DKind
        End Get
        Set(value As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
            Cls_DKind = value
        End Set
    End Property

    ''' <summary>
    ''' Dispose calls Clear on whatever list is assigned here, so a list that other code also holds
    ''' is emptied as well.
    ''' </summary>
    Public Property KeysList As ArrayList
        Get
            Return Cls_KeysList
        End Get
        Set(value As ArrayList)
            Cls_KeysList = value
        End Set
    End Property

    ''' <summary>
    ''' result="ユニットでできる印刷機能か(今であれば棚入力印刷以外）"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property CheckPrintUnitOneData As Boolean
        Get
            Return BlnCls_CheckPrintUnitOneData
        End Get
        Set(value As Boolean)
            BlnCls_CheckPrintUnitOneData = value
        End Set
    End Property

    ''' <summary>
    ''' result="ユニットでできる印刷か(今であれば棚入力印刷以外)"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property PrintUnitOneData As Boolean
        Get
            Return BlnCls_PrintUnitOneData
        End Get
        Set(value As Boolean)
            BlnCls_PrintUnitOneData = value
        End Set
    End Property

    ''' <summary>
    ''' result="横方向全体の位置調整"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property AllHoseiY As Integer
        Get
            Return IntCls_All_Hosei_Y
        End Get
        Set(value As Integer)
            IntCls_All_Hosei_Y = value
        End Set
    End Property

    '実行前提としての内容　（アプリケーション側から別途動作が必要）

    ''' <summary>
    ''' result="印刷開始を確保すみ"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property PrintStartCheck As Boolean
        Get
            Return BlnCls_PrintStartCheck
        End Get
        Set(value As Boolean)
            BlnCls_PrintStartCheck = value
        End Set
    End Property

    '内部計算用

    ''' <summary>
    ''' result="[計算用]同じ伝票内での入金データ印刷した件数"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property NyuukinDenpyouCount As Integer
        Get
            Return IntCls_NyuukinDenpyouCount
        End Get
        Set(value As Integer)
            IntCls_NyuukinDenpyouCount = value
        End Set
    End Property

    ''' <summary>
    ''' result="[計算用]同じ伝票内での入金データ印刷した明細件数"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property NyuukinMeisaiCount As Integer
        Get
            Return IntCls_NyuukinMeisaiCount
        End Get
        Set(value As Integer)
            IntCls_NyuukinMeisaiCount = value
        End Set
    End Property

    ''' <summary>
    ''' result="[計算用]同じ伝票内での売上データ印刷した件数"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property UriageDenpyouCount As Integer
        Get
            Return IntCls_UriageDenpyouCount
        End Get
        Set(value As Integer)
            IntCls_UriageDenpyouCount = value
        End Set
    End Property

    ''' <summary>
    ''' result="[計算用]同じ伝票内での売上データ印刷した明細件数"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property UriageMeisaiCount As Integer
        Get
            Return IntCls_UriageMeisaiCount
        End Get
        Set(value As Integer)
            IntCls_UriageMeisaiCount = value
        End Set
    End Property

    ''' <summary>
    ''' result="葬家取引先共通情報(割引率情報を今のところ作成し持っている)"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property CustomerCommonInfo As CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo
        Get
            Return Cls_CustomerCommonInfo
        End Get
        Set(value As CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo)
            Cls_CustomerCommonInfo = value
        End Set
    End Property

    ''' <summary>
    ''' result="今回作った債権テーブル(Tbl_Saikenの形式)を保持しておく"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property NewTblSaiken As CYRIBEXSystemTable.CYRIBEXTbl_Saiken
        Get
            Return Cls_New_Tbl_Saiken
        End Get
        Set(value As CYRIBEXSystemTable.CYRIBEXTbl_Saiken)
            Cls_New_Tbl_Saiken = value
        End Set
    End Property

    ''' <summary>
    ''' result="入金伝票読み込み時に使用した検索キーリスト(総枚数・合計金額を取得するため使用)"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property Nyuukin_SearchKeyList As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo()
        Get
            Return Cls_Nyuukin_SearchKeyList
        End Get
        Set(value As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo())
            Cls_Nyuukin_SearchKeyList = value
        End Set
    End Property

    ''' <summary>
    ''' result="前入金印刷前と後の行数差異"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property NyuukinTotalLineCount As Integer
        Get
            Return IntCls_Nyuukin_TotalLineCount
        End Get
        Set(value As Integer)
            IntCls_Nyuukin_TotalLineCount = value
        End Set
    End Property

    ''' <summary>
    ''' result="入金伝票での最終行印刷を行ったか(これにより振込番号毎での換算ができている)"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property PrintNyuukinTotalLine As Boolean
        Get
            Return BlnCls_PrintNyuukinTotalLine
        End Get
        Set(value As Boolean)
            BlnCls_PrintNyuukinTotalLine = value
        End Set
    End Property

    ''' <summary>
    ''' result="売上伝票読み込み時に使用した検索キーリスト(消費税を分ける「消費税印刷」機能でどのデータを印刷するか判断に使う）"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property Uriage_SearchKeyList As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo()
        Get
            Return Cls_Uriage_SearchKeyList
        End Get
        Set(value As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo())
            Cls_Uriage_SearchKeyList = value
        End Set
    End Property

    ''' <summary>
    ''' result="得意先ファイル情報"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property CustomerFileInfo As CYRIBEXDataFile.NSD_DataFileInfo
        Get
            Return Cls_CustomerFileInfo
        End Get
        Set(value As CYRIBEXDataFile.NSD_DataFileInfo)
            Cls_CustomerFileInfo = value
        End Set
    End Property

    ''' <summary>
    ''' result="商品ファイル情報"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property GoodsFileInfo As CYRIBEXDataFile.NSD_DataFileInfo
        Get
            Return Cls_GoodsFileInfo
        End Get
        Set(value As CYRIBEXDataFile.NSD_DataFileInfo)
            Cls_GoodsFileInfo = value
        End Set
    End Property

    ''' <summary>
    ''' 印刷プレビュー開始時のイベント実行(Pic設定実行済みの状態でアプリケーション側に渡す）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub Denpyou_PrintPreview(sender As Object, ByRef e As CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewEventArgs)
        Try
            ' The run entry is chosen by the slip kind set on this instance and the event's
            ' PrintDataNo. PrintPage_Start later reads the same entry to decide how to behave.
            Dim Cls_Denpyou_SubRunInfo As CYRIBEXPrinterInfo.RunInfoEntry = ClsPub_Denpyou_PRunInfo(Me.IntCls_DenpyouKind).Cls_RunInfo(e.PrintDataNo)

            ' A sample check selects the settings-check mode; any other display style selects
            ' preview mode.
            Select Case e.PreviewShowDataStyle
                Case CYRIBEXClass.NSD_PrintPreview_ShowDataStyle.Data_SampleCheck
                    Cls_Denpyou_SubRunInfo.Int_Mode = CYRIBEXPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck
                Case Else
                    Cls_Denpyou_SubRunInfo.Int_Mode = CYRIBEXPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview
            End Select
            Cls_Denpyou_SubRunInfo.Int_DenpyouPictureNo = e.PriviewPictureNo

            ' This local hides the class field of the same name, so the DKind property is not
            ' changed by this method.
            Dim Cls_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
            If Cls_Denpyou_SubRunInfo.Obj_Info Is Nothing = False Then
                Cls_DKind = Cls_Denpyou_SubRunInfo.Obj_Info
            End If

            ' If the run entry has no control info, Cls_DKind is Nothing and this line throws. The
            ' Catch below then ends the method without opening a preview or running the check,
            ' and a setting check reports an error through e.SettingCheckErr.
            Dim Cls_PrintInfo As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo = Cls_DKind.Cls_PrintInfo(e.PrintDataNo)

            '印刷物情報(伝票のレイアウト)をアプリケーション側で使えるように渡す

            Cls_PrintInfo.Cls_PPI = Nothing
            ' A new layout object is made on each call before Copy is given it, so the copy never
            ' lands in an object left from an earlier run.
            Cls_PrintInfo.Cls_PPI = New CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo

            e.PrinterPrintInfo.Copy(Cls_PrintInfo.Cls_PPI)

            Select Case e.PreviewShowDataStyle
                Case CYRIBEXClass.NSD_PrintPreview_ShowDataStyle.Data_SampleCheck
                    Cls_Denpyou_SubRunInfo.Int_Mode = CYRIBEXPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck
                    '**************************************************************************
                    '伝票印刷のプリント設定チェック
                    '**************************************************************************
                    Using hPDocument As New System.Drawing.Printing.PrintDocument
                        ' The handler is the page routine stored in the print info. Print calls it
                        ' synchronously, so the check result is ready as soon as Print returns.
                        AddHandler hPDocument.PrintPage, Cls_PrintInfo.Int_Instance_Event_PrintPage
                        ' StandardPrintController prints without the usual progress dialog, so the
                        ' settings check runs without showing anything on screen.
                        hPDocument.PrintController = New System.Drawing.Printing.StandardPrintController
                        Call ClsPub_DenpyouPrint.SetPDocument(e.PrinterSetting, hPDocument)
                        hPDocument.Print()
                        RemoveHandler hPDocument.PrintPage, Cls_PrintInfo.Int_Instance_Event_PrintPage
                    End Using
                    ' Both values are read from the run entry after the check print, so the page
                    ' handler must write its result there during Print.
                    e.SettingCheckErr = Cls_Denpyou_SubRunInfo.Bln_SettingCheckResultErr
                    e.SettingCheckErrItem = Cls_Denpyou_SubRunInfo.Str_SettingErrItem

                Case Else
                    Cls_Denpyou_SubRunInfo.Int_Mode = CYRIBEXPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview
                    ' Only Data_Input previews real data. Every other style turns the sample flag
                    ' on, and PrintPage_Start hands that flag back to the page routine.
                    Select Case e.PreviewShowDataStyle
                        Case CYRIBEXClass.NSD_PrintPreview_ShowDataStyle.Data_Input
                            Cls_Denpyou_SubRunInfo.Bln_PrintPreviewDataSample = False
                        Case Else
                            Cls_Denpyou_SubRunInfo.Bln_PrintPreviewDataSample = True
                    End Select
                    '***************************************************************
                    '伝票印刷のプリント設定は呼び出しもとが作成したものを1つ使う
                    '***************************************************************
                    Using Flm_PrintPreview As New PrintPreview()
                        ' Uses the system's end key to close the preview.
                        Flm_PrintPreview.CancelKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                        Flm_PrintPreview.Event_PrintPage = Cls_PrintInfo.Int_Instance_Event_PrintPage
                        ' The printer name is passed on only when one is given; otherwise the
                        ' preview form keeps its own default printer.
                        If NSDIsNullOrEmpty(e.PrinterSetting.Str_PrinterName) = False Then
                            Flm_PrintPreview.PrinterName = e.PrinterSetting.Str_PrinterName
                        End If
                        Call SetPDocument(e.PrinterSetting, Flm_PrintPreview.PDocument)
                        ' In this branch the layout becomes the caller's own e.PrinterPrintInfo
                        ' object. The copy made above survives only in the settings-check branch.
                        Cls_PrintInfo.Cls_PPI = e.PrinterPrintInfo
                        Flm_PrintPreview.Title = "印刷プレビュー [" & Cls_PrintInfo.Str_PaperName & "]"
                        ' Modal: this call returns only after the preview is closed, and the Using
                        ' block then disposes the form.
                        Flm_PrintPreview.ShowDialog()
                    End Using
            End Select
        Catch ex As Exception
            ' Any exception during a sample check is reported to the caller as a settings error
            ' through the ByRef event args. Other styles fail silently.
            If e Is Nothing = False AndAlso e.PreviewShowDataStyle = CYRIBEXClass.NSD_PrintPreview_ShowDataStyle.Data_SampleCheck Then
                e.SettingCheckErr = True
            End If
        End Try
    End Sub


    ''' <summary>
    ''' 請求書印刷プレビュー開始時のイベント実行
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Sub Seikyu_PrintPreview(sender As Object, ByRef e As CYRIBEXClass.NSD_PrinterInfo.NSDPrintPreviewEventArgs)
        ' Exceptions are swallowed without any error flag, since this preview has no
        ' settings-check path.
        Try
            '請求書データのProPic情報を取得します。
            Dim Cls_Seikyu_RunInfo As CYRIBEXPrinterInfo.RunInfoEntry = e.PrinterSeikyuLayoutInfo.Cls_RunInfo
            Cls_Seikyu_RunInfo.Int_Mode = CYRIBEXPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview
            Select Case e.PreviewShowDataStyle
                Case CYRIBEXClass.NSD_PrintPreview_ShowDataStyle.Data_Input
                    Cls_Seikyu_RunInfo.Bln_PrintPreviewDataSample = False
                Case Else
                    Cls_Seikyu_RunInfo.Bln_PrintPreviewDataSample = True
            End Select
            Using Flm_PrintPreview As New PrintPreview()
                ' Unlike the slip preview, this one turns on PageCount and sets MaxPageCount to
                ' 20.
                Flm_PrintPreview.PageCount = True
                Flm_PrintPreview.MaxPageCount = 20
                Flm_PrintPreview.CancelKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                Flm_PrintPreview.Event_PrintPage = e.PrinterSeikyuLayoutInfo.Int_Instance_Event_PrintPage
                If NSDIsNullOrEmpty(e.PrinterSetting.Str_PrinterName) = False Then
                    Flm_PrintPreview.PrinterName = e.PrinterSetting.Str_PrinterName
                End If
                Call SetPDocument(e.PrinterSetting, Flm_PrintPreview.PDocument)
                Flm_PrintPreview.Title = "印刷プレビュー [" & e.PrinterSeikyuLayoutInfo.Str_Name & "]"
                Flm_PrintPreview.ShowDialog()
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Public Sub PrintPage_Start(ByVal sender As Object, ByRef e As Drawing.Printing.PrintPageEventArgs, _
         ByRef ClsRef_DKind As Menu.NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByRef BlnRef_NextPrint As Boolean, ByRef BlnRef_UseSampleData As Boolean, _
         ByVal IntVal_DenpyouExclusiveNo As Integer _
    )
        ' Any exception here is swallowed, and printing stops after this page.
        Try
            ' Uses the same run entry that the preview methods configured, indexed by slip kind
            ' and the exclusive number passed in.
            Dim hSubRunInfo As CYRIBEXPrinterInfo.RunInfoEntry = Menu.ClsPub_Denpyou_PRunInfo(IntCls_DenpyouKind).Cls_RunInfo(IntVal_DenpyouExclusiveNo)

            ' The ByRef control info is replaced only when the entry carries one; otherwise the
            ' caller's object is used as given.
            If hSubRunInfo.Obj_Info Is Nothing = False Then
                ClsRef_DKind = DirectCast(hSubRunInfo.Obj_Info, CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
            End If
            Dim Cls_PrintInfo As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo = ClsRef_DKind.Cls_PrintInfo(IntVal_DenpyouExclusiveNo)

            ' Recorded on the control info so code that receives it can tell which entry is
            ' printing.
            ClsRef_DKind.Int_DenpyouExclusiveNo = IntVal_DenpyouExclusiveNo

            ' Called before the flags below are reset, so it still sees the stop and skip values
            ' left by the previous page.
            PrintPreview_Picture(e, Menu.ClsPub_Denpyou_PRunInfo(IntCls_DenpyouKind), ClsRef_DKind)

            ' Every page starts with no next page, real data, and stop and skip cleared, so a
            ' previous page's answer never carries over.
            BlnRef_NextPrint = False
            BlnRef_UseSampleData = False
            BlnCls_PrintStop = False
            BlnCls_PrintSkip = False

            Select Case hSubRunInfo.Int_Mode
                Case CYRIBEXPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrinterPrint
                    '************************************************************************************
                    '実行時の印刷動作
                    '************************************************************************************
                    If Not ClsRef_DKind.Cls_ReadData Is Nothing Then
                        '読み取り読み込みデータがある
                        If ClsRef_DKind.Cls_ReadData.Count > 0 Then
                            ' The page advances once per call here, before any read, so each page
                            ' gets its own number even when the read succeeds at once.
                            If BlnCls_SkipAutoCountPrintPageNo = True Then
                                If IntCls_PrintPageNo >= Integer.MaxValue Then IntCls_PrintPageNo = 0 Else IntCls_PrintPageNo += 1
                            End If
                            ' One args object is shared by every raise in the loop, so stop, skip
                            ' or next-page values set by the handler stay in it until it
                            ' overwrites them.
                            Dim hPrintEventArgs As New NSDPrintEventArgs

                            ' Each pass ends on stop, skip or a successful read; a failed read
                            ' moves to the next page. With no handler attached, ReadOk stays False
                            ' and the loop only counts pages up to the maximum.
                            Do
                                BlnCls_ReadOk = False
                                BlnCls_PrintSkip = False

                                RaiseEvent Event_PrintReadData(Me, hPrintEventArgs)
                                '印刷停止を求められていた場合終了する
                                If hPrintEventArgs.PrintStop = True Then
                                    BlnCls_PrintStop = True
                                    Exit Do
                                End If

                                ' A skip leaves ReadCounter and the page number unchanged.
                                BlnCls_PrintSkip = hPrintEventArgs.PrintSkip
                                If BlnCls_PrintSkip = True Then Exit Do

                                If BlnCls_ReadOk = True Then
                                    IntCls_ReadCounter += 1
                                    Exit Do
                                Else
                                    ' Bounds the loop, e.g. max 3 and page 1 with every read
                                    ' failing: page 2 (end 1), page 3 (end 2), then 3 >= 3 exits.
                                    ' A max of 0 exits on the first failed read.
                                    If IntCls_PrintPageNo >= IntCls_PrintMaxPageNo Then
                                        '２ページ目でその他印刷のカウントアップする内容にあると次に何も無くてもカウントが増える。場合によっては大幅に増える。
                                        Exit Do
                                    End If
                                    IntCls_PrintPageNo += 1
                                    ' Keeps the end page one behind the page now being tried, so
                                    ' it records the last page that was passed over.
                                    If IntCls_PrintPageNo > IntCls_PrintEndPageNo Then
                                        IntCls_PrintEndPageNo = CInt(IntCls_PrintPageNo - 1)
                                    End If

                                End If
                            Loop

                            ' The pattern's own setting is found through the control info's run
                            ' entry, indexed by the same exclusive number and that entry's pattern
                            ' number.
                            Dim TBln_PrintUnitOneData As Boolean = Cls_PrintInfo.Cls_Printer_SettingInfoList(ClsRef_DKind.Cls_RunInfo.Cls_RunInfo(IntVal_DenpyouExclusiveNo).Int_PatternNo).Bln_PrintUnitOneData
                            If BlnCls_CheckPrintUnitOneData = True Then
                                TBln_PrintUnitOneData = BlnCls_PrintUnitOneData
                            End If
                            ' Only when printing is not one unit per page does the handler's
                            ' NextPrint pass to the caller; otherwise the value stays False as
                            ' reset above.
                            If TBln_PrintUnitOneData = False Then
                                BlnRef_NextPrint = hPrintEventArgs.NextPrint
                            End If
                            ' Can happen when the increment before the loop moves past the
                            ' maximum, e.g. max 2 and page 2 become page 3, and no further page is
                            ' asked for.
                            If IntCls_PrintPageNo > IntCls_PrintMaxPageNo Then
                                BlnRef_NextPrint = False
                            End If
                            ' A stop request always wins over the handler's NextPrint.
                            If hPrintEventArgs.PrintStop = True Then
                                BlnRef_NextPrint = False
                            End If
                        End If
                    End If

                Case CYRIBEXPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview
                    ' Returns the sample flag that Denpyou_PrintPreview stored for this entry:
                    ' False only for Data_Input.
                    BlnRef_UseSampleData = Menu.ClsPub_Denpyou_PRunInfo(IntCls_DenpyouKind).Cls_RunInfo(IntVal_DenpyouExclusiveNo).Bln_PrintPreviewDataSample

                Case CYRIBEXPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck
                    ' A settings check always prints with sample data and never raises the read
                    ' event.
                    BlnRef_UseSampleData = True
            End Select

        Catch ex As Exception
            ' On failure the caller gets no next page, and PrintStop reports the stop.
            BlnRef_NextPrint = False
            BlnCls_PrintStop = True

        End Try
    End Sub

#End Region


End Class
