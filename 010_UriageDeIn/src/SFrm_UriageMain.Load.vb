Option Strict Off
Option Explicit On

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------
    'プロシージャ名：  SFrm_UriageMain_Load
    '
    '処理内容      :   フォームロードイベント(売上伝票入力の開始処理)
    '
    '返り値        :   なし
    '---------------------------------------------------------------------------
    Private Sub SFrm_UriageMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception is shown in a message box and the form closes.
        Try
            ' Layout stays suspended for the whole load, and the Finally block resumes it on every
            ' path out of the Try, including each early Close and the Catch.
            Me.SuspendLayout()

            Call SetStartResetFlag()

            Call SetSystemLProgramName(CstClsStr_SystemName)
            Call System_Initialize(CstClsStr_SystemName, CstClsStr_SystemOldName, True)

            Call Init_PGControl(Me)

            ' The current icon is released before a new Icon is built from the shared image list's
            ' input image and assigned to the form.
            Call Dispose_MyIcon()
            Me.Icon = New Icon(ClsPub_PgImage(NSDClass.NSD_ImageList.NSD_ImageNo.IMG_Input))

            StrPub_PgCommandLineValue = Environment.GetCommandLineArgs
            ' GetCommandLineArgs puts the executable path in element 0, so the count is at least
            ' 1; run with two arguments, the array has three elements, GetUpperBound(0) is 2, and
            ' the count is 3.
            IntPub_PgCommandLineValueCount = StrPub_PgCommandLineValue.GetUpperBound(0) + 1

            IntPub_PgLoaderCheckValue_Minus1 = -1
            IntPub_PgLoaderSetNoValue_01 = 1
            IntPub_PgLoaderSetNoValue_02 = 2
            IntPub_PgLoaderSetNoValue_03 = 3
            ' The fourth set value is 5, not 4; these fixed values are assigned before any later
            ' check reads them.
            IntPub_PgLoaderSetNoValue_04 = 5

            ' End stops the whole application at once, so no later setup, Catch or Close handling
            ' runs when this returns True.
            If Fnc_IsRunDebug() Then
                End
            End If

            ' "IMAGE OFF" here and "IMAGE ON" after Fnc_RegInputShow bracket the slip input setup,
            ' with a progress message between them.
            SplashScreen1.SetInitMessage("IMAGE OFF")
            SplashScreen1.SetInitMessage("プログラムの初期データを読み込み中。")

            ' 伝票入力用セットアップ処理
            Call Fnc_RegInputShow(Now, IntPub_ProgramSerialNo, IntPub_ProgramSerialNoDummy, False, False)

            SplashScreen1.SetInitMessage("IMAGE ON")

            ' The two program styles are combined with Or and passed as one value, so
            ' initialization covers both data writing and printing.
            Call Pg_Initialize(Me, Cls_Main_Init.NSD_Program_Style.PG_DataWrite Or Cls_Main_Init.NSD_Program_Style.PG_DataPrint)
            Call SetDefaultPgInfo(ClsPub_PgInfo)

            ' Each early exit sets BlnCls_Restart and BlnCls_WriteProgramIni_NotSave before Close,
            ' so closing asks nothing and saves no settings.
            If IsSetOkMainDataFolder(ClsPub_PgInfo, False, NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NoCheck) = False Then
                'データの保存先を管理台帳で設定してもらう
                SplashScreen1.SetVisible(False)
                ' RunKanriPg gets 0 here and 1 for the data version failure below, so the two
                ' early exits can be told apart.
                Call RunKanriPg(0)
                BlnCls_Restart = True
                BlnCls_WriteProgramIni_NotSave = True
                Me.Close()
                Exit Try
            End If

            'アップグレードが必要な場合はメッセージを出して終わる
            Select Case ClsPub_PG_RUN_INFO.Int32_Priority01
                ' Only priority values 0 and 1 stop the load here; any other value falls through
                ' and setup continues.
                Case 0, 1
                    Dim StrVal_Msg As String
                    StrVal_Msg = "現在の使用ライセンスでは使えません。"
                    StrVal_Msg &= vbCrLf
                    StrVal_Msg &= "使用するには、アップグレード用のライセンスキーをご購入してアップグレードを行ってください。"

                    BlnCls_Restart = True
                    BlnCls_WriteProgramIni_NotSave = True

                    SplashScreen1.SetVisible(False)
                    Call NSDMsgBox(StrVal_Msg, MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)

                    Me.Close()
                    Exit Try
            End Select

            ClsPub_Table = New NSDSystemTable
            StrCls_MyTableName = ClsPub_Table.TableName.Tbl_UriageDenpyou
            ' The list name is the header table name with "台帳" removed; a name without that text
            ' stays unchanged.
            StrCls_MyTableListName = StrCls_MyTableName.Replace("台帳", "")

            ' Using disposes InitInfo at End Using, and also when Exit Try leaves the block early
            ' after a version failure.
            Using InitInfo As New Cls_Main_Init
                Call InitInfo.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)

                If InitInfo.IsUsedDataVersion = False Then
                    SplashScreen1.SetVisible(False)
                    Call NSDMsgBox("使用できないデータのバージョンです。" & vbCrLf & _
                                   "先に管理台帳登録でデータを登録してください。", _
                                   MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                    Call RunKanriPg(1)
                    BlnCls_Restart = True
                    BlnCls_WriteProgramIni_NotSave = True
                    Me.Close()
                    Exit Try
                End If
            End Using

            '伝票のテーブル番号とファイル情報
            IntCls_MainHeaderTableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            IntCls_MainMeisaiTableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' This slip has no footer table, so its number is Tbl_Unknown, and the header file
            ' info on the next lines is the same object as Cls_FileInfo.
            IntCls_MainFooterTableNo = NSDSystemTable.TableNo.Tbl_Unknown
            ' Cls_FileInfo must be set before SetSearchKeyName, which reads its SearchInfo.
            Cls_FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_UriageDenpyou)
            Cls_HeaderFileInfo = Cls_FileInfo
            Cls_MeisaiFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_UriageMeisai)

            ' The shared writer is created only once, with the slip cursor-move settings.
            If ClsPub_SystemTableWrite Is Nothing Then
                ClsPub_SystemTableWrite = New NSDSystemTableWrite
                ' The writer starts with no input or move target and -1 indexes; later code sets
                ' the real targets.
                ClsPub_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
                ClsPub_SystemTableWrite.Init_DM_MoveInfo(Nothing, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN, -1)
            End If

            ' Slip numbering is read with the sales style, the same style family the writer was
            ' created with.
            Call ReadDenpyouNoInfo(Cls_DenpyouNoInfo, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage)

            If Cls_InpuCommon Is Nothing Then
                Cls_InpuCommon = New NSDInputCommon
            End If
            ' The input helper is reused when it already exists, but these three properties are
            ' reassigned on every load so they match this form.
            Cls_InpuCommon.MainTableNo = IntCls_MainHeaderTableNo
            Cls_InpuCommon.SystemTableWrite = ClsPub_SystemTableWrite
            Cls_InpuCommon.CtrlTableStyle = NSDInputCommon.CYRIBEX_CtrlTableStyle.Style_Denpyou

            '債権(請求〆)確認用
            If Cls_Saiken Is Nothing Then
                Cls_Saiken = New NSD_SaikenTable
            End If

            ' 使用する伝票の大項目と、大項目ごとの自社名情報(Init_DenpyouComboBox、各伝票の初期化で使用)
            With ClsPub_Table.MyCompanyInfo
                Bln_UsedLargeDenpyouKind = .LargeDenpyouUsed

                ' ReDim to MAX_Index gives MAX_Index + 1 slots; with MAX_Index 3 there are four
                ' lists, each empty before the names are sorted into them.
                ReDim Cls_LargeDenpyouKind(NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.MAX_Index)
                For i As Integer = 0 To Cls_LargeDenpyouKind.Length - 1
                    Cls_LargeDenpyouKind(i) = New System.Collections.ArrayList
                Next
                For i As Integer = 0 To .Cls_MyName.Length - 1
                    ' The same index i selects both the style flag and the name entry; a name is
                    ' added to the list of its own large style only when that style is enabled and
                    ' the entry is not Nothing.
                    If .ExclusiveDenpyouStyle(CType(i, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO)) AndAlso .Cls_MyName(i) IsNot Nothing Then
                        Cls_LargeDenpyouKind(.Cls_MyName(i).DenpyouLargeStyle).Add(.Cls_MyName(i))
                    End If
                Next
            End With

            ' 伝票(ヘッダ種類)ごとの明細行数(各伝票の明細行コントロールの数)
            ReDim IntCls_MaxMeisaiGyouCount(ClsPub_Table.MyCompanyInfo.DenpyouUsedHeader.Length - 1)
            For i As Integer = 0 To IntCls_MaxMeisaiGyouCount.Length - 1
                ' Each slot i holds the maximum detail rows for header kind i, so the array index
                ' equals the header kind value.
                IntCls_MaxMeisaiGyouCount(i) = ClsPub_SystemTableWrite.GetMaxMeisaiCount(CType(i, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND), 0)
            Next

            ' ファンクションキーの作成
            If Cls_KeyInfo Is Nothing Then
                ' Reading Me.Handle during Load makes sure the form's window handle exists before
                ' the key info is bound to it.
                Cls_KeyInfo = New NSDClass.NSD_ControlFKeyInfo(Me.Handle)
            End If

            Cls_FKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo

            With Cls_KeyInfo
                .ParentForm = Me
                .StdHeight = 35
                .KeyPanel = P_KeyInfo

                ' Keys are registered, the panel is laid out, then the keys that depend on the
                ' focused item or a loaded slip start disabled.
                .SeyKeyInfo(Cls_FKey.Int_Key_HELPList, "一覧")
                .SeyKeyInfo(Cls_FKey.Int_Key_NEWData, "新規")
                .SeyKeyInfo(Cls_FKey.Int_Key_Write, "登録")
                .SeyKeyInfo(Cls_FKey.Int_Key_Print, "印刷")
                .SeyKeyInfo(Cls_FKey.Int_Key_Delete, "削除")
                .SeyKeyInfo(Cls_FKey.Int_Key_INSERT, "行挿入")
                .SeyKeyInfo(Cls_FKey.Int_Key_ShowWritePg, "台帳登録")
                .SeyKeyInfo(Cls_FKey.Int_Key_ShowWritePg2, "単価登録")
                .SeyKeyInfo(Cls_FKey.Int_Key_END, "終了")

                .SetKeyPanel()
            End With

            ' Of the nine keys registered above, only 新規 and 終了 stay enabled at this point.
            Cls_KeyInfo(Cls_FKey.Int_Key_Delete) = False
            Cls_KeyInfo(Cls_FKey.Int_Key_HELPList) = False
            Cls_KeyInfo(Cls_FKey.Int_Key_Write) = False
            Cls_KeyInfo(Cls_FKey.Int_Key_Print) = False
            Cls_KeyInfo(Cls_FKey.Int_Key_INSERT) = False
            Cls_KeyInfo(Cls_FKey.Int_Key_ShowWritePg) = False
            Cls_KeyInfo(Cls_FKey.Int_Key_ShowWritePg2) = False

            Call SetHelpList(True)

            Call SetOtherFormInfo(True)

            Call SetTextBoxInitInfo()

            Call SetSearchKeyName()

            ' The kind combo box is filled from Cls_LargeDenpyouKind, so those lists must be built
            ' before this call.
            Call Init_DenpyouComboBox()

            ' 伝票種類ごとの印刷情報と印刷ページ処理
            Call Init_DenpyouPrintInfo()

            ' 各コントロールの初期設定状態(伝票種類ごとの入力部品も作成)
            Call Init_Control()

            ' 伝票区分コンボボックスの選択(最初の伝票)
            If Cmb_DenpyouKind.Items.Count <> 0 Then
                ' With no kinds, the combo box is left without a selection.
                Cmb_DenpyouKind.SelectedIndex = 0
            End If

            ' 検索キーコンボボックスのデフォルト選択項目設定
            Cmb_SearchKeyName.SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(IntCls_MainHeaderTableNo)

            ' 画面のサイズ・位置情報
            Call ReadMyInfoData()

            ' 最初の新規伝票(再読込後 更新モードにするため)
            BlnCls_NewClick = True
            BlnCls_SearchKeyListClear = True
            ' Both flags are set before the call, the same way the spinner's zero path starts a
            ' new record, so startup opens on an empty new slip.
            Call Btn_New_Click_Sub(False, True)

            ' プログラム開始時の状態保存
            Using SttInfo As New NSDClass.NSD_ControlStateInfo
                ' The start state is captured only after every control exists and the first slip
                ' is shown, and the rate for the saved display size is kept in
                ' SngPub_DispSizeRate.
                SttInfo.GetInitState(Me)
                SttInfo.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                SngPub_DispSizeRate = SttInfo.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using

            Using WinStartPosition As New NSDClass.NSD_WindowsStartPosition
                ' The form is centered after the size state is applied, so centering uses the
                ' final size.
                WinStartPosition.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

            ' The menu check state is set before the font size change that follows.
            Call SetChecked_TSMI_Visible_Info()

            Call ChangeDispFontSize()

            ' The key panel is laid out again after the font size changes.
            Call Cls_KeyInfo.ReSetKeyPanel(P_KeyInfo)

            ' 画面更新用タイマー(一括更新中のみ再描画する)
            If Cls_ServerTimer Is Nothing Then
                ' A System.Timers.Timer raises Elapsed on a thread-pool thread, not the UI thread;
                ' it is created disabled, and the Nothing check keeps the handler from being
                ' attached twice.
                Cls_ServerTimer = New System.Timers.Timer
                Cls_ServerTimer.Interval = 500
                Cls_ServerTimer.Enabled = False
                AddHandler Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick
            End If

            ' BlnCls_Start becomes True only when every step above succeeded; the early exits and
            ' the Catch leave it unchanged.
            BlnCls_Start = True

        Catch ex As Exception
            ' The same two flags as in the early exits are set before the error message, so
            ' closing after a failure asks nothing and saves no settings.
            BlnCls_Restart = True
            BlnCls_WriteProgramIni_NotSave = True
            SplashScreen1.SetVisible(False)
            Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Me.Close()
        Finally
            ' This runs after Me.Close in the early exits and the Catch as well, so the suspend
            ' from the start of Load is always balanced.
            Me.ResumeLayout()
        End Try

    End Sub

End Class
