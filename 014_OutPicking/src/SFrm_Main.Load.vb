' Starts up the main output form, and also handles its function keys and close confirmation. Load
' runs its steps in a fixed order: it sets up logging and the system name, stores the command-line
' arguments, checks the license, the data folder and the data version, then builds the F-key
' panel, measures font ratios, scales controls to the display size, centers the form and creates
' the server timer. Each failed check sets the restart and no-save flags, closes the form and
' jumps to PG_END. Because the restart flag is set, FormClosing then closes without asking for
' confirmation.
Option Strict Off
Option Explicit On
Imports NSD.PG.Common.Service
Imports NSD.PG.Common.Kadou
Imports NSD.PG.SystemMain.Service
Imports NSD.PG.Common.Kanri
Imports NSD.PG.Common.DataAccess
Imports NSD.PG.Msg.Service
Imports NSDClass
Imports SyneLin

Partial Public Class SFrm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender">送信元</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub SFrm_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SuspendLayout here is paired with ResumeLayout in Finally, so layout resumes on every
        ' path: normal completion, the GoTo exits and exceptions.
        Try
            Me.SuspendLayout()

            'マスタチェック等を行うためにlog書き込み要素を初期化
            Call SetStartResetFlag()
            Call SetSystemLProgramName(CstClsStr_SystemName)
            ' Runs right after the log-reset call, so the master checks that follow can write
            ' their log entries.
            Call System_Initialize(CstClsStr_SystemName, CstClsStr_SystemOldName, True)

            'アプリケーション再起動フラグリセット
            BlnCls_Restart = False

            'PGコード初期化
            Call Init_PGControl(Me)
            'コマンドライン数セット設定
            StrPub_PgCommandLineValue = Environment.GetCommandLineArgs
            ' GetCommandLineArgs puts the executable path in element 0, so a plain start with no
            ' arguments gives a count of 1.
            IntPub_PgCommandLineValueCount = StrPub_PgCommandLineValue.GetUpperBound(0) + 1
            '一致フラグ(-1)定数
            IntPub_PgLoaderCheckValue_Minus1 = -1
            IntPub_PgLoaderSetNoValue_01 = 1
            IntPub_PgLoaderSetNoValue_02 = 2
            IntPub_PgLoaderSetNoValue_03 = 3
            IntPub_PgLoaderSetNoValue_04 = 5

            ' End stops the process at once, so neither FormClosing nor the Finally block below
            ' runs in the debug case.
            If Fnc_IsRunDebug() Then

                'デバッグはここでプログラム終了で戻す
                End

            End If

            '初期画面表示(データ読込み)
            SplashScreen1.SetInitMessage("IMAGE OFF")
            SplashScreen1.SetInitMessage("プログラムの初期データを読み込み中。")

            'ここは個別版で引数を自動でセットする
            'ACP適合チェック
            Call Fnc_RegInputShow(Now, IntPub_ProgramSerialNo, IntPub_ProgramSerialNoDummy, False, False)

            'プログラムの初期化
            Call Pg_Initialize(Me, Cls_Main_Init.NSD_Program_Style.PG_DataOut)
            ' Fills ClsPub_PgInfo, which the folder check and every later step read, so it must
            ' run before them.
            Call SetDefaultPgInfo(ClsPub_PgInfo)

            'ここにマスタフォルダがない場合は所属会社登録の画面へ遷移する
            If Not IsSetOkMainDataFolder(ClsPub_PgInfo, False, NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NoCheck) Then
                '所属会社登録の画面へ遷移
                SplashScreen1.SetVisible(False)
                ' Argument 0 is used when the data folder is missing; the data-version failure
                ' below passes 1 instead.
                Call RunKanriPg(0)
                ' The restart flag is set before Close so that FormClosing skips its "end
                ' program?" prompt.
                BlnCls_Restart = True
                'プログラムパラメータの保存を行わない
                BlnCls_WriteProgramIni_NotSave = True
                Me.Close()
                GoTo PG_END
            End If

            'アップグレードフラグチェック：アップグレードが必要な場合はメッセージを出して終わる
            Dim Str_Msg As String
            ' Priorities 0 and 1 are refused with the upgrade message; any other value continues
            ' the startup.
            Select Case ClsPub_PG_RUN_INFO.Int32_Priority01
                Case 0, 1
                    Str_Msg = "現在の使用ライセンスでは使えません。"
                    Str_Msg &= vbCrLf
                    Str_Msg &= "使用するには、アップグレード用のライセンスキーをご購入してアップグレードを行ってください。"
                    BlnCls_Restart = True
                    'プログラムパラメータの保存を行わない
                    BlnCls_WriteProgramIni_NotSave = True
                    SplashScreen1.SetVisible(False)
                    NSDMsgBox(Str_Msg, MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                    Me.Close()
                    GoTo PG_END
            End Select

            '初期画面用にデータ格納先フォルダ設定
            SplashScreen1.SetInitMessage("IMAGE ON")

            'データ管理クラスの生成
            ClsPub_Table = New NSDSystemTable

            'データ初期設定クラス生成
            Using Cls_Init As New Cls_Main_Init

                'データファイルパス化
                Cls_Init.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataOut)

                'データバージョンチェック
                If Cls_Init.IsUsedDataVersion = False Then
                    '管理台帳へ遷移
                    SplashScreen1.SetVisible(False)
                    ' The message is shown first, then the management program is started with
                    ' argument 1, and then the form closes.
                    NSDMsgBox("使用できないデータのバージョンです。" & vbCrLf & _
                              "先に管理台帳登録でデータを登録してください。", MessageBoxButtons.OK, Nothing, _
                              MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                    Call RunKanriPg(1)
                    BlnCls_Restart = True
                    'プログラムパラメータの保存を行わない
                    BlnCls_WriteProgramIni_NotSave = True
                    Me.Close()
                    GoTo PG_END
                End If

            End Using

            '出力情報ファイル生成
            Cls_CustomerFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_CustomerCommonInfo)
            ' Both file infos are looked up through the table names of ClsPub_Table, so the table
            ' object created above must exist first.
            Cls_GoodsFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_GoodsCommonInfo)

            '印刷パターン用情報設定
            StrCls_OutInfoFolder = ClsPub_PgInfo.Str_SystemClientDataFolder
            ' A separator is added only when it is missing, so "C:\Data" and "C:\Data\" both
            ' become "C:\Data\" before the folder name is appended.
            If StrCls_OutInfoFolder.EndsWith(IO.Path.DirectorySeparatorChar) = False Then
                StrCls_OutInfoFolder &= IO.Path.DirectorySeparatorChar
            End If
            StrCls_OutInfoFolder &= ClsPub_Table.CstClsStr_OutInfo_FolderName

            'コントロールキー情報設定
            If Cls_KeyInfo Is Nothing Then
                ' Reading Me.Handle creates the window handle if it does not exist yet. The key
                ' info object is created only once and reused if Load runs again.
                Cls_KeyInfo = New NSD_ControlFKeyInfo(Me.Handle)
            End If
            With Cls_KeyInfo
                .ParentForm = Me
                .StdHeight = 35
                .KeyPanel = P_KeyInfo

                '一覧、出力、終了を表示する
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList, "一覧")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, "出力")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, "終了")

                ' Builds the panel only after all three keys are registered; the list key is
                ' registered and then hidden.
                .SetKeyPanel()

                '未使用のF-Keyボタンを非表示にする
                .ShowControl(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False

                '未使用のF-Keyを表示設定には載せない
                .ShowControl(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg) = False

            End With

            'ヘルプ用コントロール一覧 NSDLabel
            If Cls_HelpLabelList Is Nothing Then
                Cls_HelpLabelList = New ArrayList
            End If

            'TextBox用位置補正定数を生成
            Call SetTextBoxInitInfo()

            'フォーム用Control状態変更設定
            Call SetControl()
            ' WaitAnime is passed as a special type to the state object used below.
            Dim PeculiarType() As Type = {GetType(WaitAnime)}

            '状態変更
            Using Cls_State As New NSD_ControlStateInfo
                '状態変更で使用するコントロール設定
                Cls_State.UsePeculiarType = PeculiarType
                ' The initial state is captured before SetStateStyle rescales it. The resulting
                ' rate is kept in SngPub_DispSizeRate for use elsewhere.
                Cls_State.GetInitState(Me)
                Cls_State.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                SngPub_DispSizeRate = Cls_State.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using

            'ラベル等の再設定
            Dim i As Integer
            If Cls_HelpLabelList IsNot Nothing Then
                ' Help labels are auto-sized again after scaling, because their text size changed.
                For i = 0 To Cls_HelpLabelList.Count - 1
                    Dim Help_Lbl As NSDLabel = Cls_HelpLabelList(i)
                    Call Help_Lbl.AutoSizeRefresh()
                Next
            End If
            'テキストフォントリセット
            Call RestTextStdFont()

            Using Cls_Form As New NSD_WindowsStartPosition
                ' Centering is done after scaling, so the final form size is used.
                Cls_Form.SetPosition(Me, NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

            'チェック状態読み込み
            Call SetChecked_TSMI_Visible_Info()

            'フォントの大きさを合わせる
            Call ChangeDispFontSize()

            'F-Key制御初期化
            Call Cls_KeyInfo.ReSetKeyPanel(P_KeyInfo)

            'サーバータイマー用動作パネル強制書き換え
            If Cls_ServerTimer Is Nothing Then
                ' Created only once and left disabled here. A Timers.Timer raises Elapsed every
                ' 500 ms on a thread-pool thread once it is enabled.
                Cls_ServerTimer = New Timers.Timer
                Cls_ServerTimer.Interval = 500
                Cls_ServerTimer.Enabled = False
                AddHandler Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick
            End If

' An exception in any step above is reported in a message and the form is closed, and layout is
' still resumed in Finally.
PG_END:
        Catch ex As Exception
            ' Sets the same restart and no-save flags as the check failures, so closing after an
            ' error also skips the confirmation.
            BlnCls_Restart = True
            'プログラムパラメータの保存を行わない
            BlnCls_WriteProgramIni_NotSave = True
            SplashScreen1.SetVisible(False)
            NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Me.Close()
        Finally
            Me.ResumeLayout()
        End Try
    End Sub
    ''' <summary>
    ''' リサイズ時の割合を算出する欄の書式設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTextBoxInitInfo()
        Try
            ' ReDim with upper bound 5 gives six entries, indexes 0 to 5, one per font-size step.
            ReDim SngCls_FontRate(5)

            Using Bmp As New Bitmap(50, 50)
                Dim Gra As Graphics = Nothing
                Try
                    Gra = Graphics.FromImage(Bmp)
                    ' Each index i is passed to GetTextFontSize with the display size, so entry i
                    ' holds the width of the sample at that size.
                    For i As Integer = 0 To SngCls_FontRate.Length - 1
                        Using MeasureFont As New Font(Me.Font.FontFamily, Mdl_Common.GetTextFontSize(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize, i))
                            ' The sample mixes one Latin and one Japanese character, so the width
                            ' reflects both scripts.
                            Dim Str_Size As SizeF = Gra.MeasureString("Aあ", MeasureFont)
                            SngCls_FontRate(i) = Str_Size.Width
                        End Using
                    Next
                Catch ex As Exception

                Finally
                    ' The Graphics object is disposed even when measuring fails; any error is
                    ' swallowed and the loop stops.
                    If Gra IsNot Nothing Then
                        Gra.Dispose()
                        Gra = Nothing
                    End If
                End Try
            End Using

            ' Turns the widths into ratios of entry 0. The loop runs downward and stops at 1, so
            ' entry 0 keeps its raw width as the divisor until the end. For example, widths 20, 25
            ' and 30 become 1, 1.25 and 1.5.
            For i As Integer = SngCls_FontRate.Length - 1 To 1 Step -1
                SngCls_FontRate(i) = SngCls_FontRate(i) / SngCls_FontRate(0)
            Next
            SngCls_FontRate(0) = 1

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' キーが押された時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SFrm_Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Key codes are compared against the configured key settings, not against fixed Keys
            ' values.
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    'ListOpen中か？
                    Dim Bln_ListOpen As Boolean = False

                    ' If any of the five combo lists is open, the END key only closes that list
                    ' and does not end the program.
                    If Cmb_Key.DroppedDown = True Then Bln_ListOpen = True
                    If Cmb_OutStyle.DroppedDown = True Then Bln_ListOpen = True
                    If Cmb_Pattern.DroppedDown = True Then Bln_ListOpen = True
                    If Cmb_Table.DroppedDown = True Then Bln_ListOpen = True
                    If Cmb_UseKind.DroppedDown = True Then Bln_ListOpen = True

                    If Bln_ListOpen = False Then
                        'ListOpenでない場合プログラム終了
                        Call PgEnd()
                        Exit Sub
                    End If
                ' The print key always runs the output. Before that, when it is F4 and a control
                ' whose name starts with CMB_ is active, the key press is suppressed so the combo
                ' box does not open its list.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print
                    '出力
                    If e.KeyCode = Keys.F4 Then
                        'コンボボックスを閉じる
                        If Me.ActiveControl IsNot Nothing Then
                            If Me.ActiveControl.Name.ToUpper.StartsWith("CMB_") = True Then
                                e.SuppressKeyPress = True
                            End If
                        End If
                    End If
                    Call Btn_Out_Click_Sub()
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 閉じる時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SFrm_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The prompt appears only when the end message setting is on and no restart exit is in
            ' progress.
            If ClsPub_PgInfo.Cls_SystemInfo.Bln_PgEndMsg Then
                If Not BlnCls_Restart Then
                    If NSDMsgBox("プログラムを終了します。" & vbCrLf & _
                                 "よろしいですか？", MessageBoxButtons.YesNo, Nothing, _
                                 MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then
                        ' Answering No cancels the close and the form stays open.
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
