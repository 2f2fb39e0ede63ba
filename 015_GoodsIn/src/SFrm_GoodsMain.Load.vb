' Sets up the goods registration form, either started on its own or opened by a slip-input or
' estimate screen. The caller picks the mode through the public properties before the form loads.
' Load runs the start-up, licence, data-folder and data-version checks only when the form is
' started on its own; any failed check flags a restart, skips saving settings and closes the form.
' Load then builds the function-key panel, hides the tabs of unused tables, scales the layout and,
' if initial data was supplied, fills the buffers and selects the matching tab. Activated and the
' focus timer put the cursor in the first text box once after each load.
Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

    '呼び出し元は伝票入力か
    Public Property CallDenpyouIn() As Boolean
        Get
            ' When True, Load skips system start-up, the licence and folder checks and the
            ' data-version check, hides the end, visibility and help menu items, and captions the
            ' end key "閉じる" instead of "終了".
            Return BlnCls_CallDenpyouInput
        End Get
        Set(value As Boolean)
            BlnCls_CallDenpyouInput = value
        End Set
    End Property
    '見積書から呼び出されたとき、初期データをセットするか
    Public Property SetInitData() As Boolean
        Get
            ' When True, Load finishes by copying InitGoodsInfo into the control buffers, table by
            ' table, and selecting the tab of the second table number.
            Return BlnCls_SetInitData
        End Get
        Set(value As Boolean)
            BlnCls_SetInitData = value
        End Set
    End Property
    '見積書から呼び出されたとき、初期データ
    Public Property InitGoodsInfo() As Object()
        Get
            ' Read in parallel with InitGoodsTableNo by index, so it needs at least as many
            ' elements as InitGoodsTableNo has.
            Return Cls_InitGoodsInfo
        End Get
        Set(value As Object())
            Cls_InitGoodsInfo = value
        End Set
    End Property
    '見積書から呼び出されたとき、各商品のテーブル番号
    Public Property InitGoodsTableNo() As NSDSystemTable.TableNo()
        Get
            ' Load reads element 1 to choose the tab to show, so with SetInitData set this array
            ' needs at least two entries, or Load raises an error, shows a message and closes the
            ' form.
            Return IntCls_InitGoodsTableNo
        End Get
        Set(value As NSDSystemTable.TableNo())
            IntCls_InitGoodsTableNo = value
        End Set
    End Property
    '見積書から呼び出されたとき、一応黒のデータ
    Public Property WriteIDList() As ArrayList
        Get
            ' With SetInitData set, Load empties this list, creating it if it is Nothing, so any
            ' IDs the caller put in beforehand are discarded.
            Return Cls_WriteIDList
        End Get
        Set(value As ArrayList)
            Cls_WriteIDList = value
        End Set
    End Property

    ''' <summary>
    ''' Load resets BlnCls_Start to False, so only the first activation after a load starts the
    ''' focus timer; later activations do nothing.
    ''' </summary>
    Private Sub SFrm_Main_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        '
        Try

            If BlnCls_Start = False Then
                BlnCls_Start = True
                Timer_SetFocus.Enabled = True
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The timer disables itself first so it fires once; focus is set after the form is on screen,
    ''' and any error, such as no text box at index 0, is ignored.
    ''' </summary>
    Private Sub Timer_SetFocus_Tick(sender As Object, e As EventArgs) Handles Timer_SetFocus.Tick
        Try
            CType(sender, Timer).Enabled = False
            If Cls_MainCtrlInfo IsNot Nothing Then
                Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Every step runs inside one Try; a failure is reported in a message and the form is closed.
    ''' ResumeLayout in Finally runs on every exit path, including Exit Sub.
    ''' </summary>
    Private Sub SFrm_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        Try
            Me.SuspendLayout()

            Dim StrLw_Msg As String

            ' Only a standalone start resets the start flag, registers the program name and runs
            ' system initialisation; a form called from slip input relies on its caller for these.
            If Me.BlnCls_CallDenpyouInput = False Then

                'スタート開始
                SetStartResetFlag()

                'システムプログラム名
                SetSystemLProgramName(CstClsStr_SystemName)
                '初期化
                System_Initialize(CstClsStr_SystemName, CstClsStr_SystemOldName, True)

            End If

            ' Both flags start False; each early exit below sets them True again before closing
            ' the form.
            Me.BlnCls_Restart = False
            Me.BlnCls_Form1_FormClosing = False
            Call Init_PGControl(Me)
            Call Dispose_MyIcon()

            ' The image list is needed only to fetch the icon and is disposed at once.
            Using ImgLw_List As New NSDClass.NSD_ImageList

                Me.Icon = ImgLw_List.GetIcon(ClsPub_PgImage(NSDClass.NSD_ImageList.NSD_ImageNo.IMG_Write))

            End Using


            ' Cleared here so that the first Activated event arms Timer_SetFocus.
            Me.BlnCls_Start = False
            If Me.BlnCls_CallDenpyouInput = False Then
                'システム案内 &単体起動　

                '<2015/04/22 ADD START>-------------------------------------------------------------------------------

                'コマンドラインのパラメータを取得
                StrPub_PgCommandLineValue = System.Environment.GetCommandLineArgs
                '総数
                IntPub_PgCommandLineValueCount = StrPub_PgCommandLineValue.GetUpperBound(0) + 1
                'パラメータ(カウント用)
                IntPub_PgLoaderCheckValue_Minus1 = -1
                '保存用データ
                IntPub_PgLoaderSetNoValue_01 = 1
                IntPub_PgLoaderSetNoValue_02 = 2
                IntPub_PgLoaderSetNoValue_03 = 3
                IntPub_PgLoaderSetNoValue_04 = 5

                ' End stops the whole application here, not only this form.
                If Fnc_IsRunDebug() = True Then

                    End

                End If

                '<2015/04/22 ADD  END>-------------------------------------------------------------------------------

                SplashScreen1.SetInitMessage("IMAGE OFF")
                ' The splash screen is used only on this standalone path, which is why later
                ' failures hide it only when BlnCls_CallDenpyouInput is False.
                SplashScreen1.SetInitMessage("プログラムの初期データを読み込み中。")
                Dim DtmLw_Now As Date = Now

                Dim IntLw_ProgramSerialNo As Integer = IntPub_ProgramSerialNo
                Dim IntLw_ProgramSerialNoDummy As Integer = IntPub_ProgramSerialNoDummy

                '＊＊＊＊  プログラムライセンス  ＊＊＊＊
                Call Fnc_RegInputShow(DtmLw_Now, IntLw_ProgramSerialNo, IntLw_ProgramSerialNoDummy, False, False)

                'プログラムメイン　初期プロシージャ
                Call Pg_Initialize(Me, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
                ' The licence dialog and Pg_Initialize must run before ClsPub_PgInfo is filled
                ' with defaults and checked below.
                Call SetDefaultPgInfo(ClsPub_PgInfo)

                With ClsPub_PgInfo
                    'メインデータﾌｫﾙﾀﾞ　存在チェック
                    If Not IsSetOkMainDataFolder(ClsPub_PgInfo, False, NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NoCheck) Then
                        SplashScreen1.SetVisible(False)

                        Call RunKanriPg(0)
                        Me.BlnCls_Restart = True
                        Me.BlnCls_WriteProgramIni_NotSave = True
                        Me.Close()
                        Exit Sub
                    End If

                    ' Priority values 0 and 1 are refused with an upgrade message; any other value
                    ' lets loading continue.
                    Select Case ClsPub_PG_RUN_INFO.Int32_Priority01
                        Case 0, 1

                            StrLw_Msg = "現在の使用ライセンスでは使えません。"
                            StrLw_Msg = StrLw_Msg & Chr(13) & Chr(10)
                            StrLw_Msg = StrLw_Msg & "使用するには、アップグレード用のライセンスキーをご購入してアップグレードを行ってください。"
                            Me.BlnCls_Restart = True
                            Me.BlnCls_WriteProgramIni_NotSave = True
                            SplashScreen1.SetVisible(False)
                            Call NSDMsgBox(StrLw_Msg, MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                            Me.Close()
                            Exit Sub

                    End Select

                End With
                SplashScreen1.SetInitMessage("IMAGE ON")

            Else
                ' When opened from slip input, the menu items that end the program, toggle
                ' visibility or open help are hidden and disabled.
                Me.ToolStripSeparator1.Visible = False
                Me.TSMI_End.Visible = False
                Me.TSMI_End.Enabled = False
                Me.TSMI_Visible.Visible = False
                Me.TSMI_Visible.Enabled = False
                Me.TSMI_HELP.Visible = False
                Me.TSMI_HELP.Enabled = False
            End If
            ' Created only when absent, so an instance that already exists is kept.
            If Me.Cls_SpeciallyIndexInfo Is Nothing Then
                Me.Cls_SpeciallyIndexInfo = New NSDClass.NSD_ControlToBuffer_Info.NSD_CONTROL_SPECIALLY_INDEX_INFO
            End If

            'IMEの場所
            Me.StrCls_IME_KanaFilePath = GetAppDataFolder()

            'ユーザー台帳
            If ClsPub_Table Is Nothing Then
                ClsPub_Table = New NSDSystemTable
            End If

            ' The list name is the table name with "台帳" removed; for example, a name "商品台帳" gives
            ' "商品", and the window title becomes "商品台帳登録".
            Me.StrCls_MyTableName = ClsPub_Table.TableName.Tbl_GoodsCommonInfo
            Me.StrCls_MyTableListName = Me.StrCls_MyTableName.Replace("台帳", "")

            'プログラムタイトル
            Me.Text = Me.StrCls_MyTableName & "登録"

            ' The data-version check runs only on a standalone start; on failure the management
            ' program is started with argument 1, not the 0 used for the folder failure above.
            If BlnCls_CallDenpyouInput = False Then
                Using InitLw_Main As New Cls_Main_Init
                    Call InitLw_Main.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
                    If InitLw_Main.IsUsedDataVersion = False Then
                        SplashScreen1.SetVisible(False)
                        Call NSDMsgBox("使用できないデータのバージョンです。" & vbCrLf & "先に管理台帳登録でデータを登録してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                        '
                        Call RunKanriPg(1)

                        Me.BlnCls_Restart = True
                        Me.BlnCls_WriteProgramIni_NotSave = True
                        Me.Close()
                        Exit Sub

                    End If
                End Using
            End If

            'データファイル情報を取得
            Me.Cls_FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_GoodsCommonInfo)

            ' Fixed at 14 before the read-ID list is cleared.
            Me.Int32Cls_ReadDataID_MaxCount = 14


            Call ClearReadID()

            '各テーブルの番号を取得する
            Dim IntLw_Ans As Integer
            ' The position of the first entry whose FileNo matches this form's file becomes the
            ' main table number, so a match at index 5 gives TableNo 5. If nothing matches,
            ' IntCls_MainTableNo keeps its earlier value. This number later indexes the saved
            ' search key and is passed to the input helper.
            For IntLw_Ans = 0 To ClsPub_DataFile.UseTableName.Count - 1
                If Me.Cls_FileInfo.FileNo = CType(ClsPub_DataFile.UseTableName(IntLw_Ans), NSDDataFile.NSD_DataFileInfoName).FileNo Then
                    Me.IntCls_MainTableNo = CType(IntLw_Ans, NSDSystemTable.TableNo)

                    Exit For
                End If
            Next
            ' The shared table writer is created and given its input settings only once; later
            ' loads reuse it.
            If ClsPub_SystemTableWrite Is Nothing Then
                ClsPub_SystemTableWrite = New NSDSystemTableWrite
                ClsPub_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If
            ' Built once, bound to this form's window handle.
            If Me.Cls_KeyInfo Is Nothing Then
                Me.Cls_KeyInfo = New NSDClass.NSD_ControlFKeyInfo(Me.Handle)
            End If
            With Cls_KeyInfo
                .ParentForm = Me
                .StdHeight = 35
                .KeyPanel = Me.P_KeyInfo
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList, "一覧")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData, "新規")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write, "登録")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg, "台帳登録")

                '台帳登録のときは、プログラムを閉じる
                Dim StrLw_EndMsg As String = Nothing

                ' The end key closes only this form when called from slip input, so its caption
                ' differs from the standalone "終了".
                If BlnCls_CallDenpyouInput = False Then
                    StrLw_EndMsg = "終了"
                Else
                    StrLw_EndMsg = "閉じる"
                End If

                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, StrLw_EndMsg)
                ' The panel is built after all five keys are registered; the list and
                ' ledger-registration keys then start disabled.
                .SetKeyPanel()
                .KeyEnabled(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False
                .KeyEnabled(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg) = False
            End With

            'ヘルプリストの横幅固定
            Call SetHelpList(True)

            'その他の台帳情報をセットする
            Call SetOtherFormInfo(True)

            ' Fills SngCls_FontRate with width ratios per text size before the search key names
            ' and controls are set up.
            Call SetTextBoxInitInfo() 'サイズはpgとcliant


            Call SetSearchKeyName()
            Call Init_Control()

            '伝票入力用のデータをセットする
            If Me.Cls_InpuCommon Is Nothing Then
                Me.Cls_InpuCommon = New NSDInputCommon
            End If
            Me.Cls_InpuCommon.MainTableNo = Me.IntCls_MainTableNo
            Me.Cls_InpuCommon.SystemTableWrite = ClsPub_SystemTableWrite
            ' Uses Cls_MainCtrlInfo, which must already be built by the set-up calls above, or
            ' this line raises an error and the form closes.
            Me.Cls_InpuCommon.OneCtrlInfo = Me.Cls_MainCtrlInfo.Cls_OneTableInfo(Me.IntPrv_MainCtrlInfoNo)

            'タブのコントロールを作る
            If Me.Cls_TabManager Is Nothing Then
                Me.Cls_TabManager = New NSDTabPageManager(Me.Tab_Goods)
            End If
            ' Each table flagged unused in Bln_Used hides its tab; an index with no matching case
            ' leaves TabLw_Tab as Nothing and is skipped. Changes are applied together by
            ' RefreshTabPageVisible.
            For IntLw_Ans = 0 To Me.Cls_MainCtrlInfo.Bln_Used.Length - 1
                If Me.Cls_MainCtrlInfo.Bln_Used(IntLw_Ans) = False Then
                    Dim TabLw_Tab As TabPage = Nothing
                    Select Case IntLw_Ans
                        Case NSD_PG_CtrlTableInfo.Table_GoodsHyakaten1Info
                            TabLw_Tab = Me.TabHyakkaten01
                        Case NSD_PG_CtrlTableInfo.Table_GoodsHyakaten02Info
                            TabLw_Tab = Me.TabHyakkatenType2
                        Case NSD_PG_CtrlTableInfo.Table_GoodsKaguInfo
                            TabLw_Tab = Me.TabKagu
                        Case NSD_PG_CtrlTableInfo.Table_GoodsKashiInfo
                            TabLw_Tab = Me.TabKashi
                        Case NSD_PG_CtrlTableInfo.Table_GoodsGyousaiInfo
                            TabLw_Tab = Me.TabGyousai
                        Case NSD_PG_CtrlTableInfo.Table_GoodsTypeCInfo
                            TabLw_Tab = Me.TabCType
                        Case NSD_PG_CtrlTableInfo.Table_GoodsTypeEInfo
                            TabLw_Tab = Me.TabEType
                        Case NSD_PG_CtrlTableInfo.Table_GoodsSportsInfo
                            TabLw_Tab = Me.TabSports
                        Case NSD_PG_CtrlTableInfo.Table_GoodsTurnaroundInfo
                            TabLw_Tab = Me.TabTurnaround
                        Case NSD_PG_CtrlTableInfo.Table_GoodsGaldenexInfo
                            TabLw_Tab = Me.TabGaldenex
                        Case NSD_PG_CtrlTableInfo.Table_GoodsSagawaInfo
                            TabLw_Tab = Me.TabSagawa
                        Case NSD_PG_CtrlTableInfo.Table_GoodsSeinouInfo
                            TabLw_Tab = Me.TabSeinou
                        Case NSD_PG_CtrlTableInfo.Table_GoodsYubinInfo
                            TabLw_Tab = Me.TabYuBin
                    End Select
                    If TabLw_Tab IsNot Nothing Then
                        Me.Cls_TabManager.SetTabPageVisible(Me.Tab_Goods.TabPages.IndexOf(TabLw_Tab), False)
                    End If

                End If
            Next
            '
            Me.Cls_TabManager.RefreshTabPageVisible()


            'フォーム全体の部品の位置を保存
            Using StaLw_State As New NSDClass.NSD_ControlStateInfo
                ' The initial layout is captured before scaling. NUD_DispData keeps its size, and
                ' the scale rate for the chosen display size is stored in SngPub_DispSizeRate for
                ' shared use.
                StaLw_State.GetInitState(Me)
                StaLw_State.AddNotSizeChangeCtrl(NUD_DispData)
                StaLw_State.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                SngPub_DispSizeRate = StaLw_State.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using
            ' Help labels are resized again after scaling so their text fits the new size.
            If Me.Cls_HelpLabelList IsNot Nothing Then
                For IntLw_Ans = 0 To Me.Cls_HelpLabelList.Count - 1
                    CType(Me.Cls_HelpLabelList(IntLw_Ans), NSDLabel).AutoSizeRefresh()
                Next
            End If


            Call RestTextStdFont()

            ' The form is centred after scaling, so the position uses its final size.
            Using PosLw_Start As New NSDClass.NSD_WindowsStartPosition
                PosLw_Start.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)

            End Using


            ' The saved search key number for the main table must be a valid item index of
            ' Cmb_SearchKeyName. Otherwise the exception ends Load here with a message.
            Cmb_SearchKeyName.SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(Me.IntCls_MainTableNo)

            'クリア
            Call ClearData(True)

            'テーブルの上限値をセットする
            Call SetLbl_WriteMaxDataCount()

            Call SetBeforeSearchText()

            Call SetChecked_TSMI_Visible_Info()


            '文字の大きさ
            ChangeDispFontSize()
            ' The key panel is rebuilt after the font size changes, so the keys match the new
            ' size.
            Me.Cls_KeyInfo.ReSetKeyPanel(Me.P_KeyInfo)

            '見積書から呼び出されたとき、初期データがある場合、データを取得する
            If Me.BlnCls_SetInitData = True Then
                If Me.Cls_WriteIDList Is Nothing Then
                    Me.Cls_WriteIDList = New ArrayList
                End If
                Me.Cls_WriteIDList.Clear()

                Dim IntLw_Ans2 As Integer
                ' Each table number is paired with the same-index entry of InitGoodsInfo and
                ' copied into that table's control buffer.
                For IntLw_Ans = 0 To Me.IntCls_InitGoodsTableNo.Length - 1
                    Me.SetAnyCtrlToInitDataBuffer(Me.IntCls_InitGoodsTableNo(IntLw_Ans), Me.Cls_InitGoodsInfo(IntLw_Ans))
                Next
                Call SetNewNoInputText()

                Dim TabLw_Tab As TabPage = Nothing
                ' The tab is chosen from the second table number (index 1), not the first; a
                ' number with no case selects no tab.
                Select Case Me.IntCls_InitGoodsTableNo(1)


                    Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info
                        TabLw_Tab = Me.TabHyakkaten01
                    Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info
                        TabLw_Tab = Me.TabHyakkatenType2
                    Case NSDSystemTable.TableNo.Tbl_GoodsKaguInfo
                        TabLw_Tab = Me.TabKagu
                    Case NSDSystemTable.TableNo.Tbl_GoodsKashiInfo
                        TabLw_Tab = Me.TabKashi
                    Case NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo
                        TabLw_Tab = Me.TabGyousai
                    Case NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo
                        TabLw_Tab = Me.TabCType
                    Case NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo
                        TabLw_Tab = Me.TabEType
                    Case NSDSystemTable.TableNo.Tbl_GoodsSportsInfo
                        TabLw_Tab = Me.TabSports
                    Case NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo
                        TabLw_Tab = Me.TabTurnaround
                    Case NSDSystemTable.TableNo.Tbl_GoodsGALDENEXInfo
                        TabLw_Tab = Me.TabGaldenex
                    Case NSDSystemTable.TableNo.Tbl_GoodsSagawaInfo
                        TabLw_Tab = Me.TabSagawa
                    Case NSDSystemTable.TableNo.Tbl_GoodsSeinouInfo
                        TabLw_Tab = Me.TabSeinou
                    Case NSDSystemTable.TableNo.Tbl_GoodsYubinInfo
                        TabLw_Tab = Me.TabYuBin

                End Select
                If TabLw_Tab IsNot Nothing Then

                    ' The page is looked up in the current TabPages collection; if it is not found
                    ' there, the selected tab is left unchanged.
                    For IntLw_Ans2 = 0 To Me.Tab_Goods.TabPages.Count - 1
                        If Me.Tab_Goods.TabPages(IntLw_Ans2).Equals(TabLw_Tab) = True Then
                            Me.Tab_Goods.SelectedTab = Me.Tab_Goods.TabPages(IntLw_Ans2)
                            Exit For
                        End If
                    Next

                End If
                ' The write button is enabled only when the loaded initial data passes
                ' Is_WriteOkData.
                If Me.Is_WriteOkData() = True Then Me.SetEnabled_WriteButton(True)


            End If

        Catch ex As Exception
            ' Any error during loading ends here: the form is flagged for restart, its settings
            ' are not saved, the message is shown and the form closes.
            Me.BlnCls_Restart = True
            Me.BlnCls_WriteProgramIni_NotSave = True
            ' The splash screen exists only on a standalone start, so it is hidden only then.
            If Me.BlnCls_CallDenpyouInput = False Then SplashScreen1.SetVisible(False)
            Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Me.Close()
        Finally
            Me.ResumeLayout()
        End Try

    End Sub
    ''' <summary>
    ''' Resets the standard font of every text box in used tables, skipping Nothing entries, and
    ''' then of each search text box. Any error stops the rest of the loop without a message.
    ''' </summary>
    Private Sub RestTextStdFont()
        Try
            'フォントの大きさと幅を補正する
            Dim IntLw_Ans As Integer
            Dim IntLw_Ans2 As Integer
            Dim IntLw_Ans3 As Integer

            'サーチボックス以外
            For IntLw_Ans = 0 To Me.Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                ' Tables flagged unused in Bln_Used are skipped, matching the tabs hidden during
                ' Load.
                If Me.Cls_MainCtrlInfo.Bln_Used(IntLw_Ans) = False Then Continue For
                With Me.Cls_MainCtrlInfo.Cls_OneTableInfo(IntLw_Ans)


                    For IntLw_Ans2 = 0 To .Cls_TextBox.Length - 1
                        If .Cls_TextBox(IntLw_Ans2) IsNot Nothing Then
                            .Cls_TextBox(IntLw_Ans2).ResetStdFont()

                        End If
                    Next

                End With
            Next
            ' Search text boxes are not checked for Nothing; an empty slot raises an error that
            ' the Catch silently ends.
            For IntLw_Ans3 = 0 To Me.Cls_SearchTextBox.Length - 1
                Me.Cls_SearchTextBox(IntLw_Ans3).ResetStdFont()
            Next

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Measures the width of "Aあ" at each input text size and stores each width as a ratio to the
    ''' width at size 0. Errors are swallowed, so entries that could not be measured keep their
    ''' earlier values.
    ''' </summary>
    Private Sub SetTextBoxInitInfo()
        Try
            Dim IntLw_Ans As Integer
            Dim IntLw_Ans2 As Integer

            '文字列　１．A　２．あ　３．ア  ４．半角文字　１．A　２．あ　３．ア   
            ReDim SngCls_FontRate(5)
            ' A small bitmap is used only to obtain a Graphics object for measuring; its size does
            ' not affect MeasureString.
            Using BitLw_Bit As New Bitmap(50, 50)
                Dim GraLw_Gra As Graphics = Nothing
                Try
                    GraLw_Gra = Graphics.FromImage(BitLw_Bit)
                    For IntLw_Ans = 0 To SngCls_FontRate.Length - 1
                        Using FntLw_Font As New System.Drawing.Font(Me.Font.FontFamily, GetTextFontSize(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize, CType(IntLw_Ans, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE)))
                            Dim SizLw_Si As SizeF = GraLw_Gra.MeasureString("Aあ", FntLw_Font)
                            SngCls_FontRate(IntLw_Ans) = SizLw_Si.Width
                        End Using
                    Next
                Catch ex As Exception
                Finally
                    ' The Graphics object is disposed even when measuring fails, before the
                    ' bitmap's Using block ends.
                    If GraLw_Gra IsNot Nothing Then
                        GraLw_Gra.Dispose()
                        GraLw_Gra = Nothing
                    End If
                End Try
            End Using
            ' The loop runs backwards from 5 to 1, so element 0 still holds the raw base width
            ' while the others are divided. For example, base 20 and width 30 give a ratio of 1.5.
            For IntLw_Ans2 = SngCls_FontRate.Length - 1 To 1 Step -1
                SngCls_FontRate(IntLw_Ans2) = SngCls_FontRate(IntLw_Ans2) / SngCls_FontRate(0)
            Next
            ' Element 0 is set to 1 last, after it has been used as the divisor for the others.
            SngCls_FontRate(0) = 1
        Catch ex As Exception
        End Try
    End Sub
End Class
