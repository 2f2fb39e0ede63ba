' Keeps this form's window bounds in an XML file and builds or tears down its detail-row input
' controls, along with menu enablement, deferred focus moves and combo-box key handling.
' ReadMyInfoData restores saved bounds and then records the live bounds in the shared Form_*
' fields. WriteMyInfoData later saves those same fields. SetControl(True) fills Cls_CtrlBackColor
' before calling the SetControl_* builders, because every row takes its color from that array.
' SetControl(False) disposes every detail set so that a later SetControl(True) can rebuild them.
' Both file methods retry failed I/O up to IntPub_FileReadWriteRetryCount attempts, sleeping
' between attempts.
Imports VelveNex

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "フォーム情報をXmlへ保存するメンバー変数"

#End Region
    ''' <summary>
    ''' Shows SFrm_About modally, and the Using block disposes it once it closes. Any error is
    ''' swallowed, so the menu click never raises an exception.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Try
            'バージョン情報画面を開く
            Using Frm_About As New SFrm_About
                Frm_About.ShowDialog()
            End Using

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>書込ボタンの使用可、不可設定処理</summary>
    Private Sub SetEnabled_WriteButton(ByVal BlnVal_Enabled As Boolean)
        Try
            ' The edit lock overrides the request, so passing True while BlnCls_EditLock is True
            ' still disables writing.
            Dim BlnWk_Enabled As Boolean = BlnVal_Enabled
            'テキストボックスのロック中なら強制的に書込不可とし処理する
            If Me.BlnCls_EditLock = True Then
                BlnWk_Enabled = False
            End If

            ' When Cls_KeyInfo does not exist yet, the function-key flag is skipped but the menu
            ' item is still updated.
            If Cls_KeyInfo IsNot Nothing Then
                Cls_KeyInfo(Cls_FKey.Int_Key_Write) = BlnWk_Enabled
            End If

            TSMI_Write.Enabled = BlnWk_Enabled

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>印刷ボタンの使用可、不可設定処理</summary>
    Private Sub SetEnabled_PrintButton()
        Try
            ' Enablement depends only on whether a record is loaded: a nonzero IntCls64_ReadDataID
            ' enables print and delete, and zero disables both.
            Dim BlnWk_Enabled As Boolean = False
            'データが読み込まれている状態なら印刷処理可能にする
            If Me.IntCls64_ReadDataID <> 0 Then
                BlnWk_Enabled = True
            End If

            ' If Cls_KeyInfo is Nothing, this access throws, the exception is swallowed, and
            ' neither menu item changes.
            Cls_KeyInfo(Cls_FKey.Int_Key_Print) = BlnWk_Enabled

            TSMI_Print.Enabled = BlnWk_Enabled
            ' Delete follows the same condition as print.
            TSMI_Delete.Enabled = BlnWk_Enabled

        Catch ex As Exception
        End Try
    End Sub

#Region " フォームのサイズをXMLファイル制御 "

    ''' <summary>
    ''' フォームのサイズ情報をXmlファイルから取得
    ''' </summary>
    ''' <returns>処理結果</returns>
    Private Function ReadMyInfoData() As Boolean
        ' Returns True whenever the bounds were settled, even after every read attempt fails. It
        ' returns False only when something outside the retry loop throws, such as resolving the
        ' file path.
        Dim BlnRsult As Boolean = False
        Try
            'Xmlファイルの再生処理
            Dim strPath As String = Mdl_FileFolder.GetMyClassInfoFileName(Me.Name, "")
            ' With no file, or when the reset-start flag is set, the form's current bounds are
            ' kept and recorded as the Form_* values.
            If Not System.IO.File.Exists(strPath) OrElse Mdl_NSDSystemCommonInformation.BlnPub_ResetStarting Then
                Form_Top = Me.Top
                Form_Left = Me.Left
                Form_Height = Me.Height
                Form_Width = Me.Width

                BlnRsult = True
                Exit Try
            End If

            ' Attempts repeat until one succeeds or the failure count reaches
            ' IntPub_FileReadWriteRetryCount. With a count of 3, failures on tries 1 and 2 sleep
            ' and retry, and a third failure ends the loop.
            Dim blnLoopError As Boolean = False
            Dim IntWk_LoopCount As Integer = 0
            Do
                blnLoopError = False
                Dim Serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(myInfoData.Info))
                Try
                Using fs As New System.IO.FileStream(strPath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    ' An open or deserialize failure is outside the inner Try. It is retried like
                    ' a positioning error, and after the last attempt the current bounds are kept.
                    Dim myInfoObj As myInfoData.Info = DirectCast(Serializer.Deserialize(fs), myInfoData.Info)
                    Try
                        Dim blnMoveDisp As Boolean = True

                        Dim Scr As System.Windows.Forms.Screen
                        ' The sentinels start far outside any screen so the loop ends with the
                        ' union of all monitor bounds. For example, monitors at left 0 and -1920
                        ' give IntWk_ScrLeft = -1920.
                        Dim IntWk_ScrLeft As Integer = 9999999
                        Dim IntWk_ScrTop As Integer = 9999999
                        Dim IntWk_ScrRight As Integer = -99999
                        Dim IntWk_ScrBottom As Integer = -99999
                        For Each Scr In System.Windows.Forms.Screen.AllScreens
                            If IntWk_ScrLeft > Scr.Bounds.Left Then
                                IntWk_ScrLeft = Scr.Bounds.Left
                            End If
                            If IntWk_ScrTop > Scr.Bounds.Top Then
                                IntWk_ScrTop = Scr.Bounds.Top
                            End If
                            If IntWk_ScrRight < Scr.Bounds.Right Then
                                IntWk_ScrRight = Scr.Bounds.Right
                            End If
                            If IntWk_ScrBottom < Scr.Bounds.Bottom Then
                                IntWk_ScrBottom = Scr.Bounds.Bottom
                            End If
                        Next
                        ' Here blnMoveDisp means "do not apply the saved bounds". It stays True
                        ' only when all four saved values are zero, which is treated as nothing
                        ' saved.
                        blnMoveDisp = True
                        If (0 <> myInfoObj.State.Top) Then
                            blnMoveDisp = False
                        End If
                        If (0 <> myInfoObj.State.Left) Then
                            blnMoveDisp = False
                        End If
                        If (0 <> myInfoObj.State.Height) Then
                            blnMoveDisp = False
                        End If
                        If (0 <> myInfoObj.State.Width) Then
                            blnMoveDisp = False
                        End If

                        ' Saved bounds are also rejected when their top-left corner lies left of
                        ' or above every monitor. For example, Left = -50 with all screens
                        ' starting at 0 keeps the current position.
                        If blnMoveDisp = False Then
                            If IntWk_ScrLeft > myInfoObj.State.Left Then
                                blnMoveDisp = True
                            End If
                            If IntWk_ScrTop > myInfoObj.State.Top Then
                                blnMoveDisp = True
                            End If
                        End If

                        If blnMoveDisp = False Then
                            Form_Top = myInfoObj.State.Top
                            Form_Left = myInfoObj.State.Left
                            Form_Height = myInfoObj.State.Height
                            Form_Width = myInfoObj.State.Width

                            Me.Top = myInfoObj.State.Top
                            Me.Left = myInfoObj.State.Left
                            ' Fixed-border and borderless forms take only the saved position.
                            ' Resizable forms also take the saved height and width, but only when
                            ' they are positive.
                            Select Case Me.FormBorderStyle
                                Case Windows.Forms.FormBorderStyle.FixedSingle,
                                     Windows.Forms.FormBorderStyle.FixedToolWindow,
                                     Windows.Forms.FormBorderStyle.FixedDialog,
                                     Windows.Forms.FormBorderStyle.Fixed3D,
                                     Windows.Forms.FormBorderStyle.None
                                    'no process
                                Case Else
                                    If 0 < myInfoObj.State.Height Then
                                        Me.Height = myInfoObj.State.Height
                                    End If
                                    If 0 < myInfoObj.State.Width Then
                                        Me.Width = myInfoObj.State.Width
                                    End If
                            End Select
                        End If
                        ' These are captured before maximizing, so Form_Before_* hold the
                        ' normal-state bounds.
                        Form_Before_Top = Me.Top
                        Form_Before_Left = Me.Left
                        Form_Before_Height = Me.Height
                        Form_Before_Width = Me.Width

                        ' State.b holds the FormWindowState as an integer, as WriteMyInfoData
                        ' stores it, and 2 is Maximized. A saved minimized state is not restored.
                        If myInfoObj.State.b = 2 Then
                            Me.WindowState = FormWindowState.Maximized
                        End If

                    Catch ex As Exception
                        ' A failure while applying the bounds, after the file was read, counts
                        ' against the same retry budget as open and deserialize failures.
                        IntWk_LoopCount += 1
                        If IntWk_LoopCount < Mdl_SystemFileCommon.IntPub_FileReadWriteRetryCount Then
                            blnLoopError = True
                            Threading.Thread.Sleep(Mdl_SystemFileCommon.IntPub_FileReadWriteRetryTime)
                        End If

                    Finally
                        fs.Close()
                        myInfoObj.State = Nothing
                        myInfoObj = Nothing
                    End Try
                End Using
                Catch ex As Exception
                    IntWk_LoopCount += 1
                    If IntWk_LoopCount < Mdl_SystemFileCommon.IntPub_FileReadWriteRetryCount Then
                        blnLoopError = True
                        Threading.Thread.Sleep(Mdl_SystemFileCommon.IntPub_FileReadWriteRetryTime)
                    End If
                End Try
                Serializer = Nothing
            Loop While blnLoopError = True

            ' Form_* end as the bounds the form actually has, so saved values that were rejected
            ' or only partly applied are replaced here.
            Form_Top = Me.Top
            Form_Left = Me.Left
            Form_Height = Me.Height
            Form_Width = Me.Width

            BlnRsult = True
        Catch ex As Exception
        End Try
        Return BlnRsult
    End Function

    ''' <summary>
    ''' フォームのサイズ情報をXmlファイルへ保存
    ''' </summary>
    Private Sub WriteMyInfoData()
        Try
            'Xmlファイルへの保存処理
            Dim strPath As String = Mdl_FileFolder.GetMyClassInfoFileName(Me.Name, "")
            Dim myInfoObj As New myInfoData.Info
            myInfoObj.State = New myInfoData.WindowState

            ' The window state is saved as its integer value (0 normal, 1 minimized, 2 maximized).
            ' Only 2 is acted on when reading.
            myInfoObj.State.b = CInt(Me.WindowState)
            myInfoObj.State.Top = Form_Top
            myInfoObj.State.Left = Form_Left
            myInfoObj.State.Height = Form_Height
            myInfoObj.State.Width = Form_Width

            Dim blnLoopError As Boolean = False
            Dim IntWk_LoopCount As Integer = 0
            Do
                blnLoopError = False
                Try
                    Dim Serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(myInfoData.Info))
                    ' FileMode.Create truncates an existing file, so each save replaces the whole
                    ' document.
                    Using fs As New System.IO.FileStream(strPath, System.IO.FileMode.Create)
                        Serializer.Serialize(fs, myInfoObj)
                        fs.Close()
                    End Using
                    Serializer = Nothing
                Catch ex As Exception
                    ' Same retry rule as reading. After the last failed attempt, nothing is saved
                    ' and no error is reported.
                    IntWk_LoopCount += 1
                    If IntWk_LoopCount < Mdl_SystemFileCommon.IntPub_FileReadWriteRetryCount Then
                        blnLoopError = True
                        System.Threading.Thread.Sleep(Mdl_SystemFileCommon.IntPub_FileReadWriteRetryTime)
                    End If

                Finally

                End Try
            Loop While blnLoopError = True

            myInfoObj.State = Nothing
            myInfoObj = Nothing

        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' タブコントロール内にあるコントロールの位置、大きさの初期値を保持する変数の生成(主にタブ内での移動時に利用します)
    ''' </summary>
    ''' <param name="CtrlRef_Tab">Tabコントロールへの参照</param>
    ''' <remarks></remarks>
    Private Sub SetTabInitInfo(ByRef CtrlRef_Tab As TabControl)
        ' Ensures the tab's Tag carries an NSD_PG_TagItemSize and sizes its Bounds and SetBound
        ' arrays to one slot per tab page, keeping existing entries. Pages added later need
        ' another call. If Tag already holds another type, the cast throws and the call does
        ' nothing.
        Try
            If CtrlRef_Tab.Tag Is Nothing Then
                CtrlRef_Tab.Tag = New NSD_PG_TagItemSize
            End If
            Dim ClsTagItem As NSD_PG_TagItemSize = DirectCast(CtrlRef_Tab.Tag, NSD_PG_TagItemSize)
            With ClsTagItem
                ' With zero tab pages the upper bound is -1, which gives empty arrays.
                ReDim Preserve .Bounds(CtrlRef_Tab.TabPages.Count - 1)
                ReDim Preserve .SetBound(CtrlRef_Tab.TabPages.Count - 1)
            End With

        Catch ex As Exception
        End Try
    End Sub

#Region " タイマーイベント "

    Private Sub Time_MoveFirstCtrol_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Time_MoveFirstCtrol.Tick
        Try
            ' Disabling the timer first makes each Start produce a single focus move.
            DirectCast(sender, Timer).Enabled = False
            ' If the current slip kind or its first text box is missing, the error is swallowed
            ' and focus stays where it was.
            Call Cls_NowDenpyouKind.Cls_TextBox(0).SetTextBox.Focus()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub Time_MoveLastCtrol_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Time_MoveLastCtrol.Tick
        Try
            ' Works as a one-shot like the timer above, moving focus to the text box held in
            ' Cls_LastTextBox.
            DirectCast(sender, Timer).Enabled = False
            Me.Cls_LastTextBox.Focus()
        Catch ex As Exception
        End Try
    End Sub
#End Region
    Private Sub Cmb_SearchAndDenpyouKindKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Cmb_SearchKeyName.KeyDown, Cmb_DenpyouKind.KeyDown
        Try
            ' The help-list key comes from system settings and is checked first. If it were set to
            ' Enter, Enter would open the list instead of moving focus.
            Select Case e.KeyCode
                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    '機能：ヘルプリストキー
                    DirectCast(sender, ComboBox).DroppedDown = True

                Case Keys.Enter '機能：エンター（フォーカス移動）

                    '検索項目への遷移時、先頭の検索項目入力テキストボックスへフォーカス移動
                    If sender Is Cmb_SearchKeyName Then
                        ' Focus goes to the first search box that is both visible and enabled. If
                        ' none qualifies, focus stays on the combo.
                        For i As Integer = 0 To Cls_SearchTextBox.Length - 1
                            With Cls_SearchTextBox(i).SetTextBox
                                If .Visible = True AndAlso .Enabled = True Then
                                    .Focus()
                                    Exit For
                                End If
                            End With
                        Next

                    ElseIf sender Is Cmb_DenpyouKind Then
                        '伝票種類から事業所伝票Noへ移動
                        '伝票種類は固定で陸上区分なので事業所伝票Noに移動
                        With Me.Txt_JisyaDenpyouNo
                            ' Focus moves only if the slip number box is visible and enabled;
                            ' otherwise Enter does nothing here.
                            If .Visible = True AndAlso .Enabled = True Then
                                .Focus()
                            End If

                        End With
                    End If

            End Select
        Catch ex As Exception
        End Try

    End Sub
#Region " コントロール "

    ''' <summary>
    ''' コントロールの有効化
    ''' </summary>
    ''' <param name="BlnVal_Set">True = 有効化、False = 無効化</param>
    ''' <remarks></remarks>
    Private Sub SetControl(ByVal BlnVal_Set As Boolean)
        Try
            ' Teardown disposes the current slip-kind object and then every detail set, whether or
            ' not it was built. The index 0 passed in is not used on this path.
            If BlnVal_Set = False Then

                If Cls_NowDenpyouKind IsNot Nothing Then
                    Cls_NowDenpyouKind.Dispose()
                    Cls_NowDenpyouKind = Nothing
                End If

                SetControl_Hyakaten01(False, 0)
                SetControl_Hyakaten02(False, 0)

                SetControl_Kagu(False, 0)
                SetControl_Kashi(False, 0)
                SetControl_Gyousai(False, 0)
                SetControl_TypeC(False, 0)
                SetControl_TypeE(False, 0)
                SetControl_Sports(False, 0)
                SetControl_Turnaround(False, 0)

            ElseIf BlnVal_Set = True Then

                'ドロップダウンボタンのイメージを取得
                Init_SetDropDownComboButtonImage()

                ' These are the two alternating row colors, and they must exist before any
                ' SetControl_* builder runs, since each row indexes this array.
                ReDim Cls_CtrlBackColor(1)

                Cls_CtrlBackColor(0) = Color.Silver
                Cls_CtrlBackColor(1) = Color.FromArgb(225, 225, 225)

                ' Each True flag in DenpyouUsedHeader builds the matching detail set, and the
                ' flag's index also selects that set's row count. Index 0 and indexes above 9
                ' build nothing.
                For i As Integer = 0 To Mdl_Common.ClsPub_Table.MyCompanyInfo.DenpyouUsedHeader.Length - 1


                    If Mdl_Common.ClsPub_Table.MyCompanyInfo.DenpyouUsedHeader(i) = True Then

                        Select Case i

                            Case (1)

                                '百貨店01
                                SetControl_Hyakaten01(True, i)

                            Case (2)

                                '百貨店02
                                SetControl_Hyakaten02(True, i)

                            Case (3)

                                '家具
                                SetControl_Kagu(True, i)

                            Case (4)

                                '掛具
                                SetControl_Kashi(True, i)

                            Case (5)

                                '業務
                                SetControl_Gyousai(True, i)

                            Case (6)


                                SetControl_TypeC(True, i)

                            Case (7)

                                SetControl_TypeE(True, i)

                            Case (8)

                                SetControl_Sports(True, i)

                            Case (9)
                                SetControl_Turnaround(True, i)

                            Case Else

                        End Select

                    End If

                Next

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 明細コントロール[百貨店01]の設定処理
    ''' </summary>
    ''' <param name="BlnVal_Set">True:明細入力コントロールの生成 False:明細入力コントロールの削除</param>
    ''' <remarks></remarks>
    Private Sub SetControl_Hyakaten01(ByVal BlnVal_Set As Boolean, ByVal IntVal_Index As Integer)
        ' Calling with True while the rows already exist does nothing, so rebuilding needs a call
        ' with False first.
        Try

            If BlnVal_Set = False Then
                If Cls_InputMeisai_Hyakaten01 IsNot Nothing Then

                    '個々のボタンの画像のDispose
                    For i As Integer = 0 To Cls_InputMeisai_Hyakaten01.Length - 1
                        If Cls_InputMeisai_Hyakaten01(i) IsNot Nothing Then
                            ' The images of the drop-down and help buttons are handed to
                            ' Dispose_ButtonBackgroundImage before the row itself is disposed.
                            ' Each row's drop-down image is its own clone, made during building.
                            Dispose_ButtonBackgroundImage(Cls_InputMeisai_Hyakaten01(i).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.NameDropDown, RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.ItemGyou))
                            Dispose_ButtonBackgroundImage(Cls_InputMeisai_Hyakaten01(i).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.NameHelp, RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.ItemGyou))

                            ' The row is removed from the form before Dispose, and its slot is
                            ' cleared so the array holds no disposed controls. The array itself is
                            ' then dropped.
                            Me.Controls.Remove(Cls_InputMeisai_Hyakaten01(i))
                            DirectCast(Cls_InputMeisai_Hyakaten01(i), System.ComponentModel.Component).Dispose()
                            Cls_InputMeisai_Hyakaten01(i) = Nothing
                        End If

                    Next

                    Cls_InputMeisai_Hyakaten01 = Nothing
                End If


            ElseIf BlnVal_Set = True Then

                Dim IntWk_MeisaiTop As Integer
                IntWk_MeisaiTop = 0

                '配列の生成と個々の配列のインスタンス生成
                If Cls_InputMeisai_Hyakaten01 Is Nothing Then
                    Dim IntWk_TagCount As Integer = 0
                    ' The row count comes from IntCls_MaxMeisaiGyouCount at the slip-kind index. A
                    ' count of 0 gives an empty array and no rows.
                    ReDim Cls_InputMeisai_Hyakaten01(IntCls_MaxMeisaiGyouCount(IntVal_Index) - 1)


                    For i As Integer = 0 To Cls_InputMeisai_Hyakaten01.Length - 1
                        Cls_InputMeisai_Hyakaten01(i) = New RalmeLia.NSDD_Meisai_Hyakaten01
                        With Cls_InputMeisai_Hyakaten01(i)
                            '明細行の座標、サイズの設定
                            .FocusChangeBorderLine = True
                            .FocusChaneGyoNoColor = True
                            .GyoNoForColor = Color.Black
                            ' The displayed row numbers are 1-based.
                            .GyoNo = i + 1
                            .BorderColor = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor

                            If Cls_DropDownComboButtonImage IsNot Nothing Then
                                ' The image is cloned for each row, so each row holds its own
                                ' copy, separate from Cls_DropDownComboButtonImage.
                                .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.NameDropDown, RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.ItemGyou).BackgroundImage = DirectCast(Cls_DropDownComboButtonImage.Clone, Image)
                            End If

                            If ClsPub_PgImage IsNot Nothing AndAlso ClsPub_PgImage.IMGList IsNot Nothing AndAlso ClsPub_PgImage.IMGList.Images.Count > 0 Then
                                With .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.NameHelp, RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.ItemGyou)
                                    ' The help button uses the shared program image list and shows
                                    ' its first image. This happens only when that list has
                                    ' images.
                                    .ImageList = ClsPub_PgImage.IMGList
                                    .ImageIndex = 0
                                End With

                            End If
                        End With
                        ' The row is added to the form and then reparented to the detail panel.
                        ' Setting Parent moves the control into the panel's Controls collection.
                        Me.Controls.Add(Cls_InputMeisai_Hyakaten01(i))
                        With Cls_InputMeisai_Hyakaten01(i)
                            .Parent = Me.P_Meisai_Hyakaten01
                            .Left = 0
                            .Top = IntWk_MeisaiTop

                            ' Rows only widen: they fill the panel minus a vertical scrollbar and
                            ' one pixel, but keep their design width if the panel is narrower.
                            If .Parent.Width - (SystemInformation.VerticalScrollBarWidth + 1) > .Width Then
                                .Width = .Parent.Width - (SystemInformation.VerticalScrollBarWidth + 1)
                            End If

                            '背景色の設定
                            .BackColor = Me.Cls_CtrlBackColor(IntWk_TagCount)
                            ' Toggles between the two colors, so row 1 is Silver, row 2 light
                            ' gray, row 3 Silver, and so on.
                            Select Case IntWk_TagCount
                                Case 0 : IntWk_TagCount = 1
                                Case 1 : IntWk_TagCount = 0
                            End Select

                            ' Each row grows by one pixel and the next row starts at its bottom.
                            ' Rows 20 pixels high become 21 and sit at tops 0, 21 and 42.
                            .Height += 1
                            IntWk_MeisaiTop += .Height
                        End With

                    Next

                End If

            Else
                '処理なし
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 明細コントロール[百貨店02]の設定処理
    ''' </summary>
    ''' <param name="BlnVal_Set">True:明細入力コントロールの生成 False:明細入力コントロールの削除</param>
    ''' <remarks></remarks>
    Private Sub SetControl_Hyakaten02(ByVal BlnVal_Set As Boolean, ByVal IntVal_Index As Integer)
        ' Builds and tears down rows exactly as SetControl_Hyakaten01 does, but for
        ' Cls_InputMeisai_Hyakaten02 inside P_Meisai_Hyakaten02.
        Try

            If BlnVal_Set = False Then
                If Cls_InputMeisai_Hyakaten02 IsNot Nothing Then

                    '個々のボタンの画像のDispose
                    For i As Integer = 0 To Cls_InputMeisai_Hyakaten02.Length - 1
                        If Cls_InputMeisai_Hyakaten02(i) IsNot Nothing Then
                            Dispose_ButtonBackgroundImage(Cls_InputMeisai_Hyakaten02(i).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.NameDropDown, RalmeLia.NSDD_Meisai_Hyakaten02.SyneLinIndex.ItemGyou))
                            Dispose_ButtonBackgroundImage(Cls_InputMeisai_Hyakaten02(i).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.NameHelp, RalmeLia.NSDD_Meisai_Hyakaten02.SyneLinIndex.ItemGyou))

                            Me.Controls.Remove(Cls_InputMeisai_Hyakaten02(i))
                            DirectCast(Cls_InputMeisai_Hyakaten02(i), System.ComponentModel.Component).Dispose()
                            Cls_InputMeisai_Hyakaten02(i) = Nothing
                        End If

                    Next

                    Cls_InputMeisai_Hyakaten02 = Nothing
                End If


            ElseIf BlnVal_Set = True Then

                Dim IntWk_MeisaiTop As Integer
                IntWk_MeisaiTop = 0

                '配列の生成と個々の配列のインスタンス生成
                If Cls_InputMeisai_Hyakaten02 Is Nothing Then
                    Dim IntWk_TagCount As Integer = 0
                    ' The row count is read at this set's own header index, so each set can have a
                    ' different number of rows.
                    ReDim Cls_InputMeisai_Hyakaten02(IntCls_MaxMeisaiGyouCount(IntVal_Index) - 1)


                    For i As Integer = 0 To Cls_InputMeisai_Hyakaten02.Length - 1
                        Cls_InputMeisai_Hyakaten02(i) = New RalmeLia.NSDD_Meisai_Hyakaten02
                        With Cls_InputMeisai_Hyakaten02(i)
                            '明細行の座標、サイズの設定
                            .FocusChangeBorderLine = True
                            .FocusChaneGyoNoColor = True
                            .GyoNoForColor = Color.Black
                            .GyoNo = i + 1
                            .BorderColor = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor

                            If Cls_DropDownComboButtonImage IsNot Nothing Then
                                .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.NameDropDown, RalmeLia.NSDD_Meisai_Hyakaten02.SyneLinIndex.ItemGyou).BackgroundImage = DirectCast(Cls_DropDownComboButtonImage.Clone, Image)
                            End If

                            If ClsPub_PgImage IsNot Nothing AndAlso ClsPub_PgImage.IMGList IsNot Nothing AndAlso ClsPub_PgImage.IMGList.Images.Count > 0 Then
                                With .Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.NameHelp, RalmeLia.NSDD_Meisai_Hyakaten02.SyneLinIndex.ItemGyou)
                                    .ImageList = ClsPub_PgImage.IMGList
                                    .ImageIndex = 0
                                End With
                            End If
                        End With
                        Me.Controls.Add(Cls_InputMeisai_Hyakaten02(i))
                        With Cls_InputMeisai_Hyakaten02(i)
                            .Parent = Me.P_Meisai_Hyakaten02
                            .Left = 0
                            .Top = IntWk_MeisaiTop
                            If .Parent.Width - (SystemInformation.VerticalScrollBarWidth + 1) > .Width Then
                                .Width = .Parent.Width - (SystemInformation.VerticalScrollBarWidth + 1)
                            End If

                            '背景色の設定
                            .BackColor = Cls_CtrlBackColor(IntWk_TagCount)
                            Select Case IntWk_TagCount
                                Case 0 : IntWk_TagCount = 1
                                Case 1 : IntWk_TagCount = 0
                            End Select

                            ' Rows stack as in the first set: one extra pixel per row, with each
                            ' row starting where the previous one ends.
                            .Height += 1
                            IntWk_MeisaiTop += .Height

                        End With

                    Next

                End If

            Else
                '処理なし
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region


End Class
