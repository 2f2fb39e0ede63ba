' Holds the state that drives printing and previewing of forms (伝票), and starts each printed page.
' Callers set the form kind, page limits, key list and flags through properties. The preview
' methods take a run-info entry, set its mode (setting check or preview, sample or real data) and
' hand a page handler to a PrintDocument or a PrintPreview form. Each page then enters
' PrintPage_Start, which looks up the mode again. In printer mode it raises Event_PrintReadData
' until a handler reports a read, a skip or a stop, or the page limit is reached, and then decides
' whether another page follows. Handlers answer through the event args and through this object,
' passed as sender, whose ReadOk, page and counter properties are shared between the loop and the
' application.
Option Explicit On
Option Strict On

Imports KanriIn.NSD_DenpyoDataInfo
Imports KanriIn.NSDSystemTableWrite
Imports KanriIn.NSDSystemTable
Imports KanriIn.NSDDataFile

Imports System

Partial Public Class NSDDenpyouPrint
    Implements IDisposable

    ''' <summary> 伝票種別 </summary>
    Private IntCls_DenpyouKind As Integer = 0
    ''' <summary> 伝票種別サブ </summary>
    Private IntCls_DenpyouSubKind As Integer = 0


    ''' <summary> 印刷ページNo </summary>
    Private IntCls_PrintPageNo As Integer = 0
    ''' <summary> 印刷終了ページNo </summary>
    Private IntCls_PrintEndPageNo As Integer = 0
    ''' <summary> 印刷ページ要求数 </summary>
    Private IntCls_PrintMaxPageNo As Integer = 0
    ''' <summary> 控え印刷か </summary>
    Private BlnCls_PrintHikaePage As Boolean = False
    ''' <summary> 次の印刷ページへ進む指示 </summary>
    ''' <remarks>アプリケーション側から設定する</remarks>
    Private BlnCls_PrintNextPage As Boolean = False

    ''' <summary> 現在印刷中のサブ部分スタイル番号 </summary>
    Private IntCls_PrintSubStyleCounter As Integer = 0

    ''' <summary> 読込データカウンタ </summary>
    Private IntCls_ReadCounter As Integer = 0
    ''' <summary> 読込成功 </summary>
    Private BlnCls_ReadOk As Boolean = False

    ''' <summary> 印刷を停止する </summary>
    Private BlnCls_PrintStop As Boolean = False

    ''' <summary> 印刷をスキップする </summary>
    Private BlnCls_PrintSkip As Boolean = False

    ''' <summary> 印刷スタートが押されたか </summary>
    Private BlnCls_PrintStartCheck As Boolean = False

    ''' <summary> ページ数自動カウントをスキップする </summary>
    Private BlnCls_SkipAutoCountPrintPageNo As Boolean = False

    ''' <summary> 伝票再建時のスタイル(基本は売上,入金は操作が異なり使用フラグだけでも立てとく) </summary>
    Private IntCls_DenpyouSaikenStyle As NSD_DENPYOU_SAIKEN_STYLE = NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage


    ''' <summary> 一印刷単位データを作成しているか </summary>
    Private BlnCls_CheckPrintUnitOneData As Boolean = False
    ''' <summary> あらかじめ設定されている一印刷単位データプロパティの情報を使用 </summary>
    Private BlnCls_PrintUnitOneData As Boolean = True

    ''' <summary> 印刷で使用するキー情報(直接設定して使用する) </summary>
    Private Cls_KeysList As System.Collections.ArrayList = Nothing


    ''' <summary> 伝票制御情報 </summary>
    Private Cls_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
    ''' <summary> 伝票種別全体補正情報（入金合計行などの位置補正） </summary>
    Private IntCls_All_Hosei_Y As Integer = 0


    ''' <summary> 入金伝票制御データ </summary>
    Private IntCls_NyuukinDenpyouCount As Integer = 0
    ''' <summary> 入金明細制御データ </summary>
    Private IntCls_NyuukinMeisaiCount As Integer = 0

    ''' <summary> 売上伝票制御データ </summary>
    Private IntCls_UriageDenpyouCount As Integer = 0
    ''' <summary> 売上明細制御データ </summary>
    Private IntCls_UriageMeisaiCount As Integer = 0

    ''' <summary> 印刷済みページ内の差し引き残高 </summary>
    Private IntCls_PrintPageTotalMoney As Integer = 0

    ''' <summary> システムテーブルに書き込む顧客情報 </summary>
    Private Cls_CustomerCommonInfo As NSDSystemTable.NSDTbl_CustomerCommonInfo

    ''' <summary> 新規で作成したシステムテーブル債権データ </summary>
    Private Cls_New_Tbl_Saiken As NSDSystemTable.NSDTbl_Saiken
    ''' <summary> 再建時検索キー情報(入金) </summary>
    Private Cls_Nyuukin_SearchKeyList() As NSD_DATA_SearchKeyInfo = Nothing
    ''' <summary> 再建時検索キー情報(売上) </summary>
    Private Cls_Uriage_SearchKeyList() As NSD_DATA_SearchKeyInfo = Nothing
    ''' <summary> 印刷時売上データのキーとなる顧客ファイル </summary>
    Private Cls_CustomerFileInfo As NSDDataFile.NSD_DataFileInfo = Nothing
    ''' <summary> 印刷時商品検索ファイル </summary>
    Private Cls_GoodsFileInfo As NSDDataFile.NSD_DataFileInfo = Nothing

    ''' <summary> 入金伝票一枚の中に入れる合計表示行数 </summary>
    Private IntCls_Nyuukin_TotalLineCount As Integer = 0

    ''' <summary> 現在の入金合計行を印刷するか </summary>
    ''' <remarks>入出金モード専用。アプリケーション側から設定する</remarks>
    Private BlnCls_PrintNyuukinTotalLine As Boolean = False

    '===================================================
    '三モジュール改造用
    '===================================================
    ''' <summary>データ読込中処理イベント</summary>
    ''' <remarks>
    ''' ・機能説明：データ読込中を行う処理を行う<br></br>
    ''' </remarks>
    Public Event Event_PrintReadData As E_PrintReadData

    ''' <summary>
    ''' 少なくともコンストラクターで初期化するもの以外はここで初期化しておく
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()


        ' Page numbering starts at 0. PrintPage_Start advances it by one per page only when
        ' SkipAutoCountPrintPageNo is True, and again in the read loop for each read that finds no
        ' data.
        Try
            'ページ数を初期化
            IntCls_PrintPageNo = 0
        Catch ex As System.Exception

        End Try
    End Sub
    ''' <summary> </summary>
    ''' <remarks>
    ''' 1.機能説明<br></br>
    ''' このオブジェクトが使用するマネージドリソースを開放
    ''' <br></br>
    ''' 2.備考<br></br>
    ''' Dispose処理
    ''' </remarks>
    Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Only the key list is released here; every other object field keeps its reference.
        Try
            If Cls_KeysList Is Nothing = False Then
                ' Clear empties the list object itself. The KeysList setter stores the caller's
                ' ArrayList reference, not a copy, so a caller still holding that list finds it
                ' empty after Dispose.
                Cls_KeysList.Clear()

                ' Once the reference is dropped, a second Dispose call skips this block because
                ' the Nothing check fails.
                Cls_KeysList = Nothing
            End If


        Catch ex As System.Exception
            '処理なし
        End Try
    End Sub

    ''' <summary>
    ''' 印刷中の伝票種類（意味：ClsPub_DenpyouKind）
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;種類番号を取得及び設定します。　備考；なし</remarks>
    Public Property DenpyouKind() As Integer
        Get
            ' DenpyouKind is the first index into Mdl_SystemMain.ClsPub_Denpyou_PRunInfo in
            ' Denpyou_PrintPreview and PrintPage_Start, so it must name a valid entry before
            ' either runs. A value out of range throws inside their Try blocks, which ends the
            ' preview or stops printing.
            Return IntCls_DenpyouKind
        End Get
        Set(ByVal Value As Integer)
            IntCls_DenpyouKind = Value
        End Set
    End Property
    ''' <summary>
    ''' 印刷中の伝票種類サブ
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;サブ種類番号を取得及び設定します。　備考；なし</remarks>
    Public Property DenpyouSubKind() As Integer
        Get
            Return IntCls_DenpyouSubKind
        End Get
        Set(ByVal Value As Integer)
            IntCls_DenpyouSubKind = Value
        End Set
    End Property

    ''' <summary>
    ''' 印刷ページNo
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;印刷中のページ番号を取得及び設定します。　備考；なし</remarks>
    Public Property PrintPageNo() As Integer
        Get
            ' PrintPage_Start raises this by one before reading when SkipAutoCountPrintPageNo is
            ' True, wraps it to 0 at Integer.MaxValue, and raises it again for each empty read
            ' until PrintMaxPageNo is reached.
            Return IntCls_PrintPageNo
        End Get
        Set(ByVal Value As Integer)
            IntCls_PrintPageNo = Value
        End Set
    End Property

    ''' <summary>
    ''' 印刷終了ページNo
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;印刷終了ページ番号を取得及び設定します。　備考；なし</remarks>
    Public Property PrintEndPageNo() As Integer
        Get
            ' Whenever an empty read pushes PrintPageNo above this value, PrintPage_Start sets it
            ' to one less than the new page number, so it trails the page number after empty
            ' pages.
            Return IntCls_PrintEndPageNo
        End Get
        Set(ByVal Value As Integer)
            IntCls_PrintEndPageNo = Value
        End Set
    End Property

    ''' <summary>
    ''' 印刷ページ要求数
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;印刷ページ要求数を取得及び設定します。　備考；なし</remarks>
    Public Property PrintMaxPageNo() As Integer
        Get
            ' Upper bound for the read loop. Empty reads stop advancing pages once PrintPageNo
            ' reaches it, and a page number above it clears the continue flag. With 0 here and
            ' page 0, the loop ends after the first empty read.
            Return IntCls_PrintMaxPageNo
        End Get
        Set(ByVal Value As Integer)
            IntCls_PrintMaxPageNo = Value
        End Set
    End Property


    ''' <summary>
    ''' ページ数自動カウントスキップ(意味：SkipAutoCountPrintPageNo)
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;ページ数自動カウントのスキップフラグを取得及び設定します。　備考；なし</remarks>
    Public Property SkipAutoCountPrintPageNo() As Boolean
        Get
            ' PrintPage_Start adds one to PrintPageNo before reading only when this is True; when
            ' it is False the page number is not changed at that point.
            Return BlnCls_SkipAutoCountPrintPageNo
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_SkipAutoCountPrintPageNo = Value
        End Set
    End Property

    ''' <summary>
    ''' 控え印刷（意味：ClsPub_PrintHikaePage）
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;控え印刷制御フラグを取得及び設定します。　備考；なし</remarks>
    Public Property PrintHikaePage() As Boolean
        Get
            Return BlnCls_PrintHikaePage
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_PrintHikaePage = Value
        End Set
    End Property


    ''' <summary>
    ''' 次頁印刷（意味：ClsPub_PrintNextPage）
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;次頁印刷フラグを取得及び設定します。　備考；なし</remarks>
    Public Property PrintNextPage() As Boolean
        Get
            Return BlnCls_PrintNextPage
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_PrintNextPage = Value
        End Set
    End Property


    ''' <summary>
    ''' 印刷中のサブ部分スタイルカウンター（意味：ClsPub_PrintSubStyleCounter）
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;サブ部分印刷時にサブパターンの再呼び出し位置を特定するためのカウンタを取得及び設定します。　備考；なし</remarks>
    Public Property PrintSubStyleCounter() As Integer
        Get
            Return IntCls_PrintSubStyleCounter
        End Get
        Set(ByVal Value As Integer)
            IntCls_PrintSubStyleCounter = Value
        End Set
    End Property


    ''' <summary>
    ''' 一枚印刷したときのデータカウンタ（意味：ClsPub_ReadCounter）
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;データを使用し終わったときのデータ位置保持用に使用するデータカウンタを取得及び設定します。　備考；印刷をするために読み込まれたが印刷に至らなかったデータカウンタを常時記憶する、印刷し終わったデータ以降のデータを印刷するためのもの</remarks>
    Public Property ReadCounter() As Integer
        Get
            ' PrintPage_Start adds one for each successful read. Nothing in this class resets it,
            ' so a value set by the caller carries across pages and runs.
            Return IntCls_ReadCounter
        End Get
        Set(ByVal Value As Integer)
            IntCls_ReadCounter = Value
        End Set
    End Property

    ''' <summary>
    ''' データ読込成功（意味：ClsPub_ReadOk）
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;データ読込処理時に読込ができたかを示すフラグを取得及び設定します。　備考；なし</remarks>
    Public Property ReadOk() As Boolean
        Get
            ' PrintPage_Start sets this False before each Event_PrintReadData and counts a read
            ' only if it is True afterward, so a handler must set it on the sender.
            Return BlnCls_ReadOk
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_ReadOk = Value
        End Set
    End Property


    ''' <summary>
    ''' 印刷停止（意味：ClsPub_PrintStop)
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;データ読込処理時に印刷を一時的に停止するフラグを取得及び設定します。　備考；なし</remarks>
    Public Property PrintStop() As Boolean
        Get
            ' Cleared at the start of every PrintPage_Start call. It is then set True when the
            ' handler's event args ask for a stop or when that method throws, so reading it after
            ' a page tells whether printing halted.
            Return BlnCls_PrintStop
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_PrintStop = Value
        End Set
    End Property

    ''' <summary>
    ''' 印刷スキップ（意味：ClsPub_PrintSkip)
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;データ読込処理時に次の印刷処理を一時的にスキップするフラグを取得及び設定します。　備考；なし</remarks>
    Public Property PrintSkip() As Boolean
        Get
            ' In PrintPage_Start this is cleared before each raise and then copied from the event
            ' args, so a value a handler sets on this property during the raise is replaced.
            Return BlnCls_PrintSkip
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_PrintSkip = Value
        End Set
    End Property


    ''' <summary> 参照伝票情報 </summary>
    ''' <remarks>
    ''' 機能：参照伝票情報を取得・設定する<br></br>
    ''' 備考：Nothingの場合、その他の伝票情報が取得できる<br></br>   
    ''' </remarks>
    Public Property DKind() As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Get
            Return Cls_DKind
        End Get
        Set(ByVal value As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
            Cls_DKind = value
        End Set
    End Property

    ''' <summary> 印刷キー情報 </summary>
    ''' <remarks>
    ''' 機能：印刷の種類を特定するキー情報を保持する<br></br>
    ''' 備考：<br></br>   
    ''' NSD_KeysInfoのSort番号を印刷の種類として利用する<br></br>
    ''' </remarks>
    Public Property KeysList() As System.Collections.ArrayList
        Get
            Return Cls_KeysList
        End Get
        Set(ByVal value As System.Collections.ArrayList)
            Cls_KeysList = value
        End Set
    End Property

    ''' <summary> 伝票内容に合わせて、一印刷単位かの判別を行うかを示すフラグ </summary>
    ''' <remarks>
    ''' 機能：伝票内容に合わせて、一印刷単位かの判別を行うかを示すフラグを保持する<br></br>
    ''' 備考：<br></br>   
    ''' ClsIn_CheckPrintUnitOneDataがFalseの場合は、StrErr_PrintUnitOneDataの情報を返す<br></br>
    ''' </remarks>
    Public Property CheckPrintUnitOneData() As Boolean
        Get
            ' When True, PrintPage_Start ignores the layout's Bln_PrintUnitOneData for the current
            ' pattern and uses PrintUnitOneData instead; when False, the layout setting decides.
            Return BlnCls_CheckPrintUnitOneData
        End Get
        Set(ByVal value As Boolean)
            BlnCls_CheckPrintUnitOneData = value
        End Set
    End Property

    ''' <summary> 一印刷単位（伝票単位印刷）を示すフラグ </summary>
    ''' <remarks>
    ''' 機能：伝票内容に合わせられており、一印刷単位（伝票単位印刷）で印刷を行うかをを示すフラグを取得する<br></br>
    ''' 備考：CheckPrintUnitOneDataがTrueの場合は、判別した結果の情報を保持する<br></br>   
    ''' CheckPrintUnitOneDataがFalseの場合は、このプロパティに設定された値が有効となる<br></br>
    ''' </remarks>
    Public Property PrintUnitOneData() As Boolean
        Get
            ' Read by PrintPage_Start only when CheckPrintUnitOneData is True. True there keeps
            ' the handler's NextPrint from being passed back, so printing ends after the page.
            Return BlnCls_PrintUnitOneData
        End Get
        Set(ByVal value As Boolean)
            BlnCls_PrintUnitOneData = value
        End Set
    End Property


    ''' <summary> 全体補正情報（入金合計行などの位置補正） </summary>
    ''' <remarks>
    ''' 機能：入金合計行などの位置補正を行う<br></br>
    ''' 備考：<br></br>   
    ''' </remarks>
    Public Property AllHoseiY() As Integer
        Get
            Return IntCls_All_Hosei_Y
        End Get
        Set(ByVal value As Integer)
            IntCls_All_Hosei_Y = value
        End Set
    End Property
    ''' <summary>
    ''' 印刷スタートチェック（意味：ClsPub_PrintStartCheck）
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;印刷開始時に表示されるダイアログでスタートが押されたかを示すフラグを取得及び設定します。　備考；なし</remarks>
    Public Property PrintStartCheck() As Boolean
        Get
            Return BlnCls_PrintStartCheck
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_PrintStartCheck = Value
        End Set
    End Property
    ''' <summary>
    ''' 入金伝票数（意味：ClsPub_Cls_Uri_Nyu_Den.Cls_NyuukinMainInfo.Count）
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;入金伝票制御データ数を返します。　備考；なし</remarks>
    Public Property NyuukinDenpyouCount() As Integer
        Get
            Return IntCls_NyuukinDenpyouCount
        End Get
        Set(ByVal value As Integer)
            IntCls_NyuukinDenpyouCount = value
        End Set
    End Property

    ''' <summary>
    ''' 入金明細数（意味：ClsPub_NyuukinMeisaiCount）
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;入金明細制御データ数を返します。　備考；入金明細制御データとは,分割された入金伝票の集合体（結合された明細扱い）</remarks>
    Public Property NyuukinMeisaiCount() As Integer
        Get
            Return IntCls_NyuukinMeisaiCount
        End Get
        Set(ByVal value As Integer)
            IntCls_NyuukinMeisaiCount = value
        End Set
    End Property

    ''' <summary>
    ''' 売上伝票数（意味：ClsPub_Cls_Uri_Nyu_Den.Cls_UriageMainInfo.Count）
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;売上伝票制御データ数を返します。　備考；なし</remarks>
    Public Property UriageDenpyouCount() As Integer
        Get
            Return IntCls_UriageDenpyouCount
        End Get
        Set(ByVal value As Integer)
            IntCls_UriageDenpyouCount = value
        End Set
    End Property

    ''' <summary>
    ''' 売上明細数（意味：ClsPub_UriageMeisaiCount）
    ''' </summary>
    ''' <value>値</value>
    ''' <remarks>機能;売上明細制御データ数を返します。　備考；売上明細制御データとは,分割された売上伝票の集合体（結合された明細扱い）</remarks>
    Public Property UriageMeisaiCount() As Integer
        Get
            Return IntCls_UriageMeisaiCount
        End Get
        Set(ByVal value As Integer)
            IntCls_UriageMeisaiCount = value
        End Set
    End Property


    ''' <summary>
    ''' システムテーブルに書き込む顧客情報
    ''' </summary>
    ''' <value>システムテーブルに書き込む顧客情報</value>
    ''' <remarks>
    ''' 機能：システムテーブルに書き込む顧客情報を設定するために使用する
    ''' </remarks>
    Public Property CustomerCommonInfo() As NSDSystemTable.NSDTbl_CustomerCommonInfo
        Get
            Return Cls_CustomerCommonInfo
        End Get
        Set(ByVal value As NSDSystemTable.NSDTbl_CustomerCommonInfo)
            Cls_CustomerCommonInfo = value
        End Set
    End Property

    ''' <summary>
    ''' 新しく作成したシステムテーブル債権ファイル情報
    ''' </summary>
    ''' <value>債権ファイル</value>
    ''' <remarks>
    ''' 機能：新しく作成した債権ファイル情報を設定するために使用する<br></br>
    ''' 備考：入金データを使用した一時的な債権データも含む<br></br>
    ''' </remarks>
    Public Property NewTblSaiken() As NSDSystemTable.NSDTbl_Saiken
        Get
            Return Cls_New_Tbl_Saiken
        End Get
        Set(ByVal value As NSDSystemTable.NSDTbl_Saiken)
            Cls_New_Tbl_Saiken = value
        End Set
    End Property


    ''' <summary>
    ''' 再建時に入金データから検索するキー情報を設定するために使用する（検索キー作成処理用）
    ''' </summary>
    ''' <value>再建時検索キー情報（入金）</value>
    ''' <remarks>
    ''' 機能：再建時に入金データから検索するキー情報を設定するために使用する<br></br>
    ''' 備考：検索キー作成処理用。<br></br>
    ''' </remarks>
    Public Property Nyuukin_SearchKeyList() As NSD_DATA_SearchKeyInfo()
        Get
            Return Cls_Nyuukin_SearchKeyList
        End Get
        Set(ByVal value As NSD_DATA_SearchKeyInfo())
            Cls_Nyuukin_SearchKeyList = value
        End Set
    End Property


    ''' <summary> 入金伝票一枚の中に入れる合計表示行数 </summary>
    ''' <remarks>
    ''' 機能：入金伝票一枚の中に入れる合計表示行数を返す<br></br>
    ''' 備考：0は使用しないことと設定<br></br>
    ''' </remarks>
    Public Property NyuukinTotalLineCount() As Integer
        Get
            Return IntCls_Nyuukin_TotalLineCount
        End Get
        Set(ByVal value As Integer)
            IntCls_Nyuukin_TotalLineCount = value
        End Set
    End Property

    ''' <summary> 入金伝票でも現在の指定データ番号の時は合計を印刷するか </summary>
    ''' <remarks>
    ''' 機能：入金伝票でも現在の指定データ番号の時は合計を印刷しなかった場合、<br></br>
    '''       真にする<br></br>
    ''' 備考：入出金モード専用<br></br>
    ''' </remarks>
    Public Property PrintNyuukinTotalLine() As Boolean
        Get
            Return BlnCls_PrintNyuukinTotalLine
        End Get
        Set(ByVal value As Boolean)
            BlnCls_PrintNyuukinTotalLine = value
        End Set
    End Property


    ''' <summary>
    ''' 再建時に売上データから検索するキー情報を設定するために使用する（検索キー作成処理用）
    ''' </summary>
    ''' <value>再建時検索キー情報（売上）</value>
    ''' <remarks>
    ''' 機能：再建時に売上データから検索するキー情報を設定するために使用する<br></br>
    ''' 備考：検索キー作成処理用。<br></br>
    ''' </remarks>
    Public Property Uriage_SearchKeyList() As NSD_DATA_SearchKeyInfo()
        Get
            Return Cls_Uriage_SearchKeyList
        End Get
        Set(ByVal value As NSD_DATA_SearchKeyInfo())
            Cls_Uriage_SearchKeyList = value
        End Set
    End Property


    ''' <summary>
    ''' 印刷時売上データのキーとなる顧客ファイル
    ''' </summary>
    ''' <value>顧客ファイル</value>
    ''' <remarks>
    ''' 機能：顧客ファイルを設定する<br></br>
    ''' </remarks>
    Public Property CustomerFileInfo() As NSDDataFile.NSD_DataFileInfo
        Get
            Return Cls_CustomerFileInfo
        End Get
        Set(ByVal value As NSDDataFile.NSD_DataFileInfo)
            Cls_CustomerFileInfo = value
        End Set
    End Property


    ''' <summary>
    ''' 印刷時売上データから商品情報を検索するための検索ファイル
    ''' </summary>
    ''' <value>商品検索ファイル</value>
    ''' <remarks>
    ''' 機能：商品情報を検索するためのファイルを設定するために使用する<br></br>
    ''' </remarks>
    Public Property GoodsFileInfo() As NSDDataFile.NSD_DataFileInfo
        Get
            Return Cls_GoodsFileInfo
        End Get
        Set(ByVal value As NSDDataFile.NSD_DataFileInfo)
            Cls_GoodsFileInfo = value
        End Set
    End Property

    ''' <summary>
    ''' 伝票プレビュー用にプリントプレビューフォームを表示する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e">ClsPrintInfo:印刷情報<br></br>
    '''                 ClsPrinterPrintInfo:印刷用設定レイアウト情報<br></br>
    '''                 IntPrintDataNo:データNo　（プレビュー表示で使われるNoを直接連動）<br></br>
    '''                 IntPriviewPictureNo:取得する画像の情報</param>
    ''' <remarks></remarks>
    Public Sub Denpyou_PrintPreview(ByVal sender As Object, ByRef e As NSDClass.NSD_PrinterInfo.NSDPrintPreviewEventArgs)

        ' Any exception ends the preview without a message, and e is left as far as it got;
        ' in a setting check e.SettingCheckErr is set.
        Try
            Dim ClsProcDKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
            Dim RunInfo As NSDPrinterInfo.RunInfoEntry

            ' The entry is chosen by DenpyouKind and e.PrintDataNo, and the same number later
            ' selects the print info. An index outside either list throws and lands in the Catch.
            RunInfo = Mdl_SystemMain.ClsPub_Denpyou_PRunInfo(Me.IntCls_DenpyouKind).Cls_RunInfo(e.PrintDataNo)

            '***************************************************
            '設定チェックかその他
            '***************************************************
            Select Case e.PreviewShowDataStyle
                ' Data_SampleCheck selects setting-check mode and any other style selects preview
                ' mode. The mode is stored in the shared run-info entry, where PrintPage_Start
                ' looks it up by form kind and exclusive number.
                Case NSDClass.NSD_PrintPreview_ShowDataStyle.Data_SampleCheck
                    '設定チェック
                    With RunInfo : .Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck : End With

                Case Else
                    '基本はプレビュー表示
                    With RunInfo : .Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview : End With
            End Select

            ' The requested picture number reaches the page code through the run-info entry rather
            ' than as an argument.
            RunInfo.Int_DenpyouPictureNo = e.PriviewPictureNo

            '***************************************************
            '印刷や設定チェックなどで必要な情報をRunInfoから取得
            '***************************************************

            ClsProcDKind = Nothing
            ' DirectCast throws InvalidCastException for an object of another type. If Obj_Info is
            ' Nothing, ClsProcDKind stays Nothing and the next lookup throws. Both cases end in
            ' the Catch.
            If RunInfo.Obj_Info Is Nothing = False Then
                ClsProcDKind = DirectCast(RunInfo.Obj_Info, NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
            End If

            Dim ClsPrintInfo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
            ClsPrintInfo = ClsProcDKind.Cls_PrintInfo(e.PrintDataNo)

            '***************************************************
            '印刷用設定レイアウト情報の決定
            '***************************************************
            ClsPrintInfo.Cls_PPI = Nothing
            ' A new layout object is created for this print info and passed to
            ' e.PrinterPrintInfo.Copy. The preview branch later replaces it with
            ' e.PrinterPrintInfo itself, so only the setting check uses this separate object.
            ClsPrintInfo.Cls_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
            e.PrinterPrintInfo.Copy(ClsPrintInfo.Cls_PPI)


            '***************************************************
            ' プレビュー表示
            '***************************************************
            Select Case e.PreviewShowDataStyle
                Case NSDClass.NSD_PrintPreview_ShowDataStyle.Data_SampleCheck
                    '***************************************************
                    ' 設定チェック
                    '***************************************************
                    ' 設定チェックの場合、ここで値を設定せず、印刷時に値を入れる
                    With RunInfo : .Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck : End With
                    ' The setting check prints once through a PrintDocument instead of the preview
                    ' form. StandardPrintController sends pages without the status dialog, and
                    ' Using disposes the document afterward.
                    Using PrintD As New System.Drawing.Printing.PrintDocument()
                        ' The handler is attached before Print and removed after it, so it is
                        ' wired to this document only while the check runs.
                        AddHandler PrintD.PrintPage, AddressOf ClsPrintInfo.Int_Instance_Event_PrintPage
                        PrintD.PrintController = New System.Drawing.Printing.StandardPrintController
                        ' Page settings go through the shared Mdl_SystemMain.ClsPub_DenpyouPrint
                        ' instance here, while the preview branch calls this object's own
                        ' SetPDocument.
                        Mdl_SystemMain.ClsPub_DenpyouPrint.SetPDocument(e.PrinterSetting, PrintD)

                        ' Print raises PrintPage synchronously, once per page, and returns only
                        ' when no more pages are requested.
                        PrintD.Print()

                        RemoveHandler PrintD.PrintPage, AddressOf ClsPrintInfo.Int_Instance_Event_PrintPage
                    End Using
                    ' The page handler has finished by now, so the check result and the failing
                    ' item it left in the run-info entry are copied back to the caller through e.
                    e.SettingCheckErr = RunInfo.Bln_SettingCheckResultErr
                    e.SettingCheckErrItem = RunInfo.Str_SettingErrItem
                Case Else
                    '***************************************************
                    ' 基本プレビュー表示
                    '***************************************************
                    With RunInfo : .Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview : End With

                    Select Case e.PreviewShowDataStyle
                        ' Only Data_Input previews real input; every other style previews sample
                        ' data. PrintPage_Start hands this flag back as BlnRef_UseSampleData in
                        ' preview mode.
                        Case NSDClass.NSD_PrintPreview_ShowDataStyle.Data_Input
                            RunInfo.Bln_PrintPreviewDataSample = False
                        Case Else
                            RunInfo.Bln_PrintPreviewDataSample = True
                    End Select

                    Using PrintP As New PrintPreview
                        ' The preview's cancel key comes from the system key settings.
                        PrintP.CancelKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                        PrintP.Event_PrintPage = AddressOf ClsPrintInfo.Int_Instance_Event_PrintPage

                        ' An empty or missing printer name leaves the preview form on its default
                        ' printer.
                        If Mdl_Common.NSDIsNullOrEmpty(e.PrinterSetting.Str_PrinterName) = False Then
                            '印刷設定が存在するとき、設定されているプリンタに変更する
                            PrintP.PrinterName = e.PrinterSetting.Str_PrinterName
                        End If
                        SetPDocument(e.PrinterSetting, PrintP.PDocument)

                        ' For preview, the print info is given e.PrinterPrintInfo in place of the
                        ' separate layout object created above.
                        ClsPrintInfo.Cls_PPI = e.PrinterPrintInfo
                        PrintP.Title = "印刷プレビュー [" + ClsPrintInfo.Str_PaperName + "]"
                        ' ShowDialog blocks until the form closes, so Using disposes it only after
                        ' the preview ends.
                        PrintP.ShowDialog()
                    End Using
            End Select

        Catch ex As System.Exception
            ' e is checked for Nothing before a failed setting check is marked. An error during a
            ' normal preview is dropped without any flag.
            If e Is Nothing = False AndAlso e.PreviewShowDataStyle = NSDClass.NSD_PrintPreview_ShowDataStyle.Data_SampleCheck Then
                e.SettingCheckErr = True
            End If
        End Try

    End Sub


    ''' <summary>
    ''' 伝票プレビュー用にプリントプレビューフォームを表示する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e">印刷に関する各情報をレイアウト番号毎に取得することを可能にしている</param>
    ''' <remarks></remarks>
    Public Sub Seikyu_PrintPreview(ByVal sender As Object, ByRef e As NSDClass.NSD_PrinterInfo.NSDPrintPreviewEventArgs)

        Try

            Dim RunInfo As NSDPrinterInfo.RunInfoEntry
            ' Here the run-info entry comes from the layout info carried in e, so DenpyouKind and
            ' the shared run-info table play no part. A missing layout info throws and is
            ' swallowed by the Catch.
            RunInfo = e.PrinterSeikyuLayoutInfo.Cls_RunInfo

            '***************************************************
            '設定チェックかその他
            '***************************************************
            RunInfo.Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview

            ' The mode is always preview in this method; Data_Input previews real data and every
            ' other style previews sample data.
            Select Case e.PreviewShowDataStyle
                Case NSDClass.NSD_PrintPreview_ShowDataStyle.Data_Input
                    RunInfo.Bln_PrintPreviewDataSample = False
                Case Else
                    RunInfo.Bln_PrintPreviewDataSample = True
            End Select


            Using PrintP As New PrintPreview
                ' Page counting is switched on with MaxPageCount 20, which the form preview in
                ' Denpyou_PrintPreview does not set.
                PrintP.PageCount = True
                PrintP.MaxPageCount = 20
                PrintP.CancelKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                ' The page handler comes straight from the layout info rather than from a print
                ' info looked up by index.
                PrintP.Event_PrintPage = e.PrinterSeikyuLayoutInfo.Int_Instance_Event_PrintPage

                If Mdl_Common.NSDIsNullOrEmpty(e.PrinterSetting.Str_PrinterName) = False Then
                    '印刷設定が存在するとき、設定されているプリンタに変更する
                    PrintP.PrinterName = e.PrinterSetting.Str_PrinterName
                End If
                SetPDocument(e.PrinterSetting, PrintP.PDocument)

                PrintP.Title = "印刷プレビュー [" + e.PrinterSeikyuLayoutInfo.Str_Name + "]"
                PrintP.ShowDialog()
            End Using

        Catch ex As System.Exception

        End Try

    End Sub


    ''' <summary>
    ''' 印刷ページ処理開始
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <param name="ClsRef_DKind">伝票制御情報　</param>
    ''' <param name="BlnRef_NextPrint">印刷継続指示</param>
    ''' <param name="BlnRef_UseSampleData">プレビュー時サンプルデータを使用するフラグ</param>
    ''' <param name="IntVal_DenpyouExclusiveNo">伝票排他No</param>
    ''' <remarks></remarks>
    Public Sub PrintPage_Start(ByVal sender As Object, ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByRef BlnRef_NextPrint As Boolean, ByRef BlnRef_UseSampleData As Boolean, ByVal IntVal_DenpyouExclusiveNo As Integer)
        Try
            '***************************************************
            '通常印刷
            '***************************************************
            Dim RunInfo As NSDPrinterInfo.RunInfoEntry
            ' The entry is chosen by DenpyouKind and the exclusive number, the same pair
            ' Denpyou_PrintPreview uses with PrintDataNo. Its Int_Mode decides which branch below
            ' runs.
            RunInfo = Mdl_SystemMain.ClsPub_Denpyou_PRunInfo(IntCls_DenpyouKind).Cls_RunInfo(IntVal_DenpyouExclusiveNo)

            '印刷用にコピー（不要）
            If RunInfo.Obj_Info Is Nothing = False Then
                ' When the entry carries form control info, it replaces the caller's ClsRef_DKind,
                ' and because the parameter is ByRef the caller gets that object back. When
                ' Obj_Info is Nothing, the caller's value is used as is.
                ClsRef_DKind = CType(RunInfo.Obj_Info, NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
            End If


            Dim Cls_PrintInfo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
            ' If ClsRef_DKind is still Nothing here, this throws and the Catch stops printing.
            Cls_PrintInfo = ClsRef_DKind.Cls_PrintInfo(IntVal_DenpyouExclusiveNo)


            '印刷する制御データパターンは記憶として保持
            '同じデータだけで動作する時は設定
            ClsRef_DKind.Int_DenpyouExclusiveNo = IntVal_DenpyouExclusiveNo


            ' The picture step runs for every mode, before the mode is examined and before any
            ' data is read.
            PrintPreview_Picture(e, Mdl_SystemMain.ClsPub_Denpyou_PRunInfo(IntCls_DenpyouKind), ClsRef_DKind)


            ' Both outputs start False, so any path that returns without setting them ends
            ' printing after this page and uses real data.
            BlnRef_NextPrint = False
            BlnRef_UseSampleData = False

            ' Stop and skip apply to one page; clearing them here keeps a stop from an earlier
            ' page from carrying over.
            BlnCls_PrintStop = False
            BlnCls_PrintSkip = False

            ' Printer mode runs the read loop, preview mode returns the stored sample-data flag,
            ' and setting-check mode always uses sample data.
            Select Case RunInfo.Int_Mode
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrinterPrint

                    If ClsRef_DKind.Cls_ReadData Is Nothing = False Then

                        ' With no read data nothing is raised and BlnRef_NextPrint stays False, so
                        ' printing ends after this page.
                        If ClsRef_DKind.Cls_ReadData.Count > 0 Then
                            ' For example, with SkipAutoCountPrintPageNo True and PrintPageNo 3,
                            ' the page becomes 4 before any read. At Integer.MaxValue it wraps to
                            ' 0 instead of adding one, which would overflow.
                            If BlnCls_SkipAutoCountPrintPageNo = False Then
                                'ページ数自動カウントのスキップ指定がない場合、ここでは加算しない
                            ElseIf IntCls_PrintPageNo >= Integer.MaxValue Then
                                'ページ数の最大値だった時（負の数を表したときなどを考慮しなんらかの対応をはかること）
                                IntCls_PrintPageNo = 0
                            Else
                                'ページ数を設定
                                IntCls_PrintPageNo += 1
                            End If

                            ' One args object serves every pass of the loop, so values a handler
                            ' set on an earlier pass remain until a handler changes them.
                            Dim PEvtArgs As New NSDPrintEventArgs

                            Do
                                'データ読み込み中処理を行う
                                BlnCls_ReadOk = False
                                BlnCls_PrintSkip = False
                                ' With no handler attached, RaiseEvent does nothing and ReadOk
                                ' stays False, so the loop only advances pages until
                                ' PrintMaxPageNo and then exits.
                                RaiseEvent Event_PrintReadData(Me, PEvtArgs)

                                ' A stop ends the loop at once, without touching the page number
                                ' or the read counter.
                                If PEvtArgs.PrintStop Then
                                    BlnCls_PrintStop = True
                                    Exit Do
                                End If

                                ' Skip is taken from the args, so the PrintSkip property shows the
                                ' handler's choice for this pass.
                                BlnCls_PrintSkip = PEvtArgs.PrintSkip

                                If BlnCls_PrintSkip Then
                                    Exit Do
                                End If

                                ' Success is judged by this object's ReadOk, set by a handler
                                ' through the sender. Each success adds one to ReadCounter and
                                ' ends the loop, so a call reads at most one record.
                                If BlnCls_ReadOk Then
                                    IntCls_ReadCounter += 1
                                    Exit Do
                                Else
                                    'データがない場合はページも折り返す
                                    If IntCls_PrintPageNo >= IntCls_PrintMaxPageNo Then
                                        ' Reaching the page limit ends the loop even though
                                        ' nothing was read.
                                        Exit Do
                                    Else
                                        ' For example, with PrintPageNo 1 and PrintMaxPageNo 3,
                                        ' two empty reads move the page to 2 and then 3, and the
                                        ' third empty read exits at the limit.
                                        IntCls_PrintPageNo += 1

                                        ' For example, with PrintEndPageNo 1, as the page moves to
                                        ' 2 and then 3 the end page becomes 1 and then 2.
                                        If IntCls_PrintPageNo > IntCls_PrintEndPageNo Then
                                            IntCls_PrintEndPageNo = IntCls_PrintPageNo - 1
                                        End If

                                    End If

                                End If

                            Loop

                            Dim BlnCls_UnitOneData As Boolean

                            ' The unit-one setting is read from the printer setting list using the
                            ' pattern number in ClsRef_DKind's own run-info list, not the entry
                            ' fetched at the start. An index outside the list throws and stops
                            ' printing.
                            BlnCls_UnitOneData = Cls_PrintInfo.Cls_Printer_SettingInfoList(ClsRef_DKind.Cls_RunInfo.Cls_RunInfo(IntVal_DenpyouExclusiveNo).Int_PatternNo).Bln_PrintUnitOneData

                            If BlnCls_CheckPrintUnitOneData Then
                                BlnCls_UnitOneData = BlnCls_PrintUnitOneData
                            End If

                            '一枚伝票なら印刷の継続は無効にする
                            If BlnCls_UnitOneData = False Then

                                ' Only forms printed across several pages take the handler's
                                ' NextPrint; for a unit-one form it stays False and printing ends
                                ' after this page.
                                BlnRef_NextPrint = PEvtArgs.NextPrint

                            End If

                            ' A page equal to the limit keeps NextPrint, and only a page above it
                            ' clears it. With limit 5, page 5 may continue but page 6 cannot,
                            ' which happens when the automatic increment passes the limit.
                            If IntCls_PrintPageNo > IntCls_PrintMaxPageNo Then
                                BlnRef_NextPrint = False
                            End If

                            ' A stop from the handler overrides NextPrint even when the form
                            ' allows continuation.
                            If PEvtArgs.PrintStop Then
                                BlnRef_NextPrint = False
                            End If
                        Else
                            'データがPrintHeadが呼ばれた時点で取得できない場合は触っても何もない
                        End If
                    Else
                        'データがPrintHeadが呼ばれた時点で取得できない場合は触っても何もない
                    End If

                    Exit Sub

                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview
                    ' Returns the flag Denpyou_PrintPreview stored on this entry, which is False
                    ' only for Data_Input.
                    BlnRef_UseSampleData = ClsPub_Denpyou_PRunInfo(IntCls_DenpyouKind).Cls_RunInfo(IntVal_DenpyouExclusiveNo).Bln_PrintPreviewDataSample
                    Exit Sub

                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck
                    ' Setting checks always use sample data; BlnRef_NextPrint stays False from the
                    ' reset above.
                    BlnRef_UseSampleData = True

                Case Else
                    '処理なし
            End Select

        Catch ex As System.Exception
            ' An error stops printing after this page.
            BlnRef_NextPrint = False
            ' Setting PrintStop as well lets the application see the failure through the property
            ' after the page.
            BlnCls_PrintStop = True

        End Try

    End Sub
End Class
