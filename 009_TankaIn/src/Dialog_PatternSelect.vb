''' <summary>
''' A dialog that lets the user choose an output pattern and export the unit-price records of one
''' customer group, customer or goods item to a new Excel worksheet. The caller sets MainTableNo,
''' MainDataStyle, TankaSourceStd and TankaSourceID before showing the dialog, because Load fills
''' the pattern combo from MainTableNo. OK or the Print key runs DataOut, which puts the form into a
''' busy state and, for the unit-price table, calls DataOut_Tanka. DataOut_Tanka searches, reads and
''' enriches each record, sorts by a group key, fills a two-dimensional buffer, pastes it under a
''' title row and decorates the sheet. The export runs on the UI thread, and its DoEvents calls let
''' a second OK click raise a stop request, which IsStop confirms through the three Searching/Stop
''' flags.
''' </summary>
Public Class Dialog_PatternSelect

#Region "OKSubRoutine"
    ''' <summary>
    ''' Delegates to OK_Button_Click_Sub and discards any exception, so a failure never reaches the
    ''' user as an unhandled error. The other event handlers in this form use the same wrapper
    ''' pattern.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Try
            Call OK_Button_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Acts as both the start and the stop button. When no export is running, it runs DataOut
    ''' synchronously. When an export is already running, the click has arrived through a DoEvents
    ''' call inside that export, so it only raises BlnCls_SearchStopCheck for IsStop to act on. In
    ''' both branches the dialog then reports OK and closes.
    ''' </summary>
    Private Sub OK_Button_Click_Sub()
        Try
            ' BlnCls_Searching is True only from DataOut's start until its Finally block. This
            ' test therefore tells a first click apart from a click made while the export loop is
            ' pumping messages.
            If BlnCls_Searching = False Then
                Call DataOut()
            Else
                ' Only a request: nothing stops here. IsStop asks the user and sets
                ' BlnCls_SearchStop on Yes.
                BlnCls_SearchStopCheck = True
            End If

            Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "CancelSubRoutine"
    Private Sub Cancel_Button_Click(sender As Object, e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Call Cancel_Button_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns DialogResult.Cancel without exporting. SetEnabled_SearchCtrl disables Cancel_Button
    ''' while an export runs.
    ''' </summary>
    Private Sub Cancel_Button_Click_Sub()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub
#End Region

#Region "出力対象テーブルNo"
    ''' <summary>
    ''' Which table the dialog exports. Load uses it to choose the pattern file, and DataOut
    ''' dispatches on it. Only Tbl_Tanka produces any output; any other value makes DataOut change
    ''' the busy state and return with nothing written.
    ''' </summary>
    Private IntCls_MainTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

    Public Property MainTableNo() As NSDSystemTable.TableNo
        Get
            MainTableNo = IntCls_MainTableNo
        End Get
        Set(ByVal Value As NSDSystemTable.TableNo)
            IntCls_MainTableNo = Value
        End Set
    End Property
    ''' <summary>
    ''' Data style number, passed unchanged to Dialog_Pattern and to the NSDOutPg instance that
    ''' formats each row.
    ''' </summary>
    Private IntCls_MainDataStyle As Integer = 0
    Public Property MainDataStyle() As Integer
        Get
            MainDataStyle = IntCls_MainDataStyle
        End Get
        Set(ByVal Value As Integer)
            IntCls_MainDataStyle = Value
        End Set
    End Property
#End Region

#Region "単価出力関連"
    ''' <summary>
    ''' Selects the master that the exported unit prices belong to: customer group, customer or
    ''' goods. DataOut_Tanka uses it to choose the search arguments, the heading text in rows 1 and
    ''' 2, and what goes into each row's group columns. It defaults to Style_Customer.
    ''' </summary>
    Private IntCls_Tanka_SourceStd As NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
    Public Property TankaSourceStd() As NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE
        Get
            TankaSourceStd = IntCls_Tanka_SourceStd
        End Get
        Set(ByVal value As NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE)
            IntCls_Tanka_SourceStd = value
        End Set
    End Property
    ''' <summary>
    ''' Record ID of the chosen customer group, customer or goods item, read according to
    ''' TankaSourceStd. For a customer group it is also used directly as an index into
    ''' MyCustomerGroupInfo.Cls_Item.
    ''' </summary>
    Private IntCls_Tanka_SourceID As Long = 0
    Public Property TankaSourceID() As Long
        Get
            TankaSourceID = IntCls_Tanka_SourceID
        End Get
        Set(ByVal value As Long)
            IntCls_Tanka_SourceID = value
        End Set
    End Property
#End Region

