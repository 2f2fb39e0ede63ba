' Drives the main form's View and Help menus, keeps the screen-size and input-font-size settings
' in the program ini files, and declares the nested types used for search, printing and total
' calculation. The font-size and screen-size handlers share one pattern: they reload ClsPub_PgInfo
' from the ini files with ReadProgramIni, change one field from the clicked item's Tag, and save
' with WriteProgramIni. A font-size change is applied at once to every wrapper in Cls_TextBox
' through ChangeDispFontSize. A screen-size change is only saved and takes effect after
' Application.Restart. SetChecked_TSMI_Visible_Info reads the same ClsPub_PgInfo fields back to
' mark the current choices whenever the View menu is clicked.
Partial Public Class SFrm_UriagesyuukeiMain
    Inherits System.Windows.Forms.Form

#Region "サブルーチン"

    ''' <summary>
    ''' メニューバー [表示(V)]をクリックしたときの処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Visible_Click(sender As System.Object, e As System.EventArgs) _
        Handles TSMI_Visible.Click
        ' The check marks are rebuilt on every click of the View menu, so they show the values
        ' currently held in ClsPub_PgInfo. Any exception is swallowed and the menu keeps its old
        ' marks.
        Try
            Call SetChecked_TSMI_Visible_Info()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Turns each stored setting into a one-hot Boolean array. Each element is True only where its
    ''' index equals the enum's integer value. For example, Int_DispSize = 1 gives {False, True,
    ''' False, False}, so only TSMI_Size_Middle is checked.
    ''' </summary>
    Private Sub SetChecked_TSMI_Visible_Info()
        Try
            Dim StyleNow As NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize
            Dim BlnChk As Boolean()
            Dim i As Integer
            ' ReDim(3) makes indices 0 to 3, but only the first three are mapped to menu items. A
            ' stored value of 3, or any value outside 0 to 2, leaves all three size items
            ' unchecked.
            ReDim BlnChk(3)
            For i = 0 To BlnChk.Length - 1
                BlnChk(i) = (CInt(StyleNow) = i)
            Next
            'メニューバーの[表示(V)]-[画面サイズ]のチェック設定を行う
            TSMI_Size_Normal.Checked = BlnChk(0)
            TSMI_Size_Middle.Checked = BlnChk(1)
            TSMI_Size_Large.Checked = BlnChk(2)

            Dim StyleFontNow As NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
            ' ReDim(5) gives six entries, one per TSMI_InputTxtSize item. A stored size outside 0
            ' to 5 leaves every font-size item unchecked.
            ReDim BlnChk(5)
            For i = 0 To BlnChk.Length - 1
                BlnChk(i) = (CInt(StyleFontNow) = i)
            Next
            'メニューバーの[表示(V)]-[文字サイズ]のチェック設定を行う
            TSMI_InputTxtSize_01.Text = "標準"
            ' The item labels after the first are computed from the current screen style, so the
            ' point numbers shown change with the screen size. For example, if GetTextFontSize
            ' returns 12 for SIZE_01, the second item reads "12Point".
            TSMI_InputTxtSize_02.Text = GetTextFontSize(StyleNow, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01).ToString & "Point"
            TSMI_InputTxtSize_03.Text = GetTextFontSize(StyleNow, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02).ToString & "Point"
            TSMI_InputTxtSize_04.Text = GetTextFontSize(StyleNow, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03).ToString & "Point"
            TSMI_InputTxtSize_05.Text = GetTextFontSize(StyleNow, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04).ToString & "Point"
            TSMI_InputTxtSize_06.Text = GetTextFontSize(StyleNow, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05).ToString & "Point"
            ' Index n of BlnChk lines up with item n+1, so the item whose position matches
            ' Int_InputTextSize is the one checked.
            TSMI_InputTxtSize_01.Checked = BlnChk(0)
            TSMI_InputTxtSize_02.Checked = BlnChk(1)
            TSMI_InputTxtSize_03.Checked = BlnChk(2)
            TSMI_InputTxtSize_04.Checked = BlnChk(3)
            TSMI_InputTxtSize_05.Checked = BlnChk(4)
            TSMI_InputTxtSize_06.Checked = BlnChk(5)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' 入力フォントサイズの[文字サイズ]の変更を行う
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_InputTxtSize_Click(sender As System.Object, e As System.EventArgs) _
       Handles TSMI_InputTxtSize_01.Click, TSMI_InputTxtSize_02.Click, TSMI_InputTxtSize_03.Click, TSMI_InputTxtSize_04.Click, TSMI_InputTxtSize_05.Click, TSMI_InputTxtSize_06.Click
        ' The ini is read again before the change so that the write saves the current contents
        ' plus this one field, not stale in-memory values. The size number comes from the clicked
        ' item's Tag. If the Tag is not numeric, CInt throws, the write is skipped and the error
        ' is swallowed.
        Try
            'システムiniから情報を取得
            Call ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
            '入力フォントサイズの情報を更新する
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize = CInt(DirectCast(sender, ToolStripMenuItem).Tag)
            '更新した情報をシステムiniに書き込み
            Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

            ' Unlike the screen size, the font size is applied to the open form straight away,
            ' with no restart.
            Call ChangeDispFontSize()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' クラスに書き込みされている情報をもとに文字弱度を変更する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeDispFontSize()
        ' Recomputes the font size once and pushes it into every entry of Cls_TextBox. The loop
        ' variable is only an array index.
        Try
            '新しい文字サイズを取得する
            Dim FontSize As Single = GetTextFontSize(-1, -1)
            Dim Style As Integer
            '文字サイズの再設定を行う
            For Style = 0 To Cls_TextBox.Length - 1
                With Cls_TextBox(Style)
                    ' A new Font is built from the box's current family, so only the size changes.
                    .SetInputFont = New Drawing.Font(.SetTextBox.Font.FontFamily, FontSize)
                    ' The size level is also copied to each wrapper, keeping it in step with the
                    ' value just saved.
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                End With
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' [表示(V)] - [背景色]を選択したときの処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_DispColor_Click(sender As System.Object, e As System.EventArgs) _
         Handles TSMI_DispColor.Click
        ' The color dialog is modal and owned by this form. Using disposes it after it closes, and
        ' nothing from its result is read here.
        Try
            Using cls_Dialog_Color As New Dialog_Color
                cls_Dialog_Color.ShowDialog(Me)
            End Using
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' [表示(V)] - [画面サイズ]の選択を行った時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Size_Click(sender As System.Object, e As System.EventArgs) _
        Handles TSMI_Size_Normal.Click, _
                TSMI_Size_Middle.Click, _
                TSMI_Size_Large.Click
        Try
            ' Answering No here returns before the ini files are touched, so nothing changes.
            If NSDMsgBox("画面サイズを変更する場合は、プログラムの再起動が必要になります。" & vbCrLf & "画面サイズを変更します。よろしいですか？", _
                         MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) <> DialogResult.Yes Then Exit Sub
            'システムiniから情報を取得
            Call ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
            '画面サイズの情報を更新する
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize = CInt(DirectCast(sender, ToolStripMenuItem).Tag)
            '更新した情報をシステムiniに書き込み
            Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

            ' By this point the new size is already written to the ini. Answering No keeps the
            ' running layout, and the new size is used at the next start.
            If NSDMsgBox("プログラムを再起動します。" & vbCrLf & "よろしいですか？", _
                         MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) <> DialogResult.Yes Then Exit Sub
            ' The flag is set before Application.Restart, which closes the running application and
            ' starts a new instance.
            BlnCls_Restart = True
            Application.Restart()
            Exit Sub
        Catch ex As Exception
            ' This handler is the only one shown that reports its errors to the user instead of
            ' swallowing them.
            NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub
    ''' <summary>
    ''' [ファイル(F)] - [レイアウト設定]を選択したときに実行
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_PrintLayout_Click(sender As Object, e As EventArgs) Handles TSMI_PrintLayout.Click
        Try
            Exit Sub
        Catch ex As Exception

        Finally

        End Try
    End Sub
    ''' <summary>
    ''' [ファイル(F)] - [プリンタの設定]を選択したときに実行
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_SetPrinter_Click(sender As Object, e As EventArgs) Handles TSMI_SetPrinter.Click
        Try
            Exit Sub
        Catch ex As Exception

        Finally

        End Try
    End Sub
    ''' <summary>
    ''' [ヘルプ(H)] - [使い方(H)]をクリックした時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_HELP_Contents_Click(sender As System.Object, e As System.EventArgs) _
      Handles TSMI_HELP_Contents.Click
        Try
            ' Process.Start hands the URL to the shell's default handler. A failure, such as an
            ' empty or invalid value, is silently ignored, as it is in the two Help handlers
            ' below.
            System.Diagnostics.Process.Start(StrCls_Help_Url)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' [ヘルプ(H)] - [操作案内(G)]を選択したときの処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Used_Move_Click(sender As System.Object, e As System.EventArgs) _
        Handles TSMI_Used_Move.Click
        ''画面Helpを起動
        Try
            System.Diagnostics.Process.Start(StrCls_Used_Move_Url)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' [ヘルプ(H)] - [販売元HP]を全布したときの処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_HELP_HP_Click(sender As System.Object, e As System.EventArgs) _
        Handles TSMI_HELP_HP.Click
        Try
            System.Diagnostics.Process.Start(StrPub_NSD_WebAddress)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' [ヘルプ(H)] - [バージョン情報(A)]を選択したの処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_HELP_Version_Click(sender As System.Object, e As System.EventArgs) _
     Handles TSMI_HELP_Version.Click
        Try
            'バージョン情報を表示
            Using VersionFrm As New SFrm_About
                ' The About form is shown modally without an owner and disposed when closed.
                VersionFrm.ShowDialog()
            End Using
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' キー入力イベントを無効にする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cmb_DataKind_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        ' This method has no Handles clause, so it runs only if it is attached with AddHandler.
        ' The key compared is the configured help-list key from the system settings, not a fixed
        ' constant. Matching it opens the sender's drop-down, and every other key is left alone.
        Try
            'ファンクションキー入力処理
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    DirectCast(sender, ComboBox).DroppedDown = True
            End Select
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "ステータスバーに表示しているプロセス名をアニメにするタイマーを制御"
    ''' <summary>
    ''' The timer is disabled while IsStop runs and re-enabled afterwards, so a slow IsStop cannot
    ''' overlap with the next tick.
    ''' </summary>
    Private Sub CtrlTimer_Tick(sender As Object, e As EventArgs)
        Try
            ' Handles both timer types. Any sender that is not a System.Timers.Timer is cast to a
            ' Forms timer. Any other type throws InvalidCastException, which is swallowed, and the
            ' timer is left as it was.
            If TypeOf sender Is System.Timers.Timer Then
                With DirectCast(sender, System.Timers.Timer)
                    .Enabled = False
                    Call IsStop()
                    .Enabled = True
                End With
            Else
                With DirectCast(sender, System.Windows.Forms.Timer)
                    .Enabled = False
                    Call IsStop()
                    .Enabled = True
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' ステータスバー1に表示されている文字をクラス内に保存
    ''' </summary>
    ''' <param name="StrVal_Data"></param>
    ''' <remarks></remarks>
    Private Sub SetStatusLabel(ByVal StrVal_Data As String)
        Try
            ' Each status message also counts as one unit of work. The counter increases by one
            ' per call, and the new value goes to SetProgressBar with -1 as the second argument.
            ' Three calls, starting from 0, pass 1, 2 and 3.
            ToolStripStatusLabel1.Text = StrVal_Data
            '作業件数をアップ
            IntCls_ProgressBarCount = IntCls_ProgressBarCount + 1
            'プログレスバーの値を設定
            Call SetProgressBar(IntCls_ProgressBarCount, -1)

        Catch ex As Exception

        Finally

        End Try
    End Sub

