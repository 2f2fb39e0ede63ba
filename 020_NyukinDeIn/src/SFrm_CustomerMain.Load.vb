' Loads and prepares the customer ledger registration form, either as a standalone program or when
' opened by another form. The caller sets the public properties before the form loads, and
' SFrm_Main_Load reads them. When the form is not called from another form, the load runs the full
' startup: command line, license program-number check, data folder check and data version check,
' with a splash screen. When it is called, it hides the end, always-on-top and help menu items
' instead. Both paths then build the function keys, the input controls and the visible tabs, and
' scale the display. If initial data was supplied, the load also fills the input buffers from it
' and selects a matching tab. Each failure path sets the restart and do-not-save flags and closes
' the form, and the Activated handler starts a one-shot timer that puts focus on the first text
' box.
Option Explicit On
Imports CYRIBEXClass
Imports NSDPGName.CYRIBEX_ANY_CLIENT
Imports CYRIBEXSystemFuncModule.Mdl_CYRIBEXSystemBase
Imports System.Runtime.InteropServices
Imports CyribexSySInfo.ClsSystemFKey
Imports CYRIBEXSystemTable.CYRIBEXSystemTypeInfo
Imports CYRIBEXSystemFuncModule.Mdl_CYRIBEXSystemInputTextInfo
Imports NSDACPModule
Imports CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo
Imports Nyukin_DeIn.SFrm_CustomerMain.NSD_PG_CtrlTableInfo
Imports CYRIBEXSystemFuncModule
Imports CYRIBEXSystemTable
Imports CYRIBEXCalendarClass
Imports Nyukin_DeIn.Mdl_ACP64
Imports Nyukin_DeIn.Mdl_Common
Imports Nyukin_DeIn.Mdl_PG_Init

Partial Public Class SFrm_CustomerMain

    Inherits System.Windows.Forms.Form


#Region " Windows フォーム デザイナで生成されたコード "

#End Region
#Region "変数定義部"

    '終了処理が行われたかを表すフラグ

#End Region
#Region "実行後の終了処理を行うかの識別フラグ"
    '再起動するか?

#End Region
#Region "Formから呼び出されたかを識別します。"
    'Formプロパティに設定を追加し、Falseの設定時にConfigファイルより初期データを読み込む
    '''<summary>
    ''' Formから呼び出されたかを設定 または 取得します。
    ''' </summary>
    ''' <value>Formより呼び出された(True) or Formより呼び出されていない(False)</value>
    ''' <returns>Formより呼び出された(True) or Formより呼び出されていない(False)</returns>
    ''' <remarks></remarks>
    Public Property CallDenpyouIn() As Boolean
        Get
            ' SFrm_Main_Load reads this flag several times, so it must be set before the form
            ' loads. When it is False, the load runs system initialization, the license and data
            ' checks and the splash screen. When it is True, those steps are skipped, the end,
            ' always-on-top and help menu items are hidden and disabled, and the F9 key is
            ' labelled 閉じる instead of 終了.
            Return BlnCls_CallDenpyouInput
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_CallDenpyouInput = Value
        End Set
    End Property