#Region "Form関連"
    ''' <summary>
    ''' Controls are initialised, the status bar is cleared and the pattern combo is filled before
    ''' the key guide is built and the form is scaled and centred. SetOutPattern reads
    ''' IntCls_MainTableNo here, so the properties must be set before the dialog is shown.
    ''' </summary>
    Private Sub Dialog_PatternSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call Init_PGControl(Me)

            Call SetControl()
            Call SetStatusLabel(Nothing)
            Call SetOutPattern()

            '-------------------------------------------------------------------------------------------------
            'F-キーガイドの初期設定
            '-------------------------------------------------------------------------------------------------
            If Cls_KeyInfo Is Nothing = True Then
                ' The key guide object is created once per form instance and bound to this window
                ' handle. FormClosed disposes it and clears the field.
                Cls_KeyInfo = New NSDClass.NSD_ControlFKeyInfo(Me.Handle)
            End If

            With Cls_KeyInfo
                .ParentForm = Me
                .StdHeight = 35
                .KeyPanel = P_KeyInfo

                ' Only the Print and END keys get labels. They match the two keys that
                ' SFrm_Main_KeyDown_Sub acts on: Print works as OK and END as Cancel.
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, "出力")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, "閉じる")

                Call .SetKeyPanel()
            End With

            '-------------------------------------------------------------------------------------------------
            'サイズの設定
            '-------------------------------------------------------------------------------------------------
            '================================================================================================
            'デザイン時点でのサイズを設定します。
            '================================================================================================
            Using NSD_State As New NSDClass.NSD_ControlStateInfo
                'ユーザーコントロールも含めて全てのコントロールのサイズを設定
                NSD_State.GetInitState(Me)
                ' GetInitState captures the design-time sizes before SetStateStyle rescales for
                ' the client's display size; swapping the two calls would record sizes that are
                ' already scaled. The resulting rate is stored in SngPub_DispSizeRate.
                NSD_State.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                SngPub_DispSizeRate = NSD_State.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using

            '-------------------------------------------------------------------------------------------------
            'フォームの位置を指定された位置に移動させる。
            '-------------------------------------------------------------------------------------------------
            Using FormPos As New NSDClass.NSD_WindowsStartPosition
                ' Centering runs after the scaling above, so it uses the form's final size.
                Call FormPos.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Disposes the key guide created in Load and sets the field to Nothing, so a later Load on the
    ''' same instance builds a new one.
    ''' </summary>
    Private Sub Dialog_PatternSelect_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            'インスタンスが作成されていれば削除する。
            If Cls_KeyInfo Is Nothing = False Then
                Call Cls_KeyInfo.Dispose()
                Cls_KeyInfo = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Forces a full repaint after the window moves; the ResizeEnd handler below does the same
    ''' after a resize.
    ''' </summary>
    Private Sub Dialog_PatternSelect_Move(sender As Object, e As System.EventArgs) Handles Me.Move
        Try
            Me.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Dialog_PatternSelect_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd
        Try
            Me.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SFrm_Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Call SFrm_Main_KeyDown_Sub(e.KeyCode)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shared dispatcher for the keyboard shortcuts. END acts like Cancel and Print like OK through
    ''' PerformClick, so they follow the same paths as mouse clicks, including OK's start/stop
    ''' behaviour during an export.
    ''' </summary>
    Private Sub SFrm_Main_KeyDown_Sub(ByVal IntVal_Keys As System.Windows.Forms.Keys)
        Try
            Select Case IntVal_Keys
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    Call Cancel_Button.PerformClick()
                    Exit Sub
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print
                    Call OK_Button.PerformClick()
                    Exit Sub
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Intercepts the listed system keys before any control sees them. For each one it calls
    ''' SFrm_Main_KeyDown_Sub and returns True, which marks the key as handled. Only END and Print
    ''' have an action, so the other listed keys are consumed with no effect.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_INSERT, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LookFolder, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write, _
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData
                Call SFrm_Main_KeyDown_Sub(keyData)
                Return True
        End Select
        ' Keys outside the list go on to normal WinForms processing, where focused controls and
        ' KeyDown handlers can see them.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Sets the fore colour of the pattern group box, the pattern button and the OK button to black
    ''' at load time.
    ''' </summary>
    Private Sub SetControl()
        Try
            Call InitCtrol_SetForeColorBlack(GB_Pattern)
            Call InitCtrol_SetForeColorBlack(Btn_Pattern)
            Call InitCtrol_SetForeColorBlack(OK_Button)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub InitCtrol_SetForeColorBlack(ByRef CtrlRef_Control As Control)
        Try
            CtrlRef_Control.ForeColor = Color.Black
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "GotFocus/LostFocus"
    ''' <summary>
    ''' Colours the pattern group border with the focus colour. Update paints the group box
    ''' immediately and Refresh repaints the form, so the change shows at once, and the status bar
    ''' then explains the button.
    ''' </summary>
    Private Sub Btn_Pattern_GotFocus(sender As Object, e As System.EventArgs) Handles Btn_Pattern.GotFocus
        Try
            GB_Pattern.BorderColor = Cls_GotFocus_LabelColor
            GB_Pattern.Update()
            Me.Refresh()
            Call SetStatusLabel("出力パターンの詳細設定を行います。")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores the white border when the pattern button loses focus.
    ''' </summary>
    Private Sub Btn_Pattern_LostFocus(sender As Object, e As System.EventArgs) Handles Btn_Pattern.LostFocus
        Try
            GB_Pattern.BorderColor = Color.White
            GB_Pattern.Update()
            Me.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Marks Up and Down as input keys, so Btn_Pattern_KeyDown receives them instead of the form
    ''' using them to move focus.
    ''' </summary>
    Private Sub Btn_Pattern_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Btn_Pattern.PreviewKeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Up, _
                    Keys.Down
                    e.IsInputKey = True
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Up is consumed with no action, and Down moves focus to OK_Button. Together with the combo's
    ''' Enter handling, this gives a keyboard path from combo to pattern button to OK.
    ''' </summary>
    Private Sub Btn_Pattern_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Btn_Pattern.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Up
                    Exit Sub
                Case Keys.Down
                    Call OK_Button.Focus()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the pattern editor for the current table, data style and file number, preselecting the
    ''' combo's current index. Afterwards the combo is always rebuilt from the pattern file. On OK
    ''' the editor's FirstSelectNo becomes the requested selection; otherwise -1 makes SetOutPattern
    ''' fall back to the file's own default.
    ''' </summary>
    Private Sub Btn_Pattern_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Pattern.Click
        Try
            Using DIA_Sel As New Dialog_Pattern
                With DIA_Sel
                    .TableNo = CInt(IntCls_MainTableNo)
                    .DataStyleNo = IntCls_MainDataStyle
                    .FileNo = CInt(ClsPub_DataFile.GetFileInfo(IntCls_MainTableNo).FileNo)
                    .FirstSelectNo = Cmb_Pattern.SelectedIndex
                    If .ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                        '出力しない
                        .FirstSelectNo = -1
                    End If

                    Call SetOutPattern(.FirstSelectNo)
                End With
            End Using

        Catch ex As Exception

        End Try
    End Sub

    Private Sub OK_Button_GotFocus(sender As Object, e As System.EventArgs) Handles OK_Button.GotFocus
        Try
            Call SetStatusLabel("データを出力します。")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches the controls for the busy state. With False, the pattern group and Cancel are
    ''' disabled and the progress bar is shown and enabled; True reverses this. OK_Button is left
    ''' enabled so it can serve as the stop button.
    ''' </summary>
    Private Sub SetEnabled_SearchCtrl(BlnVal_Enabled As Boolean)
        Try
            GB_Pattern.Enabled = BlnVal_Enabled
            Cancel_Button.Enabled = BlnVal_Enabled
            ' BlnVal_Enabled = False is a comparison, so the bar is visible exactly when the other
            ' controls are disabled.
            PBar_Out.Visible = BlnVal_Enabled = False
            PBar_Out.Enabled = BlnVal_Enabled = False
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "GotFocus/LostFcous"
    ''' <summary>
    ''' Focus colour for the group caption and border. RGB builds an OLE colour integer that FromOle
    ''' turns into a Color, here pure blue.
    ''' </summary>
    Private Cls_GotFocus_LabelColor As Color = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255))
    Private Cls_LostFocus_LabelColor As Color = Color.Black

    ''' <summary>
    ''' Combo background while it has focus, a light yellow; it is reset to the system window colour
    ''' when focus leaves.
    ''' </summary>
    Private Cls_ComboboxGotFocusColor As Color = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 128))
    Private Cls_ComboboxLostFocusColor As Color = System.Drawing.SystemColors.Window

    ''' <summary>
    ''' When the combo gets focus, the group caption and border turn blue and the combo background
    ''' turns yellow. The status bar then shows the selection hint.
    ''' </summary>
    Private Sub Cmb_Pattern_GotFocus(sender As Object, e As System.EventArgs) Handles Cmb_Pattern.GotFocus
        Try
            GB_Pattern.ForeColor = Cls_GotFocus_LabelColor
            GB_Pattern.BorderColor = Cls_GotFocus_LabelColor
            '状態を更新
            GB_Pattern.Update()

            CType(sender, System.Windows.Forms.ComboBox).BackColor = Cls_ComboboxGotFocusColor

            Call SetStatusLabel("出力パターンを選択してください。")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the combo restores the caption colour and the combo background. The border stays
    ''' blue when focus is moving to Btn_Pattern, whose own GotFocus highlights the same border, so
    ''' the group stays highlighted while focus remains inside it.
    ''' </summary>
    Private Sub Cmb_Pattern_LostFocus(sender As Object, e As System.EventArgs) Handles Cmb_Pattern.LostFocus
        Try
            GB_Pattern.ForeColor = Cls_LostFocus_LabelColor 'ラベルの色を戻す

            Dim BlnLc_Repaint As Boolean = True
            If Me.ActiveControl Is Nothing = False AndAlso _
                Object.Equals(Me.ActiveControl, Btn_Pattern) = True Then
                '非表示にしたコントロールへ遷移する場合には状態を更新しない
                BlnLc_Repaint = False
            End If

            If BlnLc_Repaint = True Then
                GB_Pattern.BorderColor = Color.White
                '状態を更新
                GB_Pattern.Update()

            End If

            CType(sender, System.Windows.Forms.ComboBox).BackColor = Cls_ComboboxLostFocusColor

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter without Shift moves focus on to the pattern button, and Shift+Enter is ignored here.
    ''' The help-list key opens the drop-down list.
    ''' </summary>
    Private Sub Cmb_Pattern_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Cmb_Pattern.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If e.Shift = True Then
                        Exit Sub
                    End If
                    Call Btn_Pattern.Focus()
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    CType(sender, System.Windows.Forms.ComboBox).DroppedDown = True
            End Select

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "DataOut"
    ''' <summary>
    ''' Entry point of the export. It does nothing while another export is active. Otherwise it
    ''' resets the three stop flags, puts the form into its busy state (controls disabled, animation
    ''' on, OK relabelled 中止) and dispatches on MainTableNo. The inner Finally restores the idle
    ''' state on every exit from the table-specific routine, including a stop or an exception.
    ''' </summary>
    Private Sub DataOut()
        Try
            If BlnCls_Searching = False Then
                ' When BlnPub_SampleProgram is False, the export ends here with the trial-state
                ' message, before any flag or control has changed.
                If BlnPub_SampleProgram = False Then
                    Call NSDMsgBox("試用状態では、Excelに出力はできません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                    Exit Sub
                End If

                ' All three flags are cleared before the first DoEvents call, so a stop confirmed
                ' in an earlier export cannot end this one.
                BlnCls_Searching = True
                BlnCls_SearchStopCheck = False
                BlnCls_SearchStop = False

                '検索中は、ボタン以外の使用不可
                Call SetEnabled_SearchCtrl(False)

                Call SetWaiteAnime(True)

                Call SetStatusLabel("データ検索中...", True)

                ' OK_Button now shows the stop label. A click on it during the export re-enters
                ' OK_Button_Click_Sub, which only raises the stop request because BlnCls_Searching
                ' is True.
                OK_Button.Text = "中止"

                Try
                    Select Case IntCls_MainTableNo
                        Case NSDSystemTable.TableNo.Tbl_Tanka
                            Call DataOut_Tanka()
                    End Select
                Catch ex As Exception
                Finally
                    ' BlnCls_Searching is cleared last, after the controls and label are restored.
                    ' BlnCls_SearchStop is not reset here; the next DataOut resets it.
                    Call SetEnabled_SearchCtrl(True)
                    Call SetWaiteAnime(False)
                    OK_Button.Text = "出力"
                    BlnCls_Searching = False
                End Try
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Exports unit prices in five stages. It resolves the header number and name for the source,
    ''' searches the unit prices, reads and enriches each record into a sort buffer, and sorts by
    ''' group key. Finally it fills a 2-D array and pastes it into a new Excel sheet. Each stage
    ''' boundary and each record checks IsStop, which is where a stop request takes effect, and the
    ''' outer Finally always clears the sort buffer.
    ''' </summary>
    Private Sub DataOut_Tanka()
        Dim ArysLc_BufSort As System.Collections.ArrayList = Nothing
        Try
            '単価テーブルはグループの設定と共に行う

            Dim StdLc_TankaStd As NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE

            Dim StrLc_SortKey As String

            Dim LngLc_GrID As Long

            Dim StdLc_GoodsTanka As NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE
            Dim StdLc_CustomerGroupNo As Long = 0
            Dim StdLc_GoodsNo As Long = 0

            Dim StrLc_AllCustomerNo As String = Nothing
            Dim StrLc_AllCustomerName As String = Nothing

            Dim TableNoLc As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            Dim IntLc_Group As String = Nothing

            ' NSD_Search serves the source master lookup, the unit-price search and the per-record
            ' reads in the loop below.
            Using NSD_Search As New NSD_TableSearch
                Select Case IntCls_Tanka_SourceStd
                    ' For a group source, the header number is the group ID itself and the name
                    ' comes from the in-memory group table indexed by that ID; no master record is
                    ' read.
                    Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                        IntLc_Group = "取引先グループ"
                        StrLc_AllCustomerNo = IntCls_Tanka_SourceID.ToString
                        StrLc_AllCustomerName = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntCls_Tanka_SourceID).Str_Name
                        StdLc_GoodsTanka = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                        StdLc_CustomerGroupNo = IntCls_Tanka_SourceID
                    Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer, _
                        NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                        ' For a customer source, StdLc_CustomerGroupNo carries the customer ID;
                        ' for a goods source, StdLc_GoodsNo carries the goods ID. Together with
                        ' StdLc_GoodsTanka, these become the filter arguments of SearchTanka.
                        Select Case IntCls_Tanka_SourceStd
                            Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                                TableNoLc = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                IntLc_Group = "取引先"
                                StdLc_GoodsTanka = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                                StdLc_CustomerGroupNo = IntCls_Tanka_SourceID
                            Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                                TableNoLc = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                                IntLc_Group = "商品"
                                StdLc_GoodsTanka = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                                StdLc_GoodsNo = IntCls_Tanka_SourceID
                        End Select
                        Dim CustomerInfoLc As Object = Nothing
                        ' Reads the customer or goods master to get the number and short name
                        ' shown in rows 1 and 2. If the read fails, both stay Nothing.
                        If NSD_Search.ReadOneData(CustomerInfoLc, TableNoLc, IntCls_Tanka_SourceID) = True Then
                            Select Case IntCls_Tanka_SourceStd
                                Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                                    With CType(CustomerInfoLc, NSDSystemTable.NSDTbl_CustomerCommonInfo)
                                        StrLc_AllCustomerNo = .Str_No
                                        StrLc_AllCustomerName = .Str_RName
                                    End With

                                Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                                    With CType(CustomerInfoLc, NSDSystemTable.NSDTbl_GoodsCommonInfo)
                                        StrLc_AllCustomerNo = .Str_No
                                        StrLc_AllCustomerName = .Str_RName
                                    End With
                            End Select
                        End If
                End Select

                ' Exit Sub inside the Using block still disposes NSD_Search, and the outer Finally
                ' clears the sort buffer.
                If IsStop() = True Then
                    Exit Sub
                End If

                ' Searches all unit-price records matching the source style and IDs. On failure it
                ' shows a message and returns before Excel is started.
                If NSD_Search.SearchTanka(StdLc_GoodsTanka, StdLc_CustomerGroupNo, StdLc_GoodsNo, NSD_TableSearch.CYRIBEX_SearchGetStyle.Style_All) = False Then
                    Call NSDMsgBox("単価の読み込みに失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                    Exit Sub
                End If

                'ウェイトアニメの解除
                Call SetWaiteAnimeStop(False)

                If IsStop() = True Then
                    Exit Sub
                End If

                ' Caps the number of rows for the configured sheet format. 1,048,576 and 65,536
                ' are the two worksheet row limits; the header area is subtracted, and data starts
                ' at row 5. Example: 70,000 hits with xlExcel8 give a warning, and only the first
                ' 65,530 keys are read. The cut is made in search order, before sorting, and other
                ' formats are not capped.
                Dim IntLc_MaxRow As Integer = NSD_Search.SearchKeyList.Length
                Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_OutExcelStyle
                    Case ClsSystemMain.XlFileFormat.xlWorkbookNormal
                        If NSD_Search.SearchKeyList.Length > CLng(1048576 - 4) Then
                            Call NSDMsgBox("該当する件数が1,048,572を超えました。" & vbNewLine & _
                                           "全てを出力することはできません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                            IntLc_MaxRow = CLng(1048576 - 4)
                        End If
                    Case ClsSystemMain.XlFileFormat.xlExcel8
                        If NSD_Search.SearchKeyList.Length > CLng(65536 - 6) Then
                            Call NSDMsgBox("該当する件数が65,530を超えました。" & vbNewLine & _
                                           "全てを出力することはできません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                            IntLc_MaxRow = CLng(65536 - 6)
                        End If
                End Select

                ' The animation timer paused after the search resumes once any limit warning has
                ' been dismissed.
                Call SetWaiteAnimeStop(True)

                Call SetStatusLabel("データ読み込み中...", True)
                ArysLc_BufSort = New System.Collections.ArrayList()
                Dim OutDataLc As Object = Nothing
                ' Reads each key within the cap. A record that fails to read is skipped, so the
                ' buffer can end up shorter than IntLc_MaxRow.
                For IntLc = 0 To IntLc_MaxRow - 1
                    If IsStop() = True Then
                        Exit Sub
                    End If

                    OutDataLc = Nothing

                    TableNoLc = NSDSystemTable.TableNo.Tbl_Tanka
                    ' TableNoLc is set again on every pass because the goods and customer lookups
                    ' later in the same pass overwrite it.
                    If NSD_Search.ReadOneData(OutDataLc, TableNoLc, NSD_Search.SearchKeyList(IntLc).Int64_RecodeNo) = True Then

                        Dim Cls_DataSortInfo As New NSD_PG_TANKA_SORT_DATA_INFO
                        With Cls_DataSortInfo
                            .Int_RecodeID = NSD_Search.SearchKeyList(IntLc).Int64_RecodeNo
                            .Cls_Tanka = CType(OutDataLc, NSDSystemTable.NSDTbl_Tanka)

                            Dim GoodsBuf As NSDSystemTable.NSDTbl_GoodsCommonInfo = Nothing
                            With .Cls_Tanka
                                ' Goods ID of this price row, converted from its text field; it is
                                ' used for the goods master lookup below.
                                Dim Int64Lc_GoodsNo As Long = ConvertInt64(.Str_GoodsID)

                                '==================================================================================================
                                '商品情報を検索し、単価側に原単価が無い時にだけ、商品の原単価をコピーします。
                                Using NSD_Search1 As New NSD_TableSearch
                                    TableNoLc = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                                    NSD_Search1.ReadOneData(GoodsBuf, TableNoLc, Int64Lc_GoodsNo)
                                End Using
                                '==================================================================================================

                                If .Bln_GenkaTanka = False AndAlso GoodsBuf Is Nothing = False Then
                                    ' Reached only when the price row has no cost of its own and
                                    ' the goods read filled GoodsBuf. The five values go into this
                                    ' loaded record, which is what SetOutOneData later formats.
                                    .Str_GenkaTanka1 = CloneStringValue(GoodsBuf.Str_GenkaTanka1)
                                    .Str_GenkaTanka2 = CloneStringValue(GoodsBuf.Str_GenkaTanka2)
                                    .Str_GenkaTanka3 = CloneStringValue(GoodsBuf.Str_GenkaTanka3)
                                    .Str_GenkaTanka4 = CloneStringValue(GoodsBuf.Str_GenkaTanka4)
                                    .Str_GenkaTanka5 = CloneStringValue(GoodsBuf.Str_GenkaTanka5)
                                End If
                            End With

                            ' 不明 is the fallback group kind for rows whose data style matches none
                            ' of the cases below.
                            .Str_GroupKbun = "不明"
                            Select Case IntCls_Tanka_SourceStd
                                Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup, _
                                    NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                                    ' With a customer or customer-group source, every row belongs
                                    ' to that one source, so the group columns describe the goods
                                    ' instead, taken from GoodsBuf.
                                    .Str_GroupKbun = "商品"
                                    Using NSD_Search_G As New NSD_TableSearch
                                        With GoodsBuf
                                            Cls_DataSortInfo.Str_No = CloneStringValue(GoodsBuf.Str_No)
                                            Cls_DataSortInfo.Str_Name = CloneStringValue(GoodsBuf.Str_RName)
                                        End With
                                    End Using
                                Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                                    ' With a goods source, the row's own data style field decides
                                    ' who the price is for. StdLc_TankaStd also supplies the sort
                                    ' key prefix below.
                                    StdLc_TankaStd = ConvertInt32(.Cls_Tanka.Str_DataKbn)
                                    LngLc_GrID = ConvertInt64(.Cls_Tanka.Str_CustomerID)

                                    Select Case StdLc_TankaStd
                                        Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                                            .Str_GroupKbun = "取引先"

                                            '------------------------------------------------------------------------------------------------------
                                            Using NSD_Search_C As New NSD_TableSearch
                                                Dim ObjLc_Data As Object = Nothing
                                                TableNoLc = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                                ' Looks up the customer master by the row's customer
                                                ' ID to get its number and short name.
                                                NSD_Search_C.ReadOneData(ObjLc_Data, TableNoLc, LngLc_GrID)
                                                With CType(ObjLc_Data, NSDSystemTable.NSDTbl_CustomerCommonInfo)
                                                    Cls_DataSortInfo.Str_No = CloneStringValue(.Str_No)
                                                    Cls_DataSortInfo.Str_Name = CloneStringValue(.Str_RName)
                                                End With
                                            End Using
                                        Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                                            .Str_GroupKbun = "取引先グループ"
                                            ' Example: with 5 groups loaded (indices 0–4), an ID
                                            ' of 7 or -1 becomes 0, so the row shows number "0"
                                            ' and the name of entry 0.
                                            Select Case LngLc_GrID
                                                Case Is < 0, _
                                                    Is > ClsPub_Table.MyCustomerGroupInfo.Cls_Item.Length - 1
                                                    '未定義の取引先グループは全取引所と見なす
                                                    LngLc_GrID = 0
                                            End Select
                                            Cls_DataSortInfo.Str_No = LngLc_GrID.ToString
                                            Cls_DataSortInfo.Str_Name = CloneStringValue(ClsPub_Table.MyCustomerGroupInfo.Cls_Item(LngLc_GrID).Str_Name)
                                    End Select
                            End Select

                        End With

                        ' The sort key is the data style as three zero-padded digits, followed by
                        ' the number left-aligned in 20 characters. Example: style 1 with number
                        ' "123" gives "001123" plus 17 spaces. Rows are grouped by style first and
                        ' then by number compared as text, so "10" sorts before "9".
                        Dim IntLc_GroupKey As Integer = ConvertInt32(CInt(StdLc_TankaStd))
                        StrLc_SortKey = IntLc_GroupKey.ToString.PadLeft(3, "0"c)
                        StrLc_SortKey = StrLc_SortKey & Cls_DataSortInfo.Str_No.PadRight(20, " "c)

                        ' Each buffer entry pairs the key with the full row info. The row info
                        ' travels through the sort as a payload and is read back in the output
                        ' loop.
                        Dim SortDataLc As New NSDSort.Item_StringSort(StrLc_SortKey, Cls_DataSortInfo)
                        ArysLc_BufSort.Add(SortDataLc)
                    End If
                Next
                '------------------------------------------------------------------------------------------
                '出力データソート
                Call SetStatusLabel("データソート中...", True)
                Using SortClass As New NSDSort.NSDArrayListDataSort
                    SortClass.List = ArysLc_BufSort
                    'Item_StringSortクラスのデータを昇順に並べます。
                    SortClass.ShellSort_ItemStringSort()
                End Using

                If IsStop() = True Then
                    Exit Sub
                End If

                '------------------------------------------------------------------------------------------
                'パターン読み込み
                'パターンに登録されている、項目順に出力をおこないます。
                Call SetStatusLabel("データ出力中...", True)

                ' NSDOutPg receives the table's file info and data style before GetOutPatternInfo
                ' and SetOutOneData are called on it.
                Using OUTPG As New NSDOutPg
                    With OUTPG

                        .FileInfo = ClsPub_DataFile.GetFileInfo(IntCls_MainTableNo)
                        .DataStyleNo = IntCls_MainDataStyle
                    End With

                    ' BlnLc_ProcessEnd becomes True only after the sheet is fully written and
                    ' shown. BlnLc_ExcelEndCheck copies it after Close, so ExcelEnd in the outer
                    ' Finally is told whether the run completed.
                    Dim BlnLc_ExcelEndCheck As Boolean = False
                    Dim BlnLc_ProcessEnd As Boolean = False

                    ' Created outside the Try blocks, so the outermost Finally can always dispose
                    ' it.
                    Dim ClsLc_Excel As New NSDExcel
                    Try
                        Dim ObjLc_Book As Object = Nothing
                        Dim ObjLc_Sheet As Object = Nothing
                        Dim StrLc_SheetName As String = Nothing
                        Dim ClsLc_Item As NSDSystemTable.NSDOut_ItemName() = Nothing

                        Dim ArysLc_SpaceRow As System.Collections.ArrayList = Nothing

                        Try
                            With OUTPG
                                ' Loads the column definitions of the pattern selected in
                                ' Cmb_Pattern. ClsLc_Item then fixes the number and order of
                                ' columns in every output row.
                                If .GetOutPatternInfo(CType(Cmb_Pattern.SelectedItem, NSDClass.NSD_OutPatternInfo.NSD_OutPattern_ListItem), ClsLc_Item) = False Then
                                    Call NSDMsgBox("出力パターン情報が読み込めません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                                    ' Exit Try leaves this block before Excel is started, and the
                                    ' Finally still calls ExcelEnd with a not-completed flag.
                                    Exit Try
                                End If
                            End With
                            '出力指定された名称を取得
                            Call GetOutName(StrLc_SheetName)

                            'パターン設定上の白紙行を指定
                            For IntLc = 0 To ClsLc_Item.Length - 1
                                ' Run_Fix columns are collected by index. In each output row they
                                ' are overwritten below with the group kind, number or name,
                                ' chosen by InsideName.
                                If ClsLc_Item(IntLc).RunNo = NSDSystemTable.NSD_OutItemRunStyle.Run_Fix Then
                                    If ArysLc_SpaceRow Is Nothing = True Then
                                        ArysLc_SpaceRow = New System.Collections.ArrayList
                                    End If
                                    ArysLc_SpaceRow.Add(IntLc)
                                End If
                            Next

                            '進捗バーの表示
                            '出力件数が確定していないため、データ件数で表示(確定件数は出力時にスキップされる事がある）
                            Call SetProgressBar(0, IntLc_MaxRow)

                            'Excelモジュールの起動
                            With ClsLc_Excel
                                ' Starts Excel and creates the workbook with its first sheet. Each
                                ' failure reports a message and leaves through Exit Try.
                                If .LoadExcel() = False Then
                                    Call NSDMsgBox("Excelの起動に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                                    Exit Try
                                End If
                                'Workbookオブジェクトの取得
                                If .CreateWorkBook(ObjLc_Book, ObjLc_Sheet, NSDExcel.XlWBATemplate.xlWBATWorksheet) = False Then
                                    Call NSDMsgBox("ワークブックの作成に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                                    Exit Try
                                End If
                            End With
                            Dim IntLc_OutCol As Integer = 0
                            Dim IntLc_OutRow As Integer = 0
                            Dim StrLc_SheetTitle As String = Nothing
                            Try

                                'シート名の設定
                                ObjLc_Sheet.Name = StrLc_SheetName

                                'タイトルの設定
                                With ClsLc_Excel
                                    ' Column titles go into row 4. OutOrning later fills that row
                                    ' and makes it the print title, and the data is pasted from
                                    ' the row after it.
                                    If SetOutTitle(ClsLc_Excel, ObjLc_Sheet, ClsLc_Item, 4) = False Then
                                        Call NSDMsgBox("出力項目のタイトルが設定できません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                                        Exit Try
                                    End If
                                End With

                                Dim OutPagePasteInfo As Object(,)
                                ' Paste buffer with IntLc_MaxRow rows and one column per pattern
                                ' item. The read loop adds at most one entry per key, so the
                                ' sorted buffer never holds more than IntLc_MaxRow entries and the
                                ' whole export fits in one paste.
                                ReDim OutPagePasteInfo(IntLc_MaxRow - 1, ClsLc_Item.Length - 1)

                                Dim IntLc_OutIndex As Integer = 0
                                ' IntLc_OutRowCount is passed to SetOutOneData, and
                                ' IntLc_ProcessCount drives the progress bar; both advance once
                                ' per record.
                                Dim IntLc_OutRowCount As Integer = 0

                                Dim IntLc_ProcessCount As Integer = 0
                                Dim IntLc_StdRow As Integer = 4
                                ' IntLc_StartLine is passed ByRef to OutPasteDataToExcel, which
                                ' moves it past each pasted block. IntLc_StdRow stays at the title
                                ' row for OutOrning.
                                Dim IntLc_StartLine As Integer = IntLc_StdRow

                                For StrkLc_Tanka As Integer = 0 To ArysLc_BufSort.Count - 1
                                    If IsStop() = True Then
                                        Exit Try
                                    End If

                                    ' Recovers the row info attached as the sort payload.
                                    ' SetOutOneData then writes that record into buffer row
                                    ' IntLc_OutIndex, following the pattern columns.
                                    Dim StrkLc_Sort As NSDSort.Item_StringSort = CType(ArysLc_BufSort(StrkLc_Tanka), NSDSort.Item_StringSort)
                                    Dim Cls_TankaSortInfo As NSD_PG_TANKA_SORT_DATA_INFO = CType(StrkLc_Sort.Data, NSD_PG_TANKA_SORT_DATA_INFO)

                                    'ソート済みの順に1件ずつ出力
                                    Call OUTPG.SetOutOneData(ClsSystemMain.NSD_PG_OutStyle.Out_Excel, _
                                                                Cls_TankaSortInfo.Cls_Tanka, _
                                                                IntLc_OutRowCount, _
                                                                ClsLc_Item, _
                                                                IntLc_OutIndex, _
                                                                OutPagePasteInfo)

                                    If ArysLc_SpaceRow Is Nothing = False AndAlso ArysLc_SpaceRow.Count > 0 Then
                                        'パターンに設定されている白紙行の出力
                                        For IntLc_Fix = 0 To ArysLc_SpaceRow.Count - 1
                                            Dim IntLc_FixCol As Integer = CInt(ArysLc_SpaceRow(IntLc_Fix))

                                            ' Each fixed column is cleared first, so an InsideName
                                            ' other than GKBN, GPNO or GPNAME leaves that cell
                                            ' empty.
                                            OutPagePasteInfo(IntLc_OutIndex, IntLc_FixCol) = Nothing

                                            Select Case ClsLc_Item(IntLc_FixCol).InsideName
                                                Case "GKBN"
                                                    OutPagePasteInfo(IntLc_OutIndex, IntLc_FixCol) = CloneStringValue(Cls_TankaSortInfo.Str_GroupKbun)
                                                Case "GPNO"
                                                    OutPagePasteInfo(IntLc_OutIndex, IntLc_FixCol) = CloneStringValue(Cls_TankaSortInfo.Str_No)
                                                Case "GPNAME"
                                                    OutPagePasteInfo(IntLc_OutIndex, IntLc_FixCol) = CloneStringValue(Cls_TankaSortInfo.Str_Name)
                                            End Select
                                        Next
                                    End If
                                    ' Example with 3 sorted records and IntLc_MaxRow 3: the third
                                    ' record makes IntLc_OutIndex 3, rows 5–7 are pasted, the
                                    ' index resets to 0 and the tail paste below is skipped. With
                                    ' IntLc_MaxRow 5 and only 4 records read, the loop never
                                    ' flushes, and the tail paste writes rows 5–8.
                                    IntLc_OutIndex = IntLc_OutIndex + 1
                                    If IntLc_OutIndex = IntLc_MaxRow Then
                                        'データを出力
                                        If OutPasteDataToExcel(ClsLc_Excel, ObjLc_Sheet, IntLc_StartLine, IntLc_OutIndex, OutPagePasteInfo) = False Then
                                            Call NSDMsgBox("Excelへの出力に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                                            Exit Try
                                        End If
                                        IntLc_OutIndex = 0
                                    End If
                                    '物理的な行数をカウントアップ
                                    IntLc_OutRowCount = IntLc_OutRowCount + 1
                                    '論理的な行数をカウントアップ
                                    IntLc_ProcessCount = IntLc_ProcessCount + 1
                                    '進捗バーの更新
                                    Call SetProgressBar(IntLc_ProcessCount)
                                Next

                                ' Pastes the partly filled buffer. The target range spans only
                                ' IntLc_OutIndex rows, so the unused buffer rows are not written.
                                If IntLc_OutIndex <> 0 Then
                                    'データを出力
                                    If OutPasteDataToExcel(ClsLc_Excel, ObjLc_Sheet, IntLc_StartLine, IntLc_OutIndex, OutPagePasteInfo) = False Then
                                        Call NSDMsgBox("Excelへの出力に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                                        Exit Try
                                    End If
                                End If

                                '体裁の装飾
                                Call SetStatusLabel("印刷体裁の装飾を行っています")
                                ' Decoration runs before anything is written to rows 1 and 2. The
                                ' borders and title fill are therefore set from the range holding
                                ' the titles and data.
                                If OutOrning(ClsLc_Excel, ObjLc_Sheet, IntLc_StdRow) = False Then
                                    Call NSDMsgBox("装飾処理に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                                    Exit Try
                                End If

                                'データを出力
                                With ClsLc_Excel
                                    ' Column widths are fitted before the heading lines go in, so
                                    ' their text in column 1 does not affect that column's width.
                                    .AutoFit(ObjLc_Sheet, NSDExcel.AUTOFIT_STYLE.COL)

                                    IntLc_OutCol = 1
                                    IntLc_OutRow = 1
                                    ' Row 1 receives the group label, №： and the number; row 2
                                    ' receives the group label, 名： and the name. For a goods
                                    ' source the label is 商品.
                                    StrLc_SheetTitle = CloneStringValue(IntLc_Group) & "№：" & _
                                        CloneStringValue(StrLc_AllCustomerNo)
                                    Call SetOutOneData(ClsLc_Excel, ObjLc_Sheet, IntLc_OutCol, IntLc_OutRow, StrLc_SheetTitle)
                                    IntLc_OutCol = 1
                                    IntLc_OutRow = 2
                                    StrLc_SheetTitle = CloneStringValue(IntLc_Group) & "名：" & _
                                        CloneStringValue(StrLc_AllCustomerName)
                                    Call SetOutOneData(ClsLc_Excel, ObjLc_Sheet, IntLc_OutCol, IntLc_OutRow, StrLc_SheetTitle)

                                    ' Makes Excel visible once the sheet is complete.
                                    ' BlnLc_ProcessEnd then marks the run as finished.
                                    .Visible(True)
                                End With
                                BlnLc_ProcessEnd = True
                            Catch exEx As Exception
                                Call NSDMsgBox("Excelへの出力に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                            Finally
                                '出力作業は正常終了では無くても、処理途中を残す
                                ClsLc_Excel.Close(ObjLc_Book, ObjLc_Sheet, BlnLc_ProcessEnd, False)
                            End Try
                            ' A failure or stop inside the block above leaves this False.
                            BlnLc_ExcelEndCheck = BlnLc_ProcessEnd
                        Catch ex As Exception
                        Finally
                            If ArysLc_SpaceRow Is Nothing = False Then
                                ArysLc_SpaceRow.Clear()
                                ArysLc_SpaceRow = Nothing
                            End If

                            ' Runs on every path through this block, after the workbook Close,
                            ' passing whether the run completed.
                            Call ClsLc_Excel.ExcelEnd(Not BlnLc_ExcelEndCheck, True, False)
                        End Try
                    Finally
                        ' Runs even when ExcelEnd or anything before it throws, so the NSDExcel
                        ' instance is always disposed.
                        If ClsLc_Excel Is Nothing = False Then
                            Call ClsLc_Excel.Dispose()
                        End If

                    End Try
                End Using

            End Using
        Catch ex As Exception
            ' Any exception ends the export without a message. The Finally still clears the sort
            ' buffer, and DataOut's Finally restores the form.
            Exit Sub
        Finally
            If ArysLc_BufSort Is Nothing = False Then
                Call ArysLc_BufSort.Clear()
                ArysLc_BufSort = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds the sheet name from the table name, with 台帳 replaced by 出力, followed by the current
    ''' time as 14 digits (year, month, day, hour, minute, second). If formatting the time fails,
    ''' the name is left without the suffix.
    ''' </summary>
    Private Sub GetOutName(ByRef StrRef_Name As String)
        Try
            StrRef_Name = ClsPub_DataFile.GetTableName(IntCls_MainTableNo)
            StrRef_Name = StrRef_Name.Replace("台帳", "出力")
            Dim DateX As New NSDDate
            Try
                StrRef_Name = StrRef_Name & DateX.DateFormat(Now, "yyyyMMddHHmmss")
            Catch ex As Exception
            Finally
                DateX = Nothing
            End Try
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' 出力内容のタイトルを設定します。
    ''' </summary>
    ''' <param name="ClsRef_Excel"></param>
    ''' <param name="ObjRef_Sheet"></param>
    ''' <param name="ClsVal_Item"></param>
    ''' <param name="IntVal_RowNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetOutTitle(ByRef ClsRef_Excel As NSDExcel, _
                                    ByRef ObjRef_Sheet As Object, _
                                    ByVal ClsVal_Item As NSDSystemTable.NSDOut_ItemName(), _
                                    ByVal IntVal_RowNo As Integer) As Boolean
        ' Writes each pattern item's display name into the given row, one column per item starting
        ' at column 1. An item that has an Excel format also gets it applied as NumberFormatLocal.
        ' Returns True only after every item has been processed without an exception.
        SetOutTitle = False

        Try
            Dim StrLc_Coord As String = Nothing
            For IntLc = 0 To ClsVal_Item.Length - 1
                StrLc_Coord = ClsRef_Excel.A1CoordString(IntLc + 1, IntVal_RowNo)
                ObjRef_Sheet.Range(ClsRef_Excel.A1CoordString(IntLc + 1, IntVal_RowNo)).Value = ClsVal_Item(IntLc).DispName

                If (String.IsNullOrEmpty(ClsVal_Item(IntLc).ExcelFormat)) = False Then
                    ObjRef_Sheet.Range(ClsRef_Excel.A1CoordString(IntLc + 1, 0, IntLc + 1, 0)).NumberFormatLocal = ClsVal_Item(IntLc).ExcelFormat
                End If
            Next

            SetOutTitle = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' 指定セルにデータを書込みます。
    ''' </summary>
    ''' <param name="ClsRef_Excel"></param>
    ''' <param name="ObjRef_Sheet"></param>
    ''' <param name="IntVal_ColNo"></param>
    ''' <param name="IntVal_RowNo"></param>
    ''' <param name="StrVal_Data"></param>
    ''' <param name="StrVal_Format"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetOutOneData(ByRef ClsRef_Excel As NSDExcel, _
                                    ByRef ObjRef_Sheet As Object, _
                                    ByVal IntVal_ColNo As Integer, _
                                    ByVal IntVal_RowNo As Integer, _
                                    ByVal StrVal_Data As String, _
                                    Optional ByVal StrVal_Format As String = Nothing) As Boolean
        ' Writes one value to the cell at the given column and row and optionally applies a local
        ' number format. Returns False on any failure. Here it writes the two heading rows.
        SetOutOneData = False

        Try
            Dim StrLc_Coord As String = ClsRef_Excel.A1CoordString(IntVal_ColNo, IntVal_RowNo)
            ObjRef_Sheet.Range(StrLc_Coord).Value = StrVal_Data

            If (String.IsNullOrEmpty(StrVal_Format)) = False Then
                ObjRef_Sheet.Range(StrLc_Coord).NumberFormatLocal = StrVal_Format
            End If

            SetOutOneData = True
        Catch ex As Exception
        End Try
    End Function


    Private Function OutPasteDataToExcel(ByRef ClsRefExcel As NSDExcel, _
                                            ByRef ObjRef_Sheet As Object, _
                                            ByRef IntRef_StartLine As Integer, _
                                            ByVal IntVal_DataCount As Integer, _
                                            ByVal ObjVal_Data As Object(,)) As Boolean
        ' Pastes the 2-D array in one assignment to a range starting at column 1, row
        ' IntRef_StartLine + 1, spanning UBound(ObjVal_Data, 2) + 1 columns and IntVal_DataCount
        ' rows. Example: start 4, count 3 and 6 pattern columns fill rows 5–7 in columns 1–6, and
        ' IntRef_StartLine then becomes 7.
        OutPasteDataToExcel = False
        Try
            '指定範囲にデータを貼り付けます
            ObjRef_Sheet.Range(ClsRefExcel.A1CoordString( _
                                                        1, _
                                                        IntRef_StartLine + 1, _
                                                        UBound(ObjVal_Data, 2) + 1, _
                                                        IntRef_StartLine + IntVal_DataCount)).Value = ObjVal_Data

            '次回の出力開始位置の設定
            IntRef_StartLine = IntRef_StartLine + IntVal_DataCount


            OutPasteDataToExcel = True
        Catch ex As Exception
        End Try
    End Function

    Private Function OutOrning(ByRef ClsRefExcel As NSDExcel, _
                                ByRef ObjRef_Sheet As Object, _
                                ByVal IntVal_Row As Integer) As Boolean
        ' Decorates the used range in several steps. It adds a thin outer border and hairline
        ' inner lines, draws a thin line under the title row, fills the title row with a colour
        ' and sets that row as the repeated print title. The COM range object is released in
        ' Finally whether or not these steps succeed.
        OutOrning = False
        Dim ObjLc_Con As Object = Nothing
        Try

            ObjLc_Con = ObjRef_Sheet.UsedRange
            With ObjLc_Con
                .BorderAround(NSDExcel.XlLineStyle.xlContinuous, NSDExcel.XlBorderWeight.xlThin)
                With .Borders(NSDExcel.XlBordersIndex.xlInsideVertical)
                    .LineStyle = NSDExcel.XlLineStyle.xlContinuous
                    .Weight = NSDExcel.XlBorderWeight.xlHairline
                End With
                With .Borders(NSDExcel.XlBordersIndex.xlInsideHorizontal)
                    .LineStyle = NSDExcel.XlLineStyle.xlContinuous
                    .Weight = NSDExcel.XlBorderWeight.xlHairline
                End With
                ' The range covers the title row and the row after it, so its inside horizontal
                ' border is the line between them, drawn thin over the hairline set above.
                With ObjRef_Sheet.Range(ClsRefExcel.A1CoordString( _
                                                        1, _
                                                        IntVal_Row, _
                                                        ObjLc_Con.Columns.Count, _
                                                        IntVal_Row + 1)).Borders(NSDExcel.XlBordersIndex.xlInsideHorizontal)
                    .LineStyle = NSDExcel.XlLineStyle.xlContinuous
                    .Weight = NSDExcel.XlBorderWeight.xlThin
                End With

                'タイトル行に塗りつぶし色をセット
                ObjRef_Sheet.Range(ClsRefExcel.A1CoordString( _
                                                        1, _
                                                        IntVal_Row, _
                                                        ObjLc_Con.Columns.Count, _
                                                        IntVal_Row)).Interior.Color = 11447982
                'タイトル出力行の指定
                ObjRef_Sheet.PageSetup.PrintTitleRows = ObjRef_Sheet.Rows(IntVal_Row).Address

            End With

            OutOrning = True
        Catch ex As Exception
        Finally
            If ObjLc_Con Is Nothing = False Then
                ' Releases the runtime-callable wrapper's hold on the UsedRange object obtained
                ' above.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ObjLc_Con)
            End If
            ObjLc_Con = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Called once with a maximum to reset the bar to 0 and set its range, then once per record
    ''' with only the value. DoEvents keeps the form painting and lets a stop click reach
    ''' OK_Button_Click_Sub.
    ''' </summary>
    Private Sub SetProgressBar(ByVal IntVal_Value As Integer, _
                                Optional ByVal IntVal_Maximum As Integer = -1)
        Try
            If IntVal_Maximum = -1 Then
                PBar_Out.Value = IntVal_Value
            Else
                With PBar_Out
                    .Value = 0
                    .Minimum = 0
                    .Maximum = IntVal_Maximum
                End With
            End If

            Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Table Prepare"

#Region "Helper"
    ''' <summary>
    ''' Refills Cmb_Pattern from the pattern list file of the table's data file. It uses the
    ''' requested index if it is not -1 and within range, otherwise the file's SelectNo; if that is
    ''' out of range too, it picks item 0 when the list is not empty. Example with 3 patterns and
    ''' request 5: SelectNo 1 gives item 1, while SelectNo 7 gives item 0.
    ''' </summary>
    Private Sub SetOutPattern(Optional ByVal IntVal_SelectNo As Integer = -1)
        Try
            Dim IntLc_FileNo As Integer = CInt(ClsPub_DataFile.GetFileInfo(IntCls_MainTableNo).FileNo)
            Dim IntLc_Line As Integer = 0
            Dim StrLc_PatternFile As String = ClsPub_Table.GetPattenFileName(IntLc_FileNo, IntLc_Line)
            With Cmb_Pattern
                .Items.Clear()
                Using CLS_Pattern As New NSDClass.NSD_OutPatternInfo
                    Call CLS_Pattern.Read_PatternList(StrLc_PatternFile)

                    For IntLc = 0 To CLS_Pattern.List.Length - 1
                        Dim ClsLc_PatternItem As New NSDClass.NSD_OutPatternInfo.NSD_OutPattern_ListItem
                        ' Each entry is a new list item filled from CLS_Pattern, so the combo
                        ' holds objects separate from CLS_Pattern, which is disposed when the
                        ' Using block ends.
                        ClsLc_PatternItem.PattenName = CLS_Pattern.List(IntLc).PattenName.Clone
                        ClsLc_PatternItem.PattenFileName = CLS_Pattern.List(IntLc).PattenFileName.Clone
                        ClsLc_PatternItem.ItemCount = CLS_Pattern.List(IntLc).ItemCount

                        Call .Items.Add(ClsLc_PatternItem)
                    Next

                    Dim IntLc_No As Integer = IntVal_SelectNo
                    If IntLc_No = -1 OrElse _
                        .Items.Count - 1 < IntVal_SelectNo Then
                        IntLc_No = CLS_Pattern.SelectNo
                    End If
                    If .Items.Count - 1 >= IntLc_No Then
                        .SelectedIndex = IntLc_No
                    End If
                    If .SelectedIndex = -1 AndAlso _
                        .Items.Count <> 0 Then
                        .SelectedIndex = 0
                    End If
                End Using
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region
#End Region

#Region "StatusLabel"
    ''' <summary>
    ''' Shows a message in the status strip. Callers pass True during long loops, so the text is
    ''' painted before the work continues.
    ''' </summary>
    Private Sub SetStatusLabel(ByVal StrVal_Msg As String, _
                                Optional ByVal BlnVal_BlnVal_DoEvents As Boolean = False)
        Try
            ToolStripStatusLabel1.Text = StrVal_Msg

            If BlnVal_BlnVal_DoEvents = True Then
                Application.DoEvents()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "ステータスバーの処理"
    ''' <summary>
    ''' Sets WA_01's Enabled, TimerEnabled and Visible together, then repaints and pumps messages,
    ''' so the change appears before the export ties up the UI thread.
    ''' </summary>
    Private Sub SetWaiteAnime(ByVal BlnVal_OnOff As Boolean)
        Try
            With WA_01
                .Enabled = BlnVal_OnOff
                .TimerEnabled = BlnVal_OnOff
                .Visible = BlnVal_OnOff
                .PaintEllipseStyle = .PaintEllipseStyle
            End With

            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Changes only WA_01's TimerEnabled and leaves it visible. DataOut_Tanka turns it off after
    ''' the search and back on after the row-limit check.
    ''' </summary>
    Private Sub SetWaiteAnimeStop(ByVal BlnVal_OnOff As Boolean)
        Try
            With WA_01
                .TimerEnabled = BlnVal_OnOff
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "検索中止"
    ''' <summary>
    ''' True while DataOut is running. OK_Button_Click_Sub reads it to treat a click as a stop
    ''' request.
    ''' </summary>
    Private BlnCls_Searching As Boolean = False
    ''' <summary>
    ''' Set by a click during an export. IsStop turns it into a Yes/No prompt and clears it on No.
    ''' </summary>
    Private BlnCls_SearchStopCheck As Boolean = False
    ''' <summary>
    ''' Latched True once the user confirms stopping. Later IsStop calls return True without asking
    ''' again until DataOut resets it.
    ''' </summary>
    Private BlnCls_SearchStop As Boolean = False

    ''' <summary>
    ''' Polled by the export at each stage and for each record. DoEvents first runs pending clicks
    ''' and key presses, so a stop click is seen within this call. On Yes it also sets the
    ''' SearchStop flag on ClsPub_DataFile.
    ''' </summary>
    Private Function IsStop() As Boolean
        Try
            System.Windows.Forms.Application.DoEvents()

            If BlnCls_SearchStop = False Then
                If BlnCls_SearchStopCheck = True Then
                    If NSDMsgBox("検索を中止します。" & vbNewLine & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = System.Windows.Forms.DialogResult.Yes Then
                        ClsPub_DataFile.SearchStop = True
                        BlnCls_SearchStop = True
                    Else
                        BlnCls_SearchStopCheck = False
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return BlnCls_SearchStop
    End Function
#End Region

#Region "クラス達"
    ''' <summary>
    ''' Row holder built in the read loop and carried as the sort payload. It holds the record ID,
    ''' the group kind label, the number and name for the group columns, and the unit-price record
    ''' itself.
    ''' </summary>
    Public Class NSD_PG_TANKA_SORT_DATA_INFO
        Public Int_RecodeID As Long = 0
        Public Str_GroupKbun As String = Nothing
        Public Str_No As String = Nothing
        Public Str_Name As String = Nothing
        Public Cls_Tanka As NSDSystemTable.NSDTbl_Tanka = Nothing
    End Class
#End Region

#Region "Declare"
    ''' <summary>
    ''' Key guide instance owned by this form: created in Load and disposed in FormClosed.
    ''' </summary>
    Private [Cls_KeyInfo] As NSDClass.NSD_ControlFKeyInfo = Nothing
    Private Cls_SourceListView As System.Windows.Forms.ListView = Nothing
#End Region

End Class