#End Region

#Region "構造体*****************************"

    ''' <summary>
    ''' ボタンを押したとき、テキストボックスに情報を表示するための情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_PG_HelpListButtonInfo
        ''' <summary>
        ''' Links a table number and field number to the TextBox that receives the value. All fields
        ''' start empty, with a table number of 0.
        ''' </summary>
        Public Int_TableNo As Integer = 0
        Public Str_FieldNo As String = Nothing
        Public Cls_TextBox As System.Windows.Forms.TextBox = Nothing
    End Class

#Region "検索時に必要な情報"
    ''' <summary>
    ''' Holds the arguments for one search: file info, get styles, start and end values, and the key
    ''' list used to build SQL.
    ''' </summary>
    Public Class NSD_PG_SetSearchArgumentInfo
        Implements System.IDisposable

        ''' <summary>
        ''' 検索情報のサーチNo
        ''' </summary>
        ''' <remarks></remarks>
        Public IntCls_SearchInfoNo As Integer
        ''' <summary>
        ''' 検索に必要な情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_FileInfo As NSDDataFile.NSD_DataFileInfo
        ''' <summary>
        ''' ファイル検索情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_FSearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO
        ''' <summary>
        ''' 検索開始情報の取得方法
        ''' </summary>
        ''' <remarks></remarks>
        Public IntCls_GetStyle() As NSDDataFile.NSD_SEARCH_GET_STYLE
        Public IntCls_GetEndStyle() As NSDDataFile.NSD_SEARCH_GET_STYLE = Nothing
        ''' <summary>
        ''' 検索開始文字値
        ''' </summary>
        ''' <remarks></remarks>
        Public StrCls_StartData() As String = Nothing
        ''' <summary>
        ''' 検索終了文字値
        ''' </summary>
        ''' <remarks></remarks>
        Public StrCls_EndData() As String = Nothing
        ''' <summary>
        ''' 検索情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_SearchArgumentInfo As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO = Nothing
        ''' <summary>
        ''' SQL文作成用情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_SearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing

        ''' <summary>
        ''' The constructor does nothing, so every field keeps its declared initializer or default.
        ''' </summary>
        Public Sub New()
            Try

            Catch ex As Exception

            Finally

            End Try
        End Sub

        ''' <summary>
        ''' Dispose only drops references by setting fields to Nothing. It does not call Dispose on
        ''' the objects it held. A second call finds Cls_SearchKeyList already Nothing and skips the
        ''' loop.
        ''' </summary>
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            Try
                Cls_FileInfo = Nothing
                Cls_FSearchInfo = Nothing
                IntCls_GetStyle = Nothing
                StrCls_StartData = Nothing
                StrCls_EndData = Nothing
                Cls_SearchArgumentInfo = Nothing
                If Cls_SearchKeyList IsNot Nothing Then
                    Dim i As Integer
                    ' Clearing the elements before dropping the array also empties the slots for
                    ' any other code that holds the same array.
                    For i = 0 To Cls_SearchKeyList.Length - 1
                        If Cls_SearchKeyList(i) IsNot Nothing Then
                            Cls_SearchKeyList(i) = Nothing
                        End If
                    Next
                    Cls_SearchKeyList = Nothing
                End If
            Catch ex As Exception

            Finally

            End Try
        End Sub
    End Class

