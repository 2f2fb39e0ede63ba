Option Strict Off
Option Explicit On

Imports SyneLin

Partial Public Class SFrm_UriagesyuukeiMain
    Inherits System.Windows.Forms.Form

#Region "フォームイベント"

    ''' <summary>
    ''' フォームロード
    ''' </summary>
    Private Sub SFrm_UriagesyuukeiMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' SuspendLayout here pairs with the ResumeLayout in Finally. Layout therefore resumes
            ' whether loading finishes, leaves early through one of the Exit Try paths or ends in
            ' the Catch block.
            Me.SuspendLayout()

            ' Start-up flags, the program name and system initialisation are set up before
            ' anything reads ClsPub_PgInfo or the data folders below.
            Call SetStartResetFlag()
            Call SetSystemLProgramName(CstClsStr_SystemName)
            Call System_Initialize(CstClsStr_SystemName, CstClsStr_SystemOldName, True)

            'アプリケーション再起動フラグリセット
            BlnCls_Restart = False

            'PGコード初期化
            Call Init_PGControl(Me)
            ' Environment.GetCommandLineArgs returns the program path as element 0, followed by
            ' the arguments. The count is the upper bound plus one, so a start with two arguments
            ' gives a count of 3.
            StrPub_PgCommandLineValue = Environment.GetCommandLineArgs
            IntPub_PgCommandLineValueCount = StrPub_PgCommandLineValue.GetUpperBound(0) + 1

            IntPub_PgLoaderCheckValue_Minus1 = -1
            IntPub_PgLoaderSetNoValue_01 = 1
            IntPub_PgLoaderSetNoValue_02 = 2
            IntPub_PgLoaderSetNoValue_03 = 3
            IntPub_PgLoaderSetNoValue_04 = 5

            ' End stops the whole process at once. The form never closes normally, and neither the
            ' FormClosing nor the FormClosed handler below runs.
            If Fnc_IsRunDebug() Then
                End
            End If

            '初期画面表示(データ読込み)
            SplashScreen1.SetInitMessage("IMAGE OFF")
            SplashScreen1.SetInitMessage("プログラムの初期データを読み込み中。")

            Call Fnc_RegInputShow(Now, IntPub_ProgramSerialNo, IntPub_ProgramSerialNoDummy, False, False)

            'プログラムの初期化
            Call Pg_Initialize(Me, Cls_Main_Init.NSD_Program_Style.PG_DataOut)
            ' The default program info must be in ClsPub_PgInfo before IsSetOkMainDataFolder and
            ' the data-file set-up read its folders.
            Call SetDefaultPgInfo(ClsPub_PgInfo)

            ' Each early exit sets BlnCls_Restart and BlnCls_WriteProgramIni_NotSave before Close,
            ' so closing asks nothing and saves no settings.
            If IsSetOkMainDataFolder(ClsPub_PgInfo, False, NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NoCheck) = False Then
                'データの保存先を管理台帳で設定してもらう
                SplashScreen1.SetVisible(False)
                ' This path and the data-version failure further down both call RunKanriPg, with
                ' the arguments 0 and 1 respectively, before closing.
                Call RunKanriPg(0)
                BlnCls_Restart = True
                BlnCls_WriteProgramIni_NotSave = True
                Me.Close()
                Exit Try
            End If

            'アップグレードが必要な場合はメッセージを出して終わる
            Select Case ClsPub_PG_RUN_INFO.Int32_Priority01
                ' Only the priority values 0 and 1 end start-up here. Any other value falls
                ' through the Select and loading continues.
                Case 0, 1
                    Dim StrMsg As String
                    StrMsg = "現在の使用ライセンスでは使えません。"
                    StrMsg &= vbCrLf
                    StrMsg &= "使用するには、アップグレード用のライセンスキーをご購入してアップグレードを行ってください。"
                    BlnCls_Restart = True
                    BlnCls_WriteProgramIni_NotSave = True
                    SplashScreen1.SetVisible(False)
                    Call NSDMsgBox(StrMsg, MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                    Me.Close()
                    Exit Try
            End Select

            ' The splash image comes back only after the folder and licence checks have passed.
            SplashScreen1.SetInitMessage("IMAGE ON")

            'データ管理クラスの生成
            ClsPub_Table = New NSDSystemTable

            ' The Using block disposes the init object even when the version check leaves through
            ' Exit Try.
            Using Cls_Init As New Cls_Main_Init
                ' The data-file info is built from the system and client data folders in
                ' data-output style. IsUsedDataVersion then judges the data that was found there.
                Cls_Init.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataOut)

                'データバージョンチェック
                If Cls_Init.IsUsedDataVersion = False Then
                    SplashScreen1.SetVisible(False)
                    Call NSDMsgBox("使用できないデータのバージョンです。" & vbCrLf & _
                                   "先に管理台帳登録でデータを登録してください。", MessageBoxButtons.OK, Nothing, _
                                   MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                    Call RunKanriPg(1)
                    BlnCls_Restart = True
                    BlnCls_WriteProgramIni_NotSave = True
                    Me.Close()
                    Exit Try
                End If
            End Using

            '使用するファイル情報
            Cls_CustomerFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_CustomerCommonInfo)
            ' The sales-slip header file info set here is the file that GetSearchDataList searches
            ' by billing day.
            Cls_UriageDenpyouHeaderFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_UriageDenpyou)
            Cls_UriageDenpyouMeisaiFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_UriageMeisai)

            ' SetControl reads the input settings of the customer table from it.
            If ClsPub_SystemTableWrite Is Nothing Then
                ' This object is created only once and is kept across later loads. Init_InputInfo
                ' is called with Nothing and two -1 values.
                ClsPub_SystemTableWrite = New NSDSystemTableWrite
                ClsPub_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If

            ' SetControl writes today's date into the billing-date boxes with it.
            If Cls_Date Is Nothing Then
                Cls_Date = New NSDDate
            End If

            'ファンクションキー
            If Cls_KeyInfo Is Nothing Then
                ' The function-key helper is bound to this form's window handle and is created
                ' only if it does not exist yet.
                Cls_KeyInfo = New NSDClass.NSD_ControlFKeyInfo(Me.Handle)
            End If
            ' The three labelled keys are registered first. SetKeyPanel then builds the key panel
            ' from them, and only after that are individual keys hidden.
            With Cls_KeyInfo
                .ParentForm = Me
                ' StdHeight is the base height, 35, given to the key panel.
                .StdHeight = 35
                .KeyPanel = P_KeyInfo

                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList, "一覧")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, "出力")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, "終了")

                .SetKeyPanel()

                '未使用のF-Keyボタンを非表示にする
                .ShowControl(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False
                ' The ShowWritePg key is hidden even though no label was registered for it above.
                .ShowControl(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg) = False
            End With

            ' The font rates must exist before the help lists and text boxes take them.
            Call SetTextBoxInitInfo()

            ' SetHelpList(True) builds the help lists, and FormClosed releases them with
            ' SetHelpList(False). SetTextBoxInitInfo must already have filled SngCls_FontRate.
            Call SetHelpList(True)

            ' Controls are set up after the help lists exist. Per the earlier comments, this step
            ' also uses ClsPub_SystemTableWrite and Cls_Date.
            Call SetControl()

            '状態変更
            Dim PeculiarType() As Type = {GetType(SyneLin.WaitAnime)}
            ' The state helper records the initial state of every control, treating WaitAnime
            ' controls in their own way. It then applies the client's display size and returns the
            ' matching scale rate, stored in SngPub_DispSizeRate.
            Using Cls_State As New NSDClass.NSD_ControlStateInfo
                Cls_State.UsePeculiarType = PeculiarType
                Cls_State.GetInitState(Me)
                Cls_State.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                SngPub_DispSizeRate = Cls_State.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using

            'ヘルプ表示ラベルの再設定
            If Cls_HelpLabelList IsNot Nothing Then
                ' Help labels recompute their auto size after scaling, because their fonts may
                ' have changed.
                For i As Integer = 0 To Cls_HelpLabelList.Count - 1
                    DirectCast(Cls_HelpLabelList(i), NSDLabel).AutoSizeRefresh()
                Next
            End If

            'テキストフォントリセット
            If Cls_TextBox IsNot Nothing Then
                ' Each text box resets to its standard font after the scaling step has run.
                For i As Integer = 0 To Cls_TextBox.Length - 1
                    Cls_TextBox(i).ResetStdFont()
                Next
            End If

            ' The window is centred only after scaling, so the final size is used.
            Using Cls_Form As New NSDClass.NSD_WindowsStartPosition
                Cls_Form.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

            'チェック状態読み込み
            Call SetChecked_TSMI_Visible_Info()

            'フォントの大きさを合わせる
            Call ChangeDispFontSize()

            'F-Key制御初期化
            Call Cls_KeyInfo.ReSetKeyPanel(P_KeyInfo)

            '検索中の中止確認用タイマー(検索中のみ動作)
            If Cls_ServerTimer Is Nothing Then
                ' A System.Timers.Timer without a SynchronizingObject raises Elapsed on a
                ' thread-pool thread. It ticks every 500 ms but stays disabled until
                ' GetSearchDataList enables it.
                Cls_ServerTimer = New System.Timers.Timer
                Cls_ServerTimer.Interval = 500
                Cls_ServerTimer.Enabled = False
                AddHandler Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick
            End If

        Catch ex As Exception
            ' Any exception during loading sets both flags. FormClosing then asks no question and
            ' FormClosed saves no settings for this close.
            BlnCls_Restart = True
            BlnCls_WriteProgramIni_NotSave = True
            SplashScreen1.SetVisible(False)
            NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Me.Close()
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' 文字サイズごとの拡大率(標準=1)
    ''' </summary>
    Private Sub SetTextBoxInitInfo()
        ' SngCls_FontRate gets six entries, indexes 0 to 5, one for each text-size step.
        Try
            ReDim SngCls_FontRate(5)

            ' The small bitmap exists only to provide a Graphics object for measuring text.
            Using Bmp As New Bitmap(50, 50)
                Dim Gra As Graphics = Nothing
                Try
                    Gra = Graphics.FromImage(Bmp)
                    For i As Integer = 0 To SngCls_FontRate.Length - 1
                        ' GetTextFontSize maps the client's display size and step i to a point
                        ' size in the form's font family.
                        Using MeasureFont As New Font(Me.Font.FontFamily, GetTextFontSize(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize, i))
                            ' The sample holds one Latin and one full-width character, so each
                            ' rate reflects both kinds of text. Only the width is kept.
                            Dim Str_Size As SizeF = Gra.MeasureString("Aあ", MeasureFont)
                            SngCls_FontRate(i) = Str_Size.Width
                        End Using
                    Next
                Catch ex As Exception

                Finally
                    If Gra IsNot Nothing Then
                        Gra.Dispose()
                        Gra = Nothing
                    End If
                End Try
            End Using

            ' Downward, so entry 0 keeps the raw width until the others are divided by it.
            For i As Integer = SngCls_FontRate.Length - 1 To 1 Step -1
                ' Rates are relative to step 0. For example, widths of 20, 25 and 30 become 1,
                ' 1.25 and 1.5. If measuring failed, unmeasured entries stay 0.
                SngCls_FontRate(i) = SngCls_FontRate(i) / SngCls_FontRate(0)
            Next
            ' Step 0 is set to exactly 1 only after the other steps have been divided by its raw
            ' width.
            SngCls_FontRate(0) = 1

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' ファンクションキー
    ''' </summary>
    Private Sub SFrm_UriagesyuukeiMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Keys are matched against the configured key codes, not fixed Keys values. Select Case
        ' tests them in order, so the first matching case wins.
        Try
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    '終了(検索中はFormClosingで中止の確認となる)
                    Call PgEnd()

                ' During a search the print key's caption reads 中止. GetSearchDataList changes it
                ' and restores 出力 when it finishes.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print
                    '出力(検索中は中止)
                    Call Btn_PrintOut_Click_Sub()
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs before every close, including the Me.Close calls on Load's failure paths.
    ''' </summary>
    Private Sub SFrm_UriagesyuukeiMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' While a search runs, the close is cancelled and the search is asked to stop.
            If BlnCls_Searching = True Then
                ' IsStop sees this request on its next DoEvents pass and asks the user to confirm.
                ' The form itself stays open.
                BlnCls_SearchStopCheck = True
                e.Cancel = True
            Else
                ' The end question appears only when the setting asks for it and the close is not
                ' one of Load's failure paths, all of which set BlnCls_Restart.
                If ClsPub_PgInfo.Cls_SystemInfo.Bln_PgEndMsg = True AndAlso BlnCls_Restart = False Then
                    If NSDMsgBox("プログラムを終了します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then
                        ' Answering No cancels the close, and the form stays open.
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Teardown runs in a fixed order: timer, date helper, function keys, help lists, saved
    ''' settings, text boxes, radio buttons, help labels, the customer group list, and finally
    ''' Pg_End_Dispose.
    ''' </summary>
    Private Sub SFrm_UriagesyuukeiMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The timer is stopped and unhooked before Dispose, so no Elapsed arrives during teardown.
            If Cls_ServerTimer IsNot Nothing Then
                Cls_ServerTimer.Enabled = False
                RemoveHandler Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick
                Cls_ServerTimer.Dispose()
                Cls_ServerTimer = Nothing
            End If

            ' Only the reference is dropped here; no Dispose is called on the date helper.
            Cls_Date = Nothing

            If Cls_KeyInfo IsNot Nothing Then
                Cls_KeyInfo.Dispose()
                Cls_KeyInfo = Nothing
            End If

            'ヘルプリストの解放
            Call SetHelpList(False)

            '出力方法・レイアウトの保存
            If BlnCls_WriteProgramIni_NotSave = False Then
                ' The ini files are read back into ClsPub_PgInfo first. Only the output style and
                ' the Excel ornament are then overwritten before everything is written back.
                Call ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
                With ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo
                    ' The combo box index is stored as it is: 0 for screen output, 1 for Excel.
                    .Int_UriagesyuukeiOutStyle = Cmb_OutStyle.SelectedIndex
                    ' If neither ornament radio button is checked, the value read from the ini
                    ' file is kept.
                    If RB_Ornament01.Checked = True Then
                        .Int_UriagesyuukeiOutExcel_Ornament = ClsSystemMain.NSD_EXCEL_ORNAMENT_STYLE.Style_Nothing
                    ElseIf RB_Ornament02.Checked = True Then
                        .Int_UriagesyuukeiOutExcel_Ornament = ClsSystemMain.NSD_EXCEL_ORNAMENT_STYLE.Style_Print
                    End If
                End With
                ' The write happens only when no failure path set BlnCls_WriteProgramIni_NotSave.
                Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)
            End If

            ' Handlers are removed before each text box and its calendar are disposed.
            If Cls_TextBox IsNot Nothing Then
                ' Every non-Nothing text box is unhooked, then its sub-form is released, and then
                ' it is disposed. The array itself is dropped last.
                For i As Integer = 0 To Cls_TextBox.Length - 1
                    If Cls_TextBox(i) IsNot Nothing Then
                        RemoveHandler Cls_TextBox(i).Event_TextGotFocus, AddressOf TextBox_GotFocus
                        RemoveHandler Cls_TextBox(i).Event_TextKeyDown, AddressOf TextKeyDown
                        RemoveHandler Cls_TextBox(i).Event_TextLostFocus, AddressOf TextBox_LostFocus
                        If Cls_TextBox(i).SetButton IsNot Nothing Then
                            RemoveHandler Cls_TextBox(i).SetButton.Click, AddressOf Btn_HelpList_Click
                        End If
                        ' Dispose_SubForm releases the box's dialog form and the calendar in its
                        ' Tag while the box still exists.
                        Call Dispose_SubForm(Cls_TextBox(i))

                        Cls_TextBox(i).Dispose()
                        Cls_TextBox(i) = Nothing
                    End If
                Next
                Cls_TextBox = Nothing
            End If

            ' Each radio button in the array is disposed and cleared before the array is dropped.
            If Cls_RadioButton IsNot Nothing Then
                For i As Integer = 0 To Cls_RadioButton.Length - 1
                    Cls_RadioButton(i).Dispose()
                    Cls_RadioButton(i) = Nothing
                Next
                Cls_RadioButton = Nothing
            End If

            ' Labels are disposed one by one, then the list is cleared and released.
            If Cls_HelpLabelList IsNot Nothing Then
                For i As Integer = 0 To Cls_HelpLabelList.Count - 1
                    DirectCast(Cls_HelpLabelList(i), NSDLabel).Dispose()
                Next
                Cls_HelpLabelList.Clear()
                Cls_HelpLabelList = Nothing
            End If

            If Cls_CustomerGroupList IsNot Nothing Then
                ' The result handler is removed before Dispose, so no result event reaches this
                ' form afterwards.
                RemoveHandler Cls_CustomerGroupList.CustomerGroupListResult, AddressOf Event_CustomerGroupListResult
                Cls_CustomerGroupList.Dispose()
                Cls_CustomerGroupList = Nothing
            End If

            ' The shared program-end cleanup runs last, after all of this form's own objects are
            ' released.
            Call Pg_End_Dispose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Refresh repaints at once, which redraws the menu underline at the new position.
    ''' </summary>
    Private Sub SFrm_UriagesyuukeiMain_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        Try
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every repaint redraws the menu underline through PaintMenuUnderLine, using this Paint
    ''' event's graphics.
    ''' </summary>
    Private Sub SFrm_UriagesyuukeiMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            'メニューに焦点がない時にハイライトしない
            Call PaintMenuUnderLine(MenuStrip1, e)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "売上集計"

    ''' <summary>
    ''' 請求日の範囲の売上伝票を検索し、グループ・〆日(請求日)・取引先ごとの金額を集計して、画面またはExcelに出力する
    ''' </summary>
    ''' <returns>出力した明細の件数</returns>
    Private Function GetSearchDataList() As Integer
        ' The return value counts only detail rows added to the group lists; total rows are not
        ' counted. Every early exit returns 0 or the count reached so far.
        GetSearchDataList = 0
        ' Re-entrant calls (possible through DoEvents during the search) return at once.
        If BlnCls_Searching Then Exit Function
        ' The flag is set before any control changes. Only the Finally block below clears it.
        BlnCls_Searching = True

        '検索停止確認フラグOFF
        BlnCls_SearchStopCheck = False
        '検索停止フラグOFF
        BlnCls_SearchStop = False

        ' Search controls are disabled, the wait animation starts, and the stop-check timer runs
        ' only for the duration of the search.
        Call SetEnabled_SearchCtrl(False)
        Call SetWaiteAnime(True)
        Cls_ServerTimer.Enabled = True

        ' One progress step per status message: search and totals, then Excel's own steps.
        IntCls_ProgressBarCount = 0
        ' The progress maximum depends on the output. Screen output uses 2 steps, Excel without
        ' totals 6, and Excel with totals (RB_Ornament02) 7.
        Dim IntLocal_ProgressBarMaxValue As Integer = 2
        If Cmb_OutStyle.SelectedIndex = 1 Then
            IntLocal_ProgressBarMaxValue = 6
            If RB_Ornament02.Checked Then IntLocal_ProgressBarMaxValue = 7
        End If
        Call SetProgressBar(0, IntLocal_ProgressBarMaxValue)
        Call SetStatusLabel("データ検索中...")

        ' While searching, the output key reads "中止" and END and help are off; Finally restores them.
        Dim BlnLocal_HelpListFlg As Boolean = Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList)
        ' The help key's earlier state, read just above, is restored in Finally. The END key is
        ' simply set back to True there.
        Cls_KeyInfo.ChangeKeyString(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, "中止")
        Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False
        Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END) = False

        Try
            '請求日の範囲で売上伝票を検索する(指定のない側は範囲の端まで)
            Dim ClsLocal_ArgInfo As New NSD_PG_SetSearchArgumentInfo
            With ClsLocal_ArgInfo
                ' The search uses the header file's billing-day index, with one start value and
                ' one end value.
                .IntCls_SearchInfoNo = NSDSystemTable.NSDSearch_UriageCommonHeader.NSD_SearchIndexNo.Index_SeikyuDay
                .Cls_FileInfo = Cls_UriageDenpyouHeaderFileInfo
                ReDim .StrCls_StartData(0)
                ' StrCls_SeikyuYMD holds the start and end billing days from the form. They become
                ' the only key field values.
                .StrCls_StartData(0) = StrCls_SeikyuYMD(CYRIBEX_SE_Index.Index_Start)
                ReDim .StrCls_EndData(0)
                .StrCls_EndData(0) = StrCls_SeikyuYMD(CYRIBEX_SE_Index.Index_End)
            End With
            ' SetSearchArgumentInfo builds the start and end keys and sets every start get-style
            ' to greater-or-equal.
            Call SetSearchArgumentInfo(ClsLocal_ArgInfo, True)

            Dim BlnLocal_Check As Boolean = False
            Dim IntLocal_GetCount As Integer = 0
            With ClsLocal_ArgInfo
                ' One end get-style is created per key field, each less-or-equal, so the
                ' billing-day range includes both ends.
                ReDim .IntCls_GetEndStyle(.IntCls_GetStyle.Length - 1)
                For i As Integer = 0 To .IntCls_GetEndStyle.Length - 1
                    .IntCls_GetEndStyle(i) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                Next

                ' Both data-file event handlers are attached only for this one search call.
                AddHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchOneDataCheckEventHandler
                AddHandler ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetOneDataEventHandler
                Try
                    ' On success, Cls_SearchKeyList holds one entry per matching header record. An
                    ' exception is swallowed here and leaves BlnLocal_Check False.
                    BlnLocal_Check = ClsPub_DataFile.GetInputSearchKeyData(.Cls_SearchArgumentInfo, .IntCls_GetStyle, .IntCls_GetEndStyle, .Cls_FSearchInfo, _
                                                                           .IntCls_SearchInfoNo, .Cls_SearchKeyList, IntLocal_GetCount, _
                                                                           NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)
                Catch ex As Exception
                Finally
                    ' Removed in Finally so a failed search leaves no handler attached.
                    RemoveHandler ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetOneDataEventHandler
                    RemoveHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchOneDataCheckEventHandler
                End Try
            End With

            ' A stop confirmed during the search ends the method here. Finally still restores the
            ' UI.
            If IsStop() Then Exit Try

            ' A failed search, a missing key list and an empty key list all lead to the same "no
            ' data" message.
            If BlnLocal_Check = False OrElse ClsLocal_ArgInfo.Cls_SearchKeyList Is Nothing OrElse ClsLocal_ArgInfo.Cls_SearchKeyList.Length = 0 Then
                Call NSDMsgBox("指定された範囲のデータが見つかりません。" & vbCrLf & "検索の内容を変更して、再度出力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Try
            End If

            ' The status text changes with each phase of the method.
            Call SetStatusLabel("データ集計中...")

            ' The selected pattern decides both the key order (customer before day, or day before
            ' customer) and which output column shows what.
            Dim EnmLocal_OutColNo As NSD_PG_OutColNo = CType(Cmb_Pattern.SelectedItem, NSD_PG_OutColNoInfo).IntCls_OutColNo

            ' 集計区分ごとに、伝票ヘッダーから取引先を取るフィールド
            Dim StrLocal_LinkField As String = "Str_CustomerLinkNo"
            ' The field name is looked up later by reflection on the header record. A total style
            ' not listed here keeps the header's customer link number.
            Select Case IntCls_CustomerTotalStyle
                Case NSD_PG_CustomerTotalStyle.Style_Seikyusaki
                    StrLocal_LinkField = "Str_1Code"
                Case NSD_PG_CustomerTotalStyle.Style_3Jiten
                    StrLocal_LinkField = "Str_3Code"
                Case NSD_PG_CustomerTotalStyle.Style_Otodoke
                    StrLocal_LinkField = "Str_OtodokeCode"
                Case NSD_PG_CustomerTotalStyle.Style_Chain
                    StrLocal_LinkField = "Str_ChainCode"
            End Select

            ' One entry per group + 〆日 + customer; the key also gives the output order.
            Dim ClsLocal_Total As New System.Collections.Hashtable
            ' The hashtable finds an existing total by key, while the list keeps one sortable item
            ' per key for output order. Both hold the same info object.
            Dim ClsLocal_SortList As New System.Collections.ArrayList
            ' The slip reader and the converter are created once and reused for every record.
            Dim ClsLocal_DenData As New NSD_DenpyoDataInfo
            Dim ClsLocal_Uriage As New NSDUriageDenpyou

            For Each ClsLocal_Key As NSDDataFile.NSD_DATA_SearchKeyInfo In ClsLocal_ArgInfo.Cls_SearchKeyList
                ' Each record first gives queued UI messages a chance to run, so a stop request is
                ' seen between records.
                If IsStop() Then Exit Try

                Dim ClsLocal_Denpyou As NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO = Nothing
                ' A slip that cannot be read is skipped without any message.
                If ClsLocal_DenData.ReadDenpyouData(ClsLocal_Key.Int64_RecodeNo, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, ClsLocal_Denpyou) = False Then Continue For

                ' 伝票の種類ごとのヘッダーを共通の形にして、請求日と売価合計を取る
                Dim ClsLocal_StdHeader As NSDSystemTable.CYRIBEXTbl_UriageCommonHeader = Nothing
                Dim ClsLocal_StdMeisai() As NSDSystemTable.NSDTbl_Uriage_Meisai_Common_Info = Nothing
                ' ChangeStdDenpyou turns the first header and its line items into the common form
                ' that provides the billing day and the total selling price. A slip that fails
                ' this conversion is skipped.
                If ClsLocal_Uriage.ChangeStdDenpyou(ClsLocal_Denpyou.Cls_HeaerData(0), ClsLocal_Denpyou.Cls_MeisaiData, ClsLocal_StdHeader, ClsLocal_StdMeisai) = False Then Continue For

                '取引先の指定(得意先)
                Dim Int64Local_CustomerID As Long = ConvertInt64(ClsLocal_Denpyou.Cls_HeaerData(0).Str_CustomerLinkNo)
                ' A customer ID of 0 means all customers. Any other value keeps only slips whose
                ' header links to that customer.
                If IntCls_CustomerID <> 0 AndAlso IntCls_CustomerID <> Int64Local_CustomerID Then Continue For

                'グループの指定(得意先のグループ、0は全て)
                Dim ClsLocal_Customer As NSDSystemTable.NSDTbl_CustomerCommonInfo = GetCustomerData(Int64Local_CustomerID)
                ' Slips whose customer record is missing are skipped. The group filter works the
                ' same way, with group number 0 meaning every group.
                If ClsLocal_Customer Is Nothing Then Continue For
                If IntCls_GetGroupNo <> 0 AndAlso IntCls_GetGroupNo <> ClsLocal_Customer.Int_GroupNo Then Continue For

                '集計区分の取引先(得意先以外は伝票ヘッダーのコードから)
                Dim ClsLocal_TotalCustomer As NSDSystemTable.NSDTbl_CustomerCommonInfo = ClsLocal_Customer
                ' For the other total styles, the totalling customer comes from the code in the
                ' named header field. The group still comes from the slip's own customer.
                If StrLocal_LinkField <> "Str_CustomerLinkNo" Then
                    ' If the field does not exist on the header type, or no customer matches its
                    ' code, the slip is skipped.
                    Dim ClsLocal_Field As System.Reflection.FieldInfo = ClsLocal_Denpyou.Cls_HeaerData(0).GetType.GetField(StrLocal_LinkField)
                    ClsLocal_TotalCustomer = Nothing
                    If ClsLocal_Field IsNot Nothing Then
                        ClsLocal_TotalCustomer = GetCustomerData(ConvertInt64(ClsLocal_Field.GetValue(ClsLocal_Denpyou.Cls_HeaerData(0))))
                    End If
                    If ClsLocal_TotalCustomer Is Nothing Then Continue For
                End If

                ' The yyyy/MM/dd format makes plain string order equal date order, which the key
                ' sort relies on.
                Dim StrLocal_Day As String = Cls_Date.GetDay_DateFormat("yyyy/MM/dd", ClsLocal_StdHeader.Date_SeikyuDay)
                ' Zero padding makes string order match numeric order. Group 2 becomes
                ' "0000000002" and sorts before group 10, "0000000010", whereas the unpadded "10"
                ' would sort before "2".
                Dim StrLocal_Key As String = ClsLocal_Customer.Int_GroupNo.ToString.PadLeft(10, "0"c)
                ' For example, group 3, customer "C01" and a day string D give
                ' "0000000003<TAB>C01<TAB>D" in customer-first order. Otherwise the key is
                ' "0000000003<TAB>D<TAB>C01".
                Select Case EnmLocal_OutColNo
                    Case NSD_PG_OutColNo.ColNo_Group_Customer_SeikyuDay
                        StrLocal_Key &= vbTab & ClsLocal_TotalCustomer.Str_No & vbTab & StrLocal_Day
                    Case Else
                        StrLocal_Key &= vbTab & StrLocal_Day & vbTab & ClsLocal_TotalCustomer.Str_No
                End Select

                ' The Hashtable returns Nothing for a missing key, which starts a new total.
                Dim ClsLocal_Info As NSD_PG_UriageSyuukeiInfo = CType(ClsLocal_Total(StrLocal_Key), NSD_PG_UriageSyuukeiInfo)
                If ClsLocal_Info Is Nothing Then
                    ClsLocal_Info = New NSD_PG_UriageSyuukeiInfo
                    With ClsLocal_Info
                        .IntCls_TotalStyle = NSDTotalStyle.Style_TotalNothing
                        .IntCls_Group = ClsLocal_Customer.Int_GroupNo
                        .StrCls_CustomerNo = ClsLocal_TotalCustomer.Str_No
                        .DateCls_EndDay = ClsLocal_StdHeader.Date_SeikyuDay
                        ' Every output column gets its own data object before any text is set, so
                        ' later code can assign to any column.
                        ReDim .Cls_OutData(NSDColumnsNo.MaxIndex)
                        For EnmLocal_Col As NSDColumnsNo = NSDColumnsNo.Columns_GroupName To NSDColumnsNo.MaxIndex
                            .Cls_OutData(EnmLocal_Col) = New NSD_PG_UriageSyuukeiDataInfo
                        Next
                        ' Group 0 gets a fixed label. Any other group's name is looked up by
                        ' number in the customer group info.
                        If .IntCls_Group = 0 Then
                            .Cls_OutData(NSDColumnsNo.Columns_GroupName).StrCls_OutData = "グループ指定なし"
                        Else
                            .Cls_OutData(NSDColumnsNo.Columns_GroupName).StrCls_OutData = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(.IntCls_Group).Str_Name
                        End If
                        ' The pattern decides which of columns 1 and 2 holds the day and which the customer.
                        Select Case EnmLocal_OutColNo
                            Case NSD_PG_OutColNo.ColNo_Group_Customer_SeikyuDay
                                .Cls_OutData(NSDColumnsNo.Columns_SeikyuDay).StrCls_OutData = ClsLocal_TotalCustomer.Str_RName
                                .Cls_OutData(NSDColumnsNo.Columns_CustomerName).StrCls_OutData = StrLocal_Day
                            Case Else
                                .Cls_OutData(NSDColumnsNo.Columns_SeikyuDay).StrCls_OutData = StrLocal_Day
                                .Cls_OutData(NSDColumnsNo.Columns_CustomerName).StrCls_OutData = ClsLocal_TotalCustomer.Str_RName
                        End Select
                    End With
                    ' The key goes into both collections exactly once, so the sort list has no
                    ' duplicate keys.
                    ClsLocal_Total.Add(StrLocal_Key, ClsLocal_Info)
                    ClsLocal_SortList.Add(New NSDSort.Item_StringSort(StrLocal_Key, ClsLocal_Info))
                End If
                ' The slip's total selling price is added for every slip, including the one that
                ' created the entry.
                ClsLocal_Info.IntCls_Money += ConvertInt64(ClsLocal_StdHeader.Str_TotalBaika)
            Next

            ' This case is reached when the search found records but every one of them was skipped
            ' by the filters above.
            If ClsLocal_SortList.Count = 0 Then
                Call NSDMsgBox("指定された範囲のデータが見つかりません。" & vbCrLf & "検索の内容を変更して、再度出力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Try
            End If

            'グループ・〆日・取引先の順(出力列順)に並べる
            Dim ClsLocal_Sort As New NSDSort.NSDArrayListDataSort
            ' The list is shell-sorted by each item's key string: group, then day and customer in
            ' the pattern's order.
            ClsLocal_Sort.List = ClsLocal_SortList
            ClsLocal_Sort.ShellSort_ItemStringSort()
            ' The list is sorted in place; it is detached so Dispose leaves it intact.
            ClsLocal_Sort.List = Nothing
            ClsLocal_Sort.Dispose()

            ' One list per group. With 集計あり a total row follows each day/customer block and each
            ' group, and the grand total ends the last group's list.
            Dim BlnLocal_Total As Boolean = RB_Ornament02.Checked
            ' ClsLocal_Groups collects one ArrayList per group, in sorted order.
            Dim ClsLocal_Groups As New System.Collections.ArrayList
            Dim ClsLocal_GroupList As System.Collections.ArrayList = Nothing
            ' Running totals are kept at three levels: the current block, the current group, and
            ' the grand total.
            Dim ClsLocal_TotalInfo As New NSD_PG_OutTotalInfo
            Dim StrLocal_BeforeBlock As String = Nothing
            ' Nothing and -1 mean "no previous row". The first item therefore adds no total row
            ' and always opens a new group list.
            Dim IntLocal_BeforeGroup As Integer = -1
            ' Trace with totals on: keys G1/A/x, G1/A/y, G1/B/z, G2/A/w. The first list gets x, y,
            ' total A, z, total B and the G1 total. The second list gets w and then the final
            ' three total rows.
            For Each ClsLocal_Item As NSDSort.Item_StringSort In ClsLocal_SortList
                Dim ClsLocal_Info As NSD_PG_UriageSyuukeiInfo = CType(ClsLocal_Item.Data, NSD_PG_UriageSyuukeiInfo)
                ' The block is the key without its last part: group + day, or group + customer.
                Dim StrLocal_Block As String = ClsLocal_Item.No.Substring(0, ClsLocal_Item.No.LastIndexOf(vbTab))

                ' The block total is added before the group check. Because the block includes the
                ' group, a group change always closes the block first, in the old group's list.
                If BlnLocal_Total AndAlso StrLocal_BeforeBlock IsNot Nothing AndAlso StrLocal_Block <> StrLocal_BeforeBlock Then
                    ClsLocal_GroupList.Add(GetTotalRow(NSDTotalStyle.Style_DayOrCustomer, ClsLocal_TotalInfo.Int64_CustomerMoney))
                    ClsLocal_TotalInfo.Int64_CustomerMoney = 0
                End If
                If ClsLocal_Info.IntCls_Group <> IntLocal_BeforeGroup Then
                    ' ClsLocal_GroupList is Nothing only before the first group, so no group total
                    ' is added ahead of the first list.
                    If BlnLocal_Total AndAlso ClsLocal_GroupList IsNot Nothing Then
                        ClsLocal_GroupList.Add(GetTotalRow(NSDTotalStyle.Style_Group, ClsLocal_TotalInfo.Int64_GroupTotalMoney))
                        ClsLocal_TotalInfo.Int64_GroupTotalMoney = 0
                    End If
                    ClsLocal_GroupList = New System.Collections.ArrayList
                    ClsLocal_Groups.Add(ClsLocal_GroupList)
                    IntLocal_BeforeGroup = ClsLocal_Info.IntCls_Group
                End If

                ' The amount is formatted with thousands separators; for example, 1234567 becomes
                ' "1,234,567".
                ClsLocal_Info.Cls_OutData(NSDColumnsNo.Columns_Money).StrCls_OutData = ClsLocal_Info.IntCls_Money.ToString("#,0")
                ClsLocal_GroupList.Add(ClsLocal_Item)
                ' Only detail rows are counted here; total rows are not.
                GetSearchDataList += 1

                ' All three totals grow by the same amount. Each is reset only when its own total
                ' row is added.
                ClsLocal_TotalInfo.Int64_CustomerMoney += ClsLocal_Info.IntCls_Money
                ClsLocal_TotalInfo.Int64_GroupTotalMoney += ClsLocal_Info.IntCls_Money
                ClsLocal_TotalInfo.Int64_TotalMoney += ClsLocal_Info.IntCls_Money
                StrLocal_BeforeBlock = StrLocal_Block
            Next
            ' The loop never closes the last block or the last group, so both totals and the grand
            ' total are added here to the last list.
            If BlnLocal_Total Then
                ClsLocal_GroupList.Add(GetTotalRow(NSDTotalStyle.Style_DayOrCustomer, ClsLocal_TotalInfo.Int64_CustomerMoney))
                ClsLocal_GroupList.Add(GetTotalRow(NSDTotalStyle.Style_Group, ClsLocal_TotalInfo.Int64_GroupTotalMoney))
                ClsLocal_GroupList.Add(GetTotalRow(NSDTotalStyle.Style_Total, ClsLocal_TotalInfo.Int64_TotalMoney))
            End If
            ' The lists become an array of ArrayLists in a form field, which the screen dialog
            ' receives below.
            Cls_GroupTotalList = CType(ClsLocal_Groups.ToArray(GetType(System.Collections.ArrayList)), System.Collections.ArrayList())

            ' One more stop check runs before any output starts.
            If IsStop() Then Exit Try

            ' Index 0 shows the results on screen and index 1 writes them to Excel.
            Select Case Cmb_OutStyle.SelectedIndex
                Case 0
                    '画面に表示
                    Call SetWaiteAnime(False)
                    ' The dialog receives the group lists, the column pattern and the totals flag.
                    ' It is shown modally and disposed when it closes.
                    Using ClsLocal_Dialog As New Dialog_UriagesyuukeiOutData
                        With ClsLocal_Dialog
                            .GroupTotalList = Cls_GroupTotalList
                            .OutColNo = EnmLocal_OutColNo
                            .CheckTotal = BlnLocal_Total
                            .ShowDialog(Me)
                        End With
                    End Using

                Case 1
                    'Excelに出力(試用状態では出力しない)
                    If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False Then
                        Call NSDMsgBox("試用状態では、Excelに出力はできません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                        Exit Try
                    End If
                    Call OutSearchDataToExcel()
            End Select

        Catch ex As Exception
        Finally
            ' Finally runs on every exit, whether by Exit Try, an exception or normal completion.
            ' It resets progress and restores controls, the animation, the timer and the keys.
            Call SetProgressBar(0, 0)

            Call SetEnabled_SearchCtrl(True)
            Call SetWaiteAnime(False)

            Cls_ServerTimer.Enabled = False

            ' The print key gets its 出力 caption back, the help key its earlier state, and the END
            ' key is re-enabled.
            Cls_KeyInfo.ChangeKeyString(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, "出力")
            Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = BlnLocal_HelpListFlg
            Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END) = True

            ' The status text shown during the search is cleared.
            ToolStripStatusLabel1.Text = Nothing

            ' The search is released only after keys, controls and the timer are restored.
            BlnCls_Searching = False
        End Try
    End Function

    ''' <summary>
    ''' 合計行(合計・グループ合計・総合計)を作る。見出しの列は出力画面の合計行(AddTotalRow)と同じ。
    ''' </summary>
    Private Function GetTotalRow(ByVal IntVal_Style As NSDTotalStyle, ByVal Int64Val_Money As Long) As NSDSort.Item_StringSort
        ' The total row is built like a detail row but carries a total style. Its label goes in a
        ' different column for each level.
        Dim ClsLocal_Info As New NSD_PG_UriageSyuukeiInfo
        With ClsLocal_Info
            .IntCls_TotalStyle = IntVal_Style
            .IntCls_Money = Int64Val_Money
            ' As with detail rows, every column object exists so the output code can read any
            ' column.
            ReDim .Cls_OutData(NSDColumnsNo.MaxIndex)
            For EnmLocal_Col As NSDColumnsNo = NSDColumnsNo.Columns_GroupName To NSDColumnsNo.MaxIndex
                .Cls_OutData(EnmLocal_Col) = New NSD_PG_UriageSyuukeiDataInfo
            Next
            ' Block totals are labelled in the CustomerName column, group totals in the SeikyuDay
            ' column, and the grand total in the GroupName column.
            Select Case IntVal_Style
                Case NSDTotalStyle.Style_DayOrCustomer
                    .Cls_OutData(NSDColumnsNo.Columns_CustomerName).StrCls_OutData = "合　計"
                Case NSDTotalStyle.Style_Group
                    .Cls_OutData(NSDColumnsNo.Columns_SeikyuDay).StrCls_OutData = "グループ合計"
                Case NSDTotalStyle.Style_Total
                    .Cls_OutData(NSDColumnsNo.Columns_GroupName).StrCls_OutData = "総　合　計"
            End Select
            ' The amount uses the same "#,0" format as detail rows; for example, 0 becomes "0".
            .Cls_OutData(NSDColumnsNo.Columns_Money).StrCls_OutData = Int64Val_Money.ToString("#,0")
        End With
        ' The key is Nothing. Total rows are created after sorting and are never sorted.
        Return New NSDSort.Item_StringSort(Nothing, ClsLocal_Info)
    End Function

#End Region

#Region "サブフォーム・検索共通"

    ''' <summary>
    ''' テキストボックスが持つサブフォーム(カレンダー等)を解放する
    ''' </summary>
    Private Sub Dispose_SubForm(ByRef ClsRef_TextBox As NSDTextBox)
        ' The box's dialog form is disposed and cleared only if one exists. Any exception here is
        ' swallowed, so the text-box teardown in FormClosed continues.
        Try
            With ClsRef_TextBox
                If .SetDialogForm IsNot Nothing Then
                    ' The calendar held in Tag is disposed before the form that owns it.
                    If .SetDialogForm.Tag IsNot Nothing Then
                        ' The Tag is cast directly to the month calendar type before it is
                        ' disposed and cleared.
                        Dim ClsCal As SyneLin.CYRIBEXCalendar.CYRIBEXMonthCalendar = DirectCast(.SetDialogForm.Tag, SyneLin.CYRIBEXCalendar.CYRIBEXMonthCalendar)
                        ClsCal.Dispose()
                        ClsCal = Nothing
                        .SetDialogForm.Tag = Nothing
                    End If

                    ' The dialog form is disposed only after the calendar in its Tag has been
                    ' released.
                    .SetDialogForm.Dispose()
                    .SetDialogForm = Nothing
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 中止が確定しているか(中止要求があれば確認する)
    ''' </summary>
    ''' <returns>True:中止,False;継続中</returns>
    Private Function IsStop() As Boolean
        ' There are two flags. BlnCls_SearchStopCheck is a pending stop request, and
        ' BlnCls_SearchStop is a confirmed stop. Once a stop is confirmed, every later call
        ' returns True without asking again.
        IsStop = False
        Try
            ' Lets queued UI messages run, so a stop request is seen during a long search or output.
            Application.DoEvents()
            ' Asked once per request: Yes keeps BlnCls_SearchStop set, No clears the request.
            If BlnCls_SearchStop = False AndAlso BlnCls_SearchStopCheck = True Then
                ' The wait animation pauses while the question is shown and resumes only if the
                ' user answers No.
                Call SetWaiteAnimeStop(False)
                If NSDMsgBox("出力を中止します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                    ' Setting SearchStop on the data file as well lets the data-file search itself
                    ' see the stop.
                    ClsPub_DataFile.SearchStop = True
                    BlnCls_SearchStop = True
                Else
                    Call SetWaiteAnimeStop(True)
                    BlnCls_SearchStopCheck = False
                End If
            End If
            ' This returns the confirmed stop, not the request, so an unanswered or refused
            ' request keeps the work going.
            Return BlnCls_SearchStop
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' 検索情報を設定(開始データ、終了データから検索キーと検索引数を作る)
    ''' </summary>
    ''' <param name="ClsRef_AInfo">検索情報(IntCls_SearchInfoNo、Cls_FileInfo、StrCls_StartData、StrCls_EndDataを設定しておく)</param>
    ''' <param name="BlnVal_SetEnd">終了キーを作るか</param>
    Private Sub SetSearchArgumentInfo(ByRef ClsRef_AInfo As NSD_PG_SetSearchArgumentInfo, Optional ByVal BlnVal_SetEnd As Boolean = True)
        ' Start and end keys are built for one search index. Each key field value is a
        ' two-character use-kind prefix followed by the caller's data.
        Try
            ' Index 0 is the start key and index 1 the end key.
            Dim IntLocal_Max As Integer = 1
            ' Without an end key only index 0 is built, and the later arrays hold a single entry.
            If BlnVal_SetEnd = False Then
                IntLocal_Max = 0
            End If

            With ClsRef_AInfo
                ' The field count comes from the chosen search index and sizes every per-field
                ' array below.
                Dim IntLocal_FieldCount As Integer = .Cls_FileInfo.SearchInfo(.IntCls_SearchInfoNo).FieldNames.Length

                .Cls_FSearchInfo = .Cls_FileInfo.SearchInfo(.IntCls_SearchInfoNo)

                ' Each field starts as greater-or-equal. Callers such as GetSearchDataList set the
                ' matching end styles themselves.
                ReDim .IntCls_GetStyle(IntLocal_FieldCount - 1)
                For i As Integer = 0 To .IntCls_GetStyle.Length - 1
                    .IntCls_GetStyle(i) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                Next

                ' The use kind is USE_OK when the record class has the use-kind field, otherwise USE_UNKNOWN.
                Dim IntLocal_UseKind As NSDDataFile.NSD_DATA_USE_KIND = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                ' The use-kind field is looked up by reflection. For an array record class, the
                ' first element's type is checked.
                If .Cls_FileInfo.FileClass IsNot Nothing Then
                    Dim ClsLocal_FInfo As System.Reflection.FieldInfo
                    ' The record class may be an array or a single object.
                    If IsArray(.Cls_FileInfo.FileClass) Then
                        ClsLocal_FInfo = .Cls_FileInfo.FileClass(0).GetType.GetField(StrPub_Field_Name_UseKind)
                    Else
                        ClsLocal_FInfo = .Cls_FileInfo.FileClass.GetType.GetField(StrPub_Field_Name_UseKind)
                    End If
                    If ClsLocal_FInfo Is Nothing Then
                        IntLocal_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN
                    End If
                End If

                ' Each key starts with the use kind in two digits; the end prefix is the next kind.
                Dim StrLocal_UseKind(IntLocal_Max) As String
                ' The use kind is rendered as text and left-padded with zeros to two characters.
                StrLocal_UseKind(0) = Convert.ToString(IntLocal_UseKind).PadLeft(2, "0"c)
                If BlnVal_SetEnd = True Then
                    ' The end prefix is the next use kind. With a kind of 1, the start prefix is
                    ' "01" and the end prefix "02", and every key of kind 01 sorts below "02".
                    StrLocal_UseKind(IntLocal_Max) = Convert.ToString(IntLocal_UseKind + 1).PadLeft(2, "0"c)
                End If

                ' One key-fields object is created per key (start, then end), each with one item
                ' per index field.
                Dim ClsLocal_KeyFieldsInfo(IntLocal_Max) As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                For i As Integer = 0 To ClsLocal_KeyFieldsInfo.Length - 1
                    ClsLocal_KeyFieldsInfo(i) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                    ReDim ClsLocal_KeyFieldsInfo(i).Item(IntLocal_FieldCount - 1)

                    For j As Integer = 0 To IntLocal_FieldCount - 1
                        ClsLocal_KeyFieldsInfo(i).Item(j) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                        With ClsLocal_KeyFieldsInfo(i).Item(j)
                            ' Each item carries a copy of the index's field name at position j.
                            .FieldName = CType(ClsRef_AInfo.Cls_FSearchInfo.FieldNames(j).Clone, String)
                            ReDim .SearchData(0)

                            ' Key 0 is filled from the start data. The last key, which exists only
                            ' when BlnVal_SetEnd is True, is filled from the end data.
                            Select Case i
                                Case 0
                                    .SearchData(0) = StrLocal_UseKind(0) & CloneStringValue(ClsRef_AInfo.StrCls_StartData(j))
                                Case IntLocal_Max
                                    ' When StrCls_EndData is Nothing, the end key's search data
                                    ' stays unset.
                                    If ClsRef_AInfo.StrCls_EndData IsNot Nothing Then
                                        ' With end data the end key keeps the start's use kind.
                                        If Not String.IsNullOrEmpty(ClsRef_AInfo.StrCls_EndData(j)) Then
                                            .SearchData(0) = StrLocal_UseKind(0) & CloneStringValue(ClsRef_AInfo.StrCls_EndData(j))
                                        Else
                                            ' An empty end value leaves only the next kind's
                                            ' prefix. The end key then lies beyond every key of
                                            ' the start kind.
                                            .SearchData(0) = StrLocal_UseKind(i)
                                        End If
                                    End If
                            End Select
                        End With
                    Next
                Next

                ' Without an end key (1 stays Nothing) the search runs open-ended from the start key.
                Dim ObjLocal_KeyData(1) As Object
                ' Each key-fields object is turned into a key object of the file's record class.
                ObjLocal_KeyData(0) = ClsPub_DataFile.SetDataClassSearchKeyData(.Cls_FileInfo, ClsLocal_KeyFieldsInfo(0))
                If BlnVal_SetEnd = True Then
                    ObjLocal_KeyData(1) = ClsPub_DataFile.SetDataClassSearchKeyData(.Cls_FileInfo, ClsLocal_KeyFieldsInfo(IntLocal_Max))
                End If

                ' The argument info is built from the start key and, if it exists, the end key,
                ' using this search index and its field info.
                .Cls_SearchArgumentInfo = ClsPub_DataFile.GetArgumentInfo(.Cls_FileInfo, .IntCls_SearchInfoNo, 0, ObjLocal_KeyData(0), _
                                                                          .Cls_FSearchInfo, ObjLocal_KeyData(1), -1)
            End With

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