#End Region
#Region "台帳呼び出し時にFormで選択された得意先コードなどを処理するためのメンバー"
    '''<summary>
    ''' Formから呼び出されたときに初期データを設定するかを設定 または 取得します。
    ''' </summary>
    ''' <value>初期データを設定する(True) or 初期データを設定しない(False)</value>
    ''' <returns>初期データを設定する(True) or 初期データを設定しない(False)</returns>
    ''' <remarks></remarks>
    Public Property SetInitData() As Boolean
        Get
            ' The load reads this flag only at its very end. When it is True, InitCustomerTableNo
            ' and InitCustomerInfo must already be set, because both are read without any check
            ' for Nothing.
            Return BlnCls_SetInitData
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_SetInitData = Value
        End Set
    End Property

    '''<summary>
    ''' 呼び出し元Formより設定する初期データを設定します。
    ''' </summary>
    ''' <value>オブジェクト配列 Object()</value>
    ''' <remarks></remarks>
    Public Property InitCustomerInfo() As Object()
        Get
            ' This array is paired with InitCustomerTableNo index by index. The load loops over
            ' the length of the table-number array, so this array must be at least as long.
            Return Cls_InitCustomerInfo
        End Get
        Set(ByVal Value() As Object)
            Cls_InitCustomerInfo = Value
        End Set
    End Property

    '''<summary>
    ''' 呼び出し元Formより設定する初期データのテーブル番号を設定します。
    ''' </summary>
    ''' <value>テーブル番号配列 TableNo()</value>
    ''' <remarks></remarks>
    Public Property InitCustomerTableNo() As CYRIBEXSystemTable.TableNo()
        Get
            ' The load reads element 1 of this array to choose which tab to select. With fewer
            ' than two entries, the resulting exception reaches the load's Catch, which closes the
            ' form.
            Return IntCls_InitCustomerTableNo
        End Get
        Set(ByVal Value() As CYRIBEXSystemTable.TableNo)
            IntCls_InitCustomerTableNo = Value
        End Set
    End Property

    '''<summary>
    ''' Formクラスより入力データを取得するためのデータを設定します。
    ''' </summary>
    ''' <value>ArrayList</value>
    ''' <remarks></remarks>
    Public Property WriteIDList() As ArrayList
        Get
            ' When SetInitData is True, the load creates this list if it is Nothing and then
            ' clears it. Any entries the caller put in beforehand are therefore discarded, and the
            ' list starts empty.
            Return Cls_WriteIDList
        End Get
        Set(ByVal Value As ArrayList)
            Cls_WriteIDList = Value
        End Set
    End Property


#End Region
    Private Sub SFrm_Main_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' The load resets BlnCls_Start to False, so only the first activation after loading
            ' starts the focus timer. Later activations, such as switching back to the window, do
            ' nothing here.
            If BlnCls_Start = False Then
                BlnCls_Start = True
                '###追加-Start20120522
                Timer_SetFocus.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Timer_SetFocus_Tick(sender As Object, e As EventArgs) Handles Timer_SetFocus.Tick
        Try
            ' The timer disables itself first, so focus is attempted once per start. Because Tick
            ' fires later through the message loop, the focus is set after activation has finished
            ' rather than inside the Activated handler.
            CType(sender, System.Windows.Forms.Timer).Enabled = False
            If Cls_MainCtrlInfo Is Nothing = False Then
                ' This focuses the first text box of the first table. An exception, for example
                ' from an empty array, is swallowed and leaves focus where it was.
                Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' オブジェクトが読み込まれる前に発生します。
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベントデータを格納しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub SFrm_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            With Me
                ' SuspendLayout is paired with the ResumeLayout in Finally, so layout is resumed
                ' on every Exit Sub and after the Catch as well.
                .SuspendLayout()
                If BlnCls_CallDenpyouInput = False Then
                    ' These three calls run only in standalone mode. A caller form is expected to
                    ' have done this system-wide initialization already.
                    Call SetStartResetFlag()
                    Call SetSystemLProgramName(CstClsStr_SystemName)
                    '売上管理システムの使用に必要な初期化処理
                    Call System_Initialize(CstClsStr_SystemName, CstClsStr_SystemOldName, True)
                End If
                'フラグ初期化
                BlnCls_Restart = False '再起動するか?
                Call Init_PGControl(Me)
                BlnCls_Form1_FormClosing = False    'Form1_FormClosing内の処理を実行するか?

                ' The previous icon is released before a new one is assigned from the image list.
                ' The image list is disposed as soon as the icon has been taken from it.
                Call Dispose_MyIcon()
                Using CYRIBEXImageList As New CYRIBEX_ImageList
                    .Icon = CYRIBEXImageList.GetIcon(ClsPub_PgImage(CYRIBEX_ImageList.NSD_ImageNo.IMG_Write))
                End Using


                ' Clearing this flag is what lets the next Activated event start Timer_SetFocus.
                BlnCls_Start = False '終了処理が行われたかを表す

                If BlnCls_CallDenpyouInput = False Then

                    'コマンドラインより得られる値格納用配列
                    StrPub_PgCommandLineValue = System.Environment.GetCommandLineArgs
                    'コマンドラインより得られる値の数
                    IntPub_PgCommandLineValueCount = (StrPub_PgCommandLineValue.GetUpperBound(0) + 1)
                    '動作モード初期化
                    IntPub_PgLoaderCheckValue_Minus1 = -1 'エラー

                    ' These mode numbers are fixed here on every standalone load, before
                    ' Pg_Initialize runs.
                    IntPub_PgLoaderSetNoValue_01 = 1 '本番
                    IntPub_PgLoaderSetNoValue_02 = 2 'デモ
                    IntPub_PgLoaderSetNoValue_03 = 3 '練習
                    IntPub_PgLoaderSetNoValue_04 = 5 '配布用本番プロセス ACP用 2009.11.17のversion属性もACP用に4から5へ変更

                    '====================================
                    'デバッグ(絶対パスでProgramを起動)しているかをチェックする
                    '関数：Fnc_IsRunDebug
                    'True  =デバッグしている
                    'False =デバッグしていない
                    '====================================
                    If Fnc_IsRunDebug() = True Then
                        End
                    End If

                    '初期ロード中
                    SplashScreen1.SetInitMessage("IMAGE OFF")

                    'メッセージ表示
                    SplashScreen1.SetInitMessage("プログラムの初期データを読み込み中。")

                    Fnc_RegInputShow(Now, IntPub_ProgramSerialNo, IntPub_ProgramSerialNoDummy, False, False)

                    '関数選択と、ライセンスのチェック、プログラムを起動する実行キーとシリアルＮｏの読込を実行する
                    Call Pg_Initialize(Me, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)

                    ' Defaults are written into ClsPub_PgInfo before the data folder check reads
                    ' it, and before its folder paths are used for the data file information
                    ' further down.
                    SetDefaultPgInfo(ClsPub_PgInfo) '初期データ設定

                    ' If the data folder is not valid, the splash screen is hidden, the management
                    ' program is run, and the restart and do-not-save flags are set. The form then
                    ' closes, and nothing below this point runs.
                    If (IsSetOkMainDataFolder(ClsPub_PgInfo, False _
                                              , CYRIBEX_OK_CLIENT_STYLE.STYLE_NoCheck) = False) Then
                        'ファイル保存場所が正しくない場合
                        SplashScreen1.SetVisible(False)
                        Call RunKanriPg(0)
                        '本プロセスの再起動
                        BlnCls_Restart = True
                        BlnCls_WriteProgramIni_NotSave = True
                        Me.Close()

                        Exit Sub
                    End If

                    ' Program numbers PG_NO_01 and PG_NO_02 stop the load with a license message.
                    ' PG_NO_03, PG_NO_04 and any other value continue loading without any action
                    ' here.
                    Select Case ClsPub_PG_RUN_INFO.Int32_Priority01

                        Case CInt(NSDLoaderSystem.NSD_Program_No.PG_NO_01),
                             CInt(NSDLoaderSystem.NSD_Program_No.PG_NO_02)

                            Dim strPG_Message As String
                            strPG_Message = "現在の使用ライセンスでは使えません。"
                            strPG_Message += vbCrLf

                            strPG_Message += "使用するには、アップグレード用のライセンスキーをご購入してアップグレードを行ってください。"

                            '再起動(データフォルダチェックと管理台帳起動を行う)
                            BlnCls_Restart = True
                            ' These flags are set before the message box is shown, so they are
                            ' already in place when Close runs after the user presses OK.
                            BlnCls_WriteProgramIni_NotSave = True

                            'SplashScreenを非表示にする
                            SplashScreen1.SetVisible(False)

                            ' The splash screen is hidden before this modal box is shown with the
                            ' form as its owner.
                            Call CYRIBEXMsgBox(strPG_Message,
                                           MessageBoxButtons.OK, Nothing,
                                           MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                            Me.Close()

                            Exit Sub
                        Case CInt(NSDLoaderSystem.NSD_Program_No.PG_NO_03)

                        Case CInt(NSDLoaderSystem.NSD_Program_No.PG_NO_04)

                        Case Else

                    End Select


                    '初期ロード完了
                    SplashScreen1.SetInitMessage("IMAGE ON")
                Else
                    ' Called from another form: the end, always-on-top and help menu items and
                    ' their separator are hidden. The same path later labels F9 as 閉じる.
                    ToolStripSeparator1.Visible = False
                    TSMI_End.Visible = False
                    TSMI_End.Enabled = False    '終了
                    TSMI_Visible.Visible = False
                    TSMI_Visible.Enabled = False    '常に手前に表示
                    TSMI_HELP.Visible = False
                    TSMI_HELP.Enabled = False       '使い方ガイド
                End If

                ' This object, like the table, writer, key, input-common and tab-manager objects
                ' below, is created only when it is Nothing. An instance that already exists is
                ' reused as it is.
                If Cls_SpeciallyIndexInfo Is Nothing Then
                    Cls_SpeciallyIndexInfo = New CYRIBEX_ControlToBuffer_Info.NSD_CONTROL_SPECIALLY_INDEX_INFO
                End If

                'IMEの初期設定
                StrCls_IME_KanaFilePath = GetAppDataFolder()

                '{テーブル名称を設定}
                If ClsPub_Table Is Nothing Then
                    ClsPub_Table = New CYRIBEXSystemTable
                End If

                '自テーブル名称設定
                StrCls_MyTableName = ClsPub_Table.TableName.Tbl_CustomerCommonInfo
                ' The list name is the table name with 台帳 removed. For example, 得意先台帳 gives 得意先,
                ' and the window title becomes 得意先台帳登録.
                StrCls_MyTableListName = StrCls_MyTableName.Replace("台帳", "")
                .Text = StrCls_MyTableName & "登録"

                If BlnCls_CallDenpyouInput = False Then
                    ' The data version is checked only in standalone mode. The Using block
                    ' disposes the init object on every exit, including the early Exit Sub.
                    Using ObjDataClass_Main = New Cls_Main_Init
                        '使用するDDFデータの情報の設定
                        Call ObjDataClass_Main.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder,
                                                                ClsPub_PgInfo.Str_SystemClientDataFolder,
                                                                Cls_Main_Init.NSD_Program_Style.PG_DataWrite)

                        'DDFデータの読込
                        If ObjDataClass_Main.IsUsedDataVersion() = False Then
                            SplashScreen1.SetVisible(False)
                            CYRIBEXMsgBox("使用できないデータのバージョンです。" & vbCrLf _
                                    & "先に管理台帳登録でデータを登録してください。",
                                    MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)

                            ' This is the same recovery as the failed data folder check, but it
                            ' calls RunKanriPg with 1 instead of 0.
                            Call RunKanriPg(1)
                            '本プロセスの再起動(データフォルダチェックと管理台帳起動を行う)
                            BlnCls_Restart = True
                            BlnCls_WriteProgramIni_NotSave = True

                            Me.Close()

                            Exit Sub
                        End If

                    End Using
                End If

                '使用するファイル情報を設定
                Cls_FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_CustomerCommonInfo)

                '@-Start20130318
                Int32Cls_ReadDataID_MaxCount = 10
                ' The maximum of 10 is set before ClearReadID runs.
                Call ClearReadID()
                '@-End20130318

                Dim LintLoop As Int32

                'ファイル
                For LintLoop = 0 To ClsPub_DataFile.UseTableName.Count - 1
                    ' This finds the position in UseTableName of the entry whose FileNo matches
                    ' the customer common table. If no entry matches, IntCls_MainTableNo keeps
                    ' whatever value it already had. That value is later used for Cls_InpuCommon
                    ' and as an index into Int_Help_SearchKeyNo.
                    If Cls_FileInfo.FileNo = CType(ClsPub_DataFile.UseTableName.Item(LintLoop), CYRIBEXDataFile.NSD_DataFileInfoName).FileNo Then
                        IntCls_MainTableNo = LintLoop
                        Exit For
                    End If
                Next

                '画面コントロールタグを操作するクラス定義
                If ClsPub_SystemTableWrite Is Nothing Then
                    ClsPub_SystemTableWrite = New CYRIBEXSystemTableWrite
                    ' The input information is initialized only when the writer is first created.
                    ' A shared writer that already exists keeps its current input information.
                    ClsPub_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
                End If

                '{ファンクションキーのクラスを設定する。}
                If Cls_KeyInfo Is Nothing Then
                    ' The key object is created with this form's window handle, and the With block
                    ' below attaches it to P_KeyInfo.
                    Cls_KeyInfo = New CYRIBEX_ControlFKeyInfo(.Handle)
                End If
                With Cls_KeyInfo
                    .ParentForm = Me
                    .StdHeight = 35
                    .KeyPanel = Me.P_KeyInfo
                    'F1  一覧
                    .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList, "一覧")
                    'F2  新規
                    .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData, "新規")
                    'F6  登録する
                    .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write, "登録")
                    'F7  台帳登録
                    .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg, "台帳登録")

                    Dim strLocal_EndName As String

                    ' The F9 caption depends on how the form was opened: 終了 when it runs as the
                    ' program, 閉じる when another form called it.
                    strLocal_EndName = Nothing
                    'F9　閉じる                      
                    If BlnCls_CallDenpyouInput = False Then
                        strLocal_EndName = "終了"
                    Else
                        strLocal_EndName = "閉じる"
                    End If
                    .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, strLocal_EndName)
                    'ファンクションキーの表示を設定する。
                    Call .SetKeyPanel()
                    '使えないキーは使えなくする
                    Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False
                    ' F1 and F7 are given labels above but are switched off here, after
                    ' SetKeyPanel has built the panel.
                    Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg) = False
                End With

                Call SetHelpList(True)              'ヘルプリスト表示
                Call SetOtherFormInfo(True)         '他のフォームを表示するボタンに、色を設定する
                ' This fills SngCls_FontRate with text-width ratios before Init_Control and the
                ' display scaling run.
                Call SetTextBoxInitInfo()

                '共通のクラスを設定する
                If Cls_InpuCommon Is Nothing Then
                    Cls_InpuCommon = New CYRIBEXInputCommon
                End If

                '検索時に使用するキー名称を設定する
                Call SetSearchKeyName()
                '入力用コントロールの初期化
                Call Init_Control()
                ' These assignments use IntCls_MainTableNo from the file loop above and the shared
                ' writer. Cls_MainCtrlInfo must be non-Nothing by this point; otherwise the Catch
                ' closes the form.
                Cls_InpuCommon.MainTableNo = IntCls_MainTableNo
                Cls_InpuCommon.SystemTableWrite = ClsPub_SystemTableWrite
                Cls_InpuCommon.OneCtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo)

                'タブコントロールの表示非表示を行うためのクラスを定義
                If Cls_TabManager Is Nothing Then
                    Cls_TabManager = New CYRIBEXTabPageManager(Tab_Customer)
                End If

                'タブコントロールの表示・非表示を行う
                Dim InttabNo As CYRIBEX_PG_CtrlTableInfo

                ' Bln_Used is walked with the table-info enum as its index. Each table that is not
                ' used has its tab marked hidden, the common table has no tab of its own, and
                ' indexes outside the listed cases are ignored.
                For InttabNo = 0 To CType(Cls_MainCtrlInfo.Bln_Used.Length - 1, CYRIBEX_PG_CtrlTableInfo)

                    If Cls_MainCtrlInfo.Bln_Used(InttabNo) = False Then
                        'このコントロールは使用されていない
                        Dim OKTabPage As TabPage = Nothing

                        Select Case InttabNo

                            Case Table_CustomerCommonInfo        '共通情報
                                '{行わない}

                            Case Table_CustomerOtodokeListInfo    '届け先一覧Tab
                                OKTabPage = TabOtodoke

                            Case Table_CustomerHyakaten1Info  '百貨店コード情報Tab
                                OKTabPage = TabHyakkaten01

                            Case Table_CustomerHyakaten02Info  '百貨店コード情報Type2Tab
                                OKTabPage = TabHyakkatenType2

                            Case Table_CustomerKaguInfo        '下足Tab
                                OKTabPage = TabKagu

                            Case Table_CustomerKashiInfo       '貸紙, TAB
                                OKTabPage = TabKashi

                            Case Table_CustomerGyousaiInfo       '行事材料Tab
                                OKTabPage = TabGyousai

                            Case Table_CustomerTypeCInfo      'Ｃタイプ入力Tab
                                OKTabPage = TabCType

                            Case Table_CustomerTypeEInfo      'Ｅタイプ入力Tab
                                OKTabPage = TabEType

                            Case Table_CustomerSportInfo      'スポーツTab
                                OKTabPage = TabSport

                            Case Table_CustomerTurnaroundInfo    'ターンアラウンドTab
                                OKTabPage = TabTurnaround

                            Case Else
                                '{存在しないテーブル}
                        End Select

                        ' Pages are marked by their current index in TabPages, and
                        ' RefreshTabPageVisible then applies all of the marks together.
                        If OKTabPage Is Nothing = False Then
                            'タブコントロールの表示・非表示を行う
                            Call Cls_TabManager.SetTabPageVisible(Tab_Customer.TabPages.IndexOf(OKTabPage), False)
                        End If

                    End If

                Next

                '全てのタブコントロールの更新
                Call Cls_TabManager.RefreshTabPageVisible()

                ' The control state is captured first and NUD_DispData is excluded from scaling.
                ' The configured display size is then applied, and the resulting scale rate is
                ' stored in SngPub_DispSizeRate for other code to use.
                Using cCYRIBEX_CtrlState As New CYRIBEXClass.NSD_ControlStateInfo

                    '初期化
                    Call cCYRIBEX_CtrlState.GetInitState(Me)

                    'サイズの拡大縮小を無効にするコントロール
                    Call cCYRIBEX_CtrlState.AddNotSizeChangeCtrl(NUD_DispData)
                    '表示サイズを設定する(自動で表示サイズの拡大縮小を実行する)
                    Call cCYRIBEX_CtrlState.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)

                    '各コントロールのサイズ拡大率を求める
                    SngPub_DispSizeRate = cCYRIBEX_CtrlState.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)

                End Using

                If Cls_HelpLabelList Is Nothing = False Then

                    '使い方ヘルプ一覧用ラベルコントロールの変更されたスタイルの反映
                    For LintLoop = 0 To Cls_HelpLabelList.Count - 1
                        ' Each help label recalculates its auto size after the scaling above has
                        ' changed its style.
                        CType(Cls_HelpLabelList.Item(LintLoop), CYRIBEXLabel).AutoSizeRefresh()
                    Next

                End If

                'デフォルトフォントを設定
                Call RestTextStdFont()

                'Fromをセンタリング[2008/10/21 追加]
                Using cCYRIBEX_FormLocation As New CYRIBEXClass.NSD_WindowsStartPosition
                    '表示場所を設定する
                    Call cCYRIBEX_FormLocation.SetPosition(Me, CYRIBEXClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
                End Using

                '検索条件設定
                Cmb_SearchKeyName.SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(IntCls_MainTableNo)

                ' The data is cleared before the write-count label and the previous search text
                ' are set, so both start from an empty form.
                Call ClearData(True)
                'データの書込件数を表すラベルコントロールに数値を設定する
                Call SetLbl_WriteMaxDataCount()
                '前検索文字列を設定する
                Call SetBeforeSearchText()

                'Windowsに設定されているフォントにサイズによってコントロールの表示位置とサイズを再設定
                Call SetChecked_TSMI_Visible_Info() '表示法を、メニューから取得し設定する
                ' Font sizes and positions are recalculated only after the menu's display setting
                ' has been read by the line above.
                Call ChangeDispFontSize()


                'ファンクションキーの再設定をする
                Call Cls_KeyInfo.ReSetKeyPanel(P_KeyInfo)

                ' The initial-data path runs last, after the controls, keys and tabs have all been
                ' set up. Each table number is paired with the data at the same index.
                If BlnCls_SetInitData = True Then
                    If Cls_WriteIDList Is Nothing = True Then
                        Cls_WriteIDList = New ArrayList
                    End If
                    ' The list is cleared even if the caller supplied it, so it always starts
                    ' empty for this load.
                    Cls_WriteIDList.Clear()
                    '{初期データの設定}
                    For LintLoop = 0 To IntCls_InitCustomerTableNo.Length - 1
                        'データのコントロールのバッファにデータを設定する
                        Call SetAnyCtrlToInitDataBuffer(
                            IntCls_InitCustomerTableNo(LintLoop),
                            Cls_InitCustomerInfo(LintLoop))
                    Next

                    If Cls_CustomerGroupList Is Nothing = False Then
                        If Cls_CustomerGroupList.GroupNoCodeTextBox Is Nothing = False Then
                            '入力値に可笑しな所がなかったかどうかを調べるための文字列入力チェックを行っているよ
                            Cls_CustomerGroupList.GroupNoCodeTextBox.GotLostTextChange = True
                            ' The text is marked as changed, and the lost-focus handler is called
                            ' directly, because no real focus change happens while the form is
                            ' loading.
                            Call TextBox_LostFocus_Sub(Cls_CustomerGroupList.GroupNoCodeTextBox)
                        End If

                    End If
                    Call SetNewNoInputText()

                    Dim TbcLocal_SelectTab As System.Windows.Forms.TabPage


                    TbcLocal_SelectTab = Nothing
                    ' The tab is chosen from element 1 of the table numbers, not element 0. The
                    ' common table, or any value that is not listed, leaves the current tab
                    ' selected.
                    Select Case IntCls_InitCustomerTableNo(1)
                        Case TableNo.Tbl_CustomerCommonInfo
                            '{何もなし}
                        Case TableNo.Tbl_CustomerOtodokeListInfo
                            TbcLocal_SelectTab = TabOtodoke
                        Case TableNo.Tbl_CustomerHyakaten1Info
                            TbcLocal_SelectTab = TabHyakkaten01
                        Case TableNo.Tbl_CustomerHyakaten02Info
                            TbcLocal_SelectTab = TabHyakkatenType2
                        Case TableNo.Tbl_CustomerKaguInfo
                            TbcLocal_SelectTab = TabKagu
                        Case TableNo.Tbl_CustomerKashiInfo
                            TbcLocal_SelectTab = TabKashi
                        Case TableNo.Tbl_CustomerGyousaiInfo
                            TbcLocal_SelectTab = TabGyousai
                        Case TableNo.Tbl_CustomerTypeCInfo
                            TbcLocal_SelectTab = TabCType
                        Case TableNo.Tbl_CustomerTypeEInfo
                            TbcLocal_SelectTab = TabEType
                        Case TableNo.Tbl_CustomerSportsInfo
                            TbcLocal_SelectTab = TabSport
                        Case TableNo.Tbl_CustomerTurnaroundInfo
                            TbcLocal_SelectTab = TabTurnaround
                    End Select

                    If TbcLocal_SelectTab Is Nothing = False Then
                        ' The page is searched for in the current TabPages collection. If it is
                        ' not found there, the selected tab stays unchanged.
                        For LintLoop = 0 To Tab_Customer.TabPages.Count - 1
                            If Tab_Customer.TabPages.Item(LintLoop).Equals(TbcLocal_SelectTab) = True Then
                                Tab_Customer.SelectedTab = Tab_Customer.TabPages.Item(LintLoop)
                                Exit For
                            End If
                        Next
                    End If

                    ' The write button is only ever enabled here. When the data does not pass
                    ' Is_WriteOkData, the button keeps whatever state it already had.
                    If Is_WriteOkData() = True Then
                        Call SetEnabled_WriteButton(True)
                    End If
                End If

            End With
        Catch ex As Exception
            ' Any load failure ends like the other error paths: the restart and do-not-save flags
            ' are set, the error is shown and the form closes. The splash screen is touched only
            ' in standalone mode, because only that mode uses it.
            BlnCls_Restart = True
            BlnCls_WriteProgramIni_NotSave = True
            If BlnCls_CallDenpyouInput = False Then SplashScreen1.SetVisible(False)
            Call CYRIBEXMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Me.Close()
        Finally
            ' This runs after every Exit Sub above as well as after the Catch.
            Me.ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' フォントサイズをデフォルトのサイズにする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RestTextStdFont()
        ' Any exception is swallowed, so a failure part-way through silently skips the remaining
        ' font resets.
        Try
            Dim Int_LoopA As Integer
            Dim Int_LoopB As Integer

            For Int_LoopA = 0 _
                To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1

                ' Bln_Used and Cls_OneTableInfo are read with the same index, so Bln_Used must be
                ' at least as long as Cls_OneTableInfo. Unused tables keep their current fonts.
                If Cls_MainCtrlInfo.Bln_Used(Int_LoopA) = False Then Continue For
                With Cls_MainCtrlInfo.Cls_OneTableInfo(Int_LoopA)

                    For Int_LoopB = 0 _
                         To .Cls_TextBox.Length - 1
                        Call .Cls_TextBox(Int_LoopB).ResetStdFont()
                    Next

                End With

            Next

            ' The search text boxes are reset whether or not their tables are in use.
            For Int_LoopB = 0 _
                To Cls_SearchTextBox.Length - 1
                Call Cls_SearchTextBox(Int_LoopB).ResetStdFont()
            Next

        Catch ex As Exception
            '処理なし
        End Try
    End Sub

    Private Sub SetTextBoxInitInfo()

        Try

            ' ReDim with an upper bound of 5 gives six entries, indexes 0 to 5, one for each font
            ' size index passed to GetTextFontSize.
            ReDim SngCls_FontRate(5)
            '現在のFontのサイズを確認する---------------------------------------------------
            Using LobjLocal_Bitmap As New Bitmap(50, 50)
                Dim LobjLocal_Graphics As Graphics

                LobjLocal_Graphics = Nothing
                Try
                    LobjLocal_Graphics = Graphics.FromImage(LobjLocal_Bitmap)

                    Dim LsngLocal_FontSize As Single
                    Dim LintLoopA As Integer

                    For LintLoopA = 0 To SngCls_FontRate.Length - 1

                        Using MeasureFont As New Font(Me.Font.FontFamily,
                                                                          GetTextFontSize(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize, LintLoopA))
                            ' Each entry stores the measured width of the sample text Aあ at that
                            ' size index.
                            LsngLocal_FontSize = LobjLocal_Graphics.MeasureString("Aあ", MeasureFont).Width
                        End Using

                        SngCls_FontRate(LintLoopA) = LsngLocal_FontSize
                    Next


                Catch ex As Exception
                    '処理なし
                Finally
                    ' The Graphics object is disposed here even when measuring failed, before the
                    ' Using block releases the bitmap.
                    If LobjLocal_Graphics Is Nothing = False Then
                        LobjLocal_Graphics.Dispose()
                        LobjLocal_Graphics = Nothing
                    End If

                End Try
            End Using
            '-------------------------------------------------------------------------------
            Dim LintLoop As Integer

            ' The loop runs downward and stops at 1, so entry 0 keeps the raw base width until
            ' every other entry has been divided by it. For example, widths of 20, 25 and 30
            ' become 1, 1.25 and 1.5. If measuring stopped early, unmeasured entries stay 0, and
            ' Single division by 0 then gives NaN or infinity rather than an exception.
            For LintLoop = SngCls_FontRate.Length - 1 To 1 Step -1
                SngCls_FontRate(LintLoop) = SngCls_FontRate(LintLoop) / SngCls_FontRate(0)
            Next

            SngCls_FontRate(0) = 1

        Catch ex As Exception

        End Try
    End Sub

End Class