#End Region

#Region "印刷関連"

    ''' <summary>
    ''' 印刷ボタンを押したときに、印刷を行うための情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_PG_UriageSyuukeiInfo
        ''' <summary>
        ''' 種別情報
        ''' </summary>
        ''' <remarks></remarks>
        Public IntCls_TotalStyle As NSDTotalStyle = NSDTotalStyle.Style_TotalNothing
        ''' <summary>
        ''' IntCls_Group is a plain Integer that starts at 0.
        ''' </summary>
        Public IntCls_Group As Integer = 0
        ''' <summary>
        ''' 画面上部に表示させる得意先ID
        ''' </summary>
        ''' <remarks></remarks>
        Public IntCls_CustomerID As Long = 0
        ''' <summary>
        ''' 画面上部に表示させる得意先No
        ''' </summary>
        ''' <remarks></remarks>
        Public StrCls_CustomerNo As String = Nothing
        ''' <summary>
        ''' 画面上部に表示する売上年月
        ''' </summary>
        ''' <remarks></remarks>
        Public DateCls_EndDay As Date
        ''' <summary>
        ''' 合計売上額
        ''' </summary>
        ''' <remarks></remarks>
        Public IntCls_Money As Long
        ''' <summary>
        ''' 得意先Noソート時しか使わない
        ''' </summary>
        ''' <remarks></remarks>
        Public Cls_OutData() As NSD_PG_UriageSyuukeiDataInfo = Nothing
    End Class
    ''' <summary>
    ''' One output cell: its text plus a border style for each side. All four borders default to
    ''' Style_Line, so a cell is fully ruled unless a side is changed.
    ''' </summary>
    Public Class NSD_PG_UriageSyuukeiDataInfo
        ''' <summary>
        ''' 表示列情報
        ''' </summary>
        ''' <remarks></remarks>
        Public StrCls_OutData As String = Nothing
        ''' <summary>
        ''' 罫線情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Int_Boder_Left As NSDOutPg.NSD_Out_BorderStyle = NSDOutPg.NSD_Out_BorderStyle.Style_Line
        Public Int_Boder_Right As NSDOutPg.NSD_Out_BorderStyle = NSDOutPg.NSD_Out_BorderStyle.Style_Line
        Public Int_Boder_Top As NSDOutPg.NSD_Out_BorderStyle = NSDOutPg.NSD_Out_BorderStyle.Style_Line
        Public Int_Boder_Bottom As NSDOutPg.NSD_Out_BorderStyle = NSDOutPg.NSD_Out_BorderStyle.Style_Line
    End Class

    ''' <summary>
    ''' The values run from 0 to 4. MaxIndex equals the last value, so a loop from 0 To MaxIndex
    ''' visits every style.
    ''' </summary>
    Public Enum NSD_PG_CustomerTotalStyle
        Style_Tokuisaki = 0
        Style_Seikyusaki
        Style_3Jiten
        Style_Otodoke
        Style_Chain
        MaxIndex = Style_Chain
    End Enum
    ''' <summary>
    ''' ToString returns the name, so instances can be added to a ComboBox directly and show that
    ''' text.
    ''' </summary>
    Public Class NSD_PG_CustomerTotalStyleInfo
        Public IntCls_StyleNo As NSD_PG_CustomerTotalStyle = NSD_PG_CustomerTotalStyle.Style_Tokuisaki
        Public StrCls_Name As String = Nothing
        Public Overrides Function ToString() As String
            Return StrCls_Name
        End Function
    End Class

    ''' <summary>
    ''' RadioButtonのIndex番号をわかりやすくするため
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum NSD_PG_RadioButton_Index
        ''' <summary>
        ''' Gives the two radio button positions names, 0 and 1.
        ''' </summary>
        Index_Not_Ornament = 0
        Index_Ornament
        MaxIndex = Index_Ornament
    End Enum

    ''' <summary>
    ''' TextBoxのIndex番号をわかりやすくするため
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum NSD_PG_TextBox_Index
        ''' <summary>
        ''' Indexes for the four text boxes. Index_Max is 3, the last valid position.
        ''' </summary>
        Index_SeikyuDay1 = 0
        Index_SeikyuDay2
        Index_GroupNo
        Index_Customer
        Index_Max = Index_Customer
    End Enum

    Public Enum NSDColumnsNo
        Columns_GroupName = 0
        Columns_SeikyuDay
        Columns_CustomerName
        Columns_Money
        MaxIndex = Columns_Money
        ''' <summary>
        ''' MaxColumnInfoCount works out to 3 + 1 = 4, the element count for arrays sized by column.
        ''' </summary>
        MaxColumnInfoCount = MaxIndex + 1
    End Enum

    ''' <summary>
    ''' 並び順
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_PG_OutColNo
        ''' <summary>
        ''' Two output orders, both grouped first. They differ only in whether the billing day comes
        ''' before the customer.
        ''' </summary>
        ColNo_Group_SeikyuDay_Customer = 0
        ColNo_Group_Customer_SeikyuDay
        MaxIndex = ColNo_Group_Customer_SeikyuDay
    End Enum

    ''' <summary>
    ''' 私用開始終了
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum CYRIBEX_SE_Index
        ''' <summary>
        ''' Index_Start is 0 and Index_End is 1, for start/end pairs.
        ''' </summary>
        Index_Start = 0
        Index_End
    End Enum

    ''' <summary>
    ''' Total row levels from none (0) to the overall total (3). MaxIndex equals Style_Total.
    ''' </summary>
    Public Enum NSDTotalStyle
        Style_TotalNothing = 0
        Style_DayOrCustomer
        Style_Group
        Style_Total
        MaxIndex = Style_Total
    End Enum
    ''' <summary>
    ''' 合計計算処理に使用する情報を保持
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_PG_OutTotalInfo

        ''' <summary>
        ''' Running state for total calculation. The customer ID starts at -1 rather than 0, and the
        ''' money fields are Int64, the same type as the Long IntCls_Money.
        ''' </summary>
        Public Int64_BeforeCustomerID As Int64 = -1
        Public Date_BeforeDay As Date
        Public Bln_CustomerTotal As Boolean = False
        Public Int64_TotalMoney As Int64 = 0                    '最終合計金額
        Public Int64_GroupTotalMoney As Int64 = 0               'グループごとの合計金額
        Public Int64_CustomerMoney As Int64 = 0                 '得意先部門別金額
    End Class

    ''' <summary>
    ''' Like NSD_PG_CustomerTotalStyleInfo, this pairs an enum value with a display name that
    ''' ToString returns.
    ''' </summary>
    Public Class NSD_PG_OutColNoInfo
        Public IntCls_OutColNo As NSD_PG_OutColNo = NSD_PG_OutColNo.ColNo_Group_SeikyuDay_Customer
        Public StrCls_Name As String = Nothing
        Public Overrides Function ToString() As String
            Return StrCls_Name
        End Function
    End Class

#End Region

#End Region

End Class
