''' <summary>
''' Shows a launcher menu whose window, title and grid of buttons are all built from a
''' CYRIBEXMenuInfo, and runs the chosen item when a button is clicked. On load it runs the system
''' start-up and registration calls and reads the menu unless NotReadMenuInfo was set, then
''' SetControl sizes and places the window, sets up the title label and builds one button per item,
''' each holding its item in Tag. Btn_Menu_Click reads that Tag to start a program, open a URL,
''' close the form, or read a sub-menu file and call SetControl again, which first frees the old
''' buttons through Dispose_Button. BlnCls_StartPosition lets only the first build move the window,
''' and BlnCls_EndMessge decides whether closing asks for confirmation.
''' </summary>
Public Class Frm_Main
    ''' <summary>Cls_MenuInfo を取得または設定します</summary>
    ''' <returns>Cls_MenuInfo の取得・設定</returns>
    Public Property MenuInfo() As CYRIBEXMenu.CYRIBEXMenuInfo
        Get
            ' Frm_Main_Load skips its own reading step only when NotReadMenuInfo is True, so a
            ' menu supplied here should be paired with that flag before the form is shown.
            Return Me.Cls_MenuInfo
        End Get
        Set(ByVal value As CYRIBEXMenu.CYRIBEXMenuInfo)
            Me.Cls_MenuInfo = value
        End Set
    End Property

    ''' <summary>BlnCls_NotReadMenuInfo を取得または設定します</summary>
    ''' <returns>BlnCls_NotReadMenuInfo の取得・設定</returns>
    Public Property NotReadMenuInfo() As Boolean
        Get
            ' Read only in Frm_Main_Load, so changing it after the form has loaded has no effect
            ' on the buttons shown.
            Return Me.BlnCls_NotReadMenuInfo
        End Get
        Set(ByVal value As Boolean)
            Me.BlnCls_NotReadMenuInfo = value
        End Set
    End Property

    ''' <summary>フォームロード</summary>
    ''' <param name="sender">発生元</param>
    ''' <param name="e">イベント引数</param>
    Private Sub Frm_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any exception during start-up or layout is swallowed here, leaving the form with
        ' whatever controls were built so far. Finally still calls ResumeLayout, so layout is not
        ' left suspended.
        Try
            '自分自身
            Me.SuspendLayout()
            ' When a caller has supplied the menu through the MenuInfo property, this whole block
            ' is skipped, including the registration check and the icon lookup, and only
            ' SetControl runs.
            If Me.BlnCls_NotReadMenuInfo = False Then
                '初期処理をする
                '-----------------------------------
                Call Mdl_CYRIBEXSystemCommonInformation.SetSystemLProgramName(Mdl_CYRIBEXSystemCommon.CstClsStr_SystemName)
                Call Mdl_CYRIBEXSystemCommonInformation.System_Initialize(Mdl_CYRIBEXSystemCommon.CstClsStr_SystemName, True)
                '登録チェック時に送る値の初期化
                Mdl_ProgramRegKeyCheck.IntPub_PgLoaderSetNoValue_01 = 1
                Mdl_ProgramRegKeyCheck.IntPub_PgLoaderSetNoValue_02 = 2
                Mdl_ProgramRegKeyCheck.IntPub_PgLoaderSetNoValue_03 = 3
                Mdl_ProgramRegKeyCheck.IntPub_PgLoaderSetNoValue_04 = 5
                'フォームアイコン
                Try
                    ' The form icon is taken from the system's executable in this program's
                    ' folder. A missing file or any failure leaves the current icon, because the
                    ' Catch below is empty, and SetControl may still replace it with
                    ' WindowIconFile.
                    Using clsFile As New CYRIBEXFile
                        Dim strIcoPath As String = clsFile.AddLastDirectorySeparatorChar(clsFile.GetMyPath()) & Mdl_CYRIBEXSystemCommon.CstClsStr_SystemName & ".EXE"
                        If clsFile.IsFile(strIcoPath) = True Then
                            Me.Icon = System.Drawing.Icon.ExtractAssociatedIcon(strIcoPath)
                        End If
                    End Using
                Catch ex As Exception

                End Try

                ' Load runs before the form is first displayed, so anything this call shows
                ' appears before the menu window does.
                Call Mdl_ProgramRegKeyCheck.Fnc_RegInputShow(Now, Mdl_Pg_Init.IntPub_ProgramSerialNo, Mdl_Pg_Init.IntPub_ProgramSerialNoDummy, False, True)

                'メニュー情報の作成を読込
                Call Mdl_MenuMain.Read_MenuInfo(Me.Cls_MenuInfo, Nothing, Mdl_ProgramRegKeyCheck.ClsPub_PG_RUN_INFO.Int32_Priority01)
            End If

            'フォームコントロールの作成をする
            '-----------------------------------
            Call SetControl(True)

            ' Cleared after the first build so that later SetControl calls, such as loading a
            ' sub-menu, resize the window but leave it where it is instead of moving it back to
            ' the configured start position.
            Me.BlnCls_StartPosition = False

        Catch ex As Exception

        Finally
            Me.ResumeLayout()
        End Try

    End Sub

    ''' <summary>閉じる</summary>
    ''' <param name="sender">発生元</param>
    ''' <param name="e">イベント引数</param>
    Private Sub Frm_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Clicks on items with MenuClose set clear BlnCls_EndMessge before closing, so they
            ' skip this prompt. The Exit item and any other way of closing still ask.
            If Me.BlnCls_EndMessge = True Then
                ' Answering No sets Cancel, so the form stays open. WindowTitle is read from
                ' Cls_MenuInfo; if that is Nothing, the exception is swallowed by the empty Catch
                ' and the form closes without asking.
                If Mdl_Msg.CYRIBEXMsgBox("終了します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Me.Cls_MenuInfo.WindowTitle, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>閉じた</summary>
    ''' <param name="sender">発生元</param>
    ''' <param name="e">イベント引数</param>
    Private Sub Frm_Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Runs once the form has closed, to unhook and free every generated button and its
            ' image.
            Call Me.Dispose_Button()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>ボタンを解放する</summary>
    Private Sub Dispose_Button()
        ' Called from SetControl before each rebuild and from Frm_Main_FormClosed. Errors are
        ' swallowed, so a failure partway through leaves the remaining entries in the array.
        Try
            ' Can be called repeatedly: after a full pass the array is Nothing and the whole body
            ' is skipped.
            If Me.Cls_Button Is Nothing = False Then
                Dim intLenX As Integer = Me.Cls_Button.Length - 1
                For ii As Integer = 0 To intLenX
                    ' Cls_Button is allocated one slot larger than the item count, so its last
                    ' slot stays Nothing and is passed over here.
                    If Me.Cls_Button(ii) Is Nothing = False Then
                        ' The handler is removed and the control taken off the form before
                        ' disposal, so a disposed button is neither left in Controls nor still
                        ' wired to Btn_Menu_Click.
                        RemoveHandler Me.Cls_Button(ii).Click, AddressOf Me.Btn_Menu_Click
                        Me.Controls.Remove(Me.Cls_Button(ii))
                        Me.Cls_Button(ii).Tag = Nothing
                        If Me.Cls_Button(ii).Image Is Nothing = False Then
                            ' Button images come from Image.FromFile in SetControl, which keeps
                            ' the file open until the image is disposed, so disposing here also
                            ' releases those icon files.
                            Me.Cls_Button(ii).Image.Dispose()
                            Me.Cls_Button(ii).Image = Nothing
                        End If
                        Me.Cls_Button(ii).Dispose()
                        Me.Cls_Button(ii) = Nothing
                    End If
                Next
                Me.Cls_Button = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>フォームコントロール</summary>
    ''' <param name="BlnVal_Set">True:作成 False:削除</param>
    Private Sub SetControl(ByVal BlnVal_Set As Boolean)

        Try
            ' Only True does anything. There is no branch for False, so a False call leaves the
            ' form unchanged.
            Select Case BlnVal_Set
                Case True
                    'フォームコントロールを作成する
                    '-------------------------------------

                    'フォームタイトル
                    If String.IsNullOrEmpty(Me.Cls_MenuInfo.WindowTitle) = True Then
                        Me.Text = "メニュー"
                    Else
                        Me.Text = Me.Cls_MenuInfo.WindowTitle
                    End If

                    'フォームアイコン
                    Dim strFilePath As String = System.Windows.Forms.Application.StartupPath

                    ' WindowIconFile is resolved relative to the running program's folder, with a
                    ' separator added only when StartupPath lacks one; a folder App and the file
                    ' menu.ico give App\menu.ico.
                    If String.IsNullOrEmpty(Me.Cls_MenuInfo.WindowIconFile) = False Then
                        If strFilePath.EndsWith(System.IO.Path.DirectorySeparatorChar) = False Then
                            strFilePath = strFilePath & System.IO.Path.DirectorySeparatorChar
                        End If
                        strFilePath = strFilePath & Me.Cls_MenuInfo.WindowIconFile

                        Using submenu_File As New CYRIBEXFile
                            If submenu_File.IsFile(strFilePath) = True Then
                                ' Any image that Image.FromFile can read is turned into an icon by
                                ' copying it to a Bitmap and taking an HICON from that copy.
                                Dim submenuimage As Image = Image.FromFile(strFilePath)
                                Using submenubmp As New Bitmap(submenuimage)
                                    Dim hSubmenuIcon As IntPtr = submenubmp.GetHicon()
                                    Using submenuico As Icon = Icon.FromHandle(hSubmenuIcon)
                                        ' Icon.FromHandle does not own the handle, so the form
                                        ' keeps a clone, and the raw handle is destroyed
                                        ' separately below.
                                        Me.Icon = DirectCast(submenuico.Clone(), Icon)
                                    End Using
                                    ' The handle is released where user32 exists; elsewhere the
                                    ' call fails and is passed over.
                                    Using IconRelease As New FileFolder.FileFolderIcon
                                        IconRelease.NSDDestroyIcon(hSubmenuIcon)
                                    End Using
                                End Using
                                ' The source image is disposed only once the bitmap copy is
                                ' finished with, which also releases the file opened by FromFile.
                                submenuimage.Dispose()
                                submenuimage = Nothing

                            End If
                        End Using

                    End If

                    ' The size comes straight from the menu. The border margins below are measured
                    ' from Width and ClientSize, so the size must be set before them.
                    Me.Size = New System.Drawing.Size(Me.Cls_MenuInfo.Window_Width, Me.Cls_MenuInfo.Window_Height)

                    'フォームの場所
                    Dim intX As Integer = 0
                    Dim intY As Integer = 0

                    Dim intMarginX As Integer = 0
                    Dim intMarginY As Integer = 0

                    intMarginX = (Me.Width - Me.ClientSize.Width)
                    If intMarginX >= 1 Then
                        intMarginX = CInt(intMarginX / 2)
                    End If
                    ' The margin is half the border width plus one: a form 300 wide with a client
                    ' area 284 wide gives 16, then 8, then 9. The same value is used for both X
                    ' and Y.
                    intMarginX = intMarginX + 1

                    intMarginY = intMarginX
                    intX = intMarginX
                    intY = intMarginY

                    ' Right and bottom positions are measured from the primary screen given by
                    ' My.Computer.Screen, leaving the margin as a gap; a 1920-wide screen, a
                    ' 300-wide form and margin 9 give intX = 1920 - 300 - 9 = 1611. LEFT_UP, and
                    ' any value that no case matches, keep the margin-only defaults.
                    Select Case Me.Cls_MenuInfo.StartPosition
                        Case CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_RIGHT_UP
                            '右上
                            intX = My.Computer.Screen.Bounds.Width - Me.Width - intMarginX
                        Case CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_LEFT_DOWN
                            '左下
                            intY = My.Computer.Screen.Bounds.Height - Me.Height - intMarginY
                        Case CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_RIGHT_DOWN
                            '右下
                            intX = My.Computer.Screen.Bounds.Width - Me.Width - intMarginX
                            intY = My.Computer.Screen.Bounds.Height - Me.Height - intMarginY
                        Case CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_CENTER
                            '中央
                            intX = ((My.Computer.Screen.Bounds.Width - Me.Width) \ 2) - intMarginX
                            intY = ((My.Computer.Screen.Bounds.Height - Me.Height) \ 2) - intMarginY
                        Case CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_LEFT_UP
                            '左上
                        Case CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_ALL_LEFT_UP, CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_ALL_RIGHT_UP, CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_ALL_LEFT_DOWN, CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_ALL_RIGHT_DOWN, CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_ALL_CENTER
                            '全ての画面
                            Dim intScX As Integer = 0
                            Dim intScY As Integer = 0
                            Dim intScAllW As Integer = 0
                            Dim intScAllH As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

                            ' intScX and intScY start at 0, so only screens left of or above the
                            ' origin lower them. Widths of all screens are summed as if they sat
                            ' side by side. The height starts at the primary screen's height, and only
                            ' screens whose Top differs from the primary screen's Top add theirs, so
                            ' screens in one row add no height.
                            For ii As Integer = 0 To System.Windows.Forms.Screen.AllScreens.Length - 1
                                If intScX > System.Windows.Forms.Screen.AllScreens(ii).Bounds.Left Then
                                    intScX = System.Windows.Forms.Screen.AllScreens(ii).Bounds.Left
                                End If
                                If intScY > System.Windows.Forms.Screen.AllScreens(ii).Bounds.Top Then
                                    intScY = System.Windows.Forms.Screen.AllScreens(ii).Bounds.Top
                                End If
                                If System.Windows.Forms.Screen.AllScreens(ii).Bounds.Top <> System.Windows.Forms.Screen.PrimaryScreen.Bounds.Top Then
                                    intScAllH = intScAllH + System.Windows.Forms.Screen.AllScreens(ii).Bounds.Height
                                End If
                                intScAllW = intScAllW + System.Windows.Forms.Screen.AllScreens(ii).Bounds.Width
                            Next
                            ' For X these cases use intMarginY, which equals intMarginX. With two
                            ' 1920x1080 screens side by side and the second at Left -1920, intScX
                            ' is -1920, intScAllW 3840 and intScAllH 1080, so ALL_LEFT_UP gives x
                            ' = -1920 + 9 = -1911.
                            intX = intScX + intMarginY
                            intY = intMarginY

                            Select Case Me.Cls_MenuInfo.StartPosition
                                Case CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_ALL_RIGHT_UP
                                    ' In the two-screen example, -1920 + 3840 - 300 - 9 = 1611,
                                    ' the same x as RIGHT_UP on the primary screen alone.
                                    intX = intScX + intScAllW - Me.Width - intMarginY
                                Case CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_ALL_LEFT_DOWN
                                    intY = intScY + intScAllH - Me.Height - intMarginY
                                Case CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_ALL_RIGHT_DOWN
                                    intX = intScX + intScAllW - Me.Width - intMarginY
                                    intY = intScY + intScAllH - Me.Height - intMarginY
                                Case CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_ALL_CENTER
                                    ' The sum of intScX and the total width is halved before the
                                    ' margin is subtracted: in the two-screen example, (-1920 +
                                    ' 3840 - 300) \ 2 - 9 = 801.
                                    intX = ((intScX + intScAllW - Me.Width) \ 2) - intMarginY
                                    intY = ((intScY + intScAllH - Me.Height) \ 2) - intMarginY
                                Case CYRIBEXMenu.CYRIBEX_MENU_START_POSITION.POSITION_ALL_LEFT_UP
                                Case Else
                            End Select

                    End Select

                    ' The position is applied only while BlnCls_StartPosition is True, and
                    ' Frm_Main_Load clears it after the first build. On later builds the values
                    ' computed above are not used.
                    If Me.BlnCls_StartPosition = True Then
                        Me.Left = intX
                        Me.Top = intY
                    End If


                    '色
                    Using htmlcolor As New CYRIBEXHtmlColor
                        Me.BackColor = htmlcolor.GetColor(Me.Cls_MenuInfo.BackColor)
                    End Using

                    'タイトル
                    '-----------------------------------------
                    With Me.Lbl_Title

                        ' An empty TitleName hides and disables the label. The list layout below
                        ' tests Lbl_Title.Enabled to decide whether to reserve space for the
                        ' title.
                        If String.IsNullOrEmpty(Me.Cls_MenuInfo.TitleName) = True Then
                            .Visible = False
                            .Enabled = False
                        Else
                            .Text = Me.Cls_MenuInfo.TitleName

                            Using fi As New CYRIBEXClass.NSD_FontInfo
                                .Font = fi.GetFont(Me.Cls_MenuInfo.TitleFont)
                            End Using
                            .ForeColor = Me.Cls_MenuInfo.TitleFont.FontColor

                            'タイトル　場所　横
                            intX = Me.ClientSize.Width - .Width
                            If intX > 0 Then
                                intX = CInt(intX / 2)
                            Else
                                intX = 0
                            End If
                            .Left = intX

                            'タイトル　場所　縦上
                            .Top = 1

                            .Enabled = True
                            .Visible = True
                        End If
                    End With

                    '一覧作成
                    '-----------------------------------------
                    Dim intCIntv As Integer = 0
                    Dim intRIntv As Integer = 0
                    Dim intClientW As Integer = Me.ClientSize.Width     'フォームの大きさでボタンの幅が変わる
                    Dim intClientH As Integer = Me.ClientSize.Height    'フォームの大きさ・ラベルの大きさでボタンが変わる
                    ' CintSprit adds four spacings to the space taken off, on top of the gaps
                    ' between columns or rows. Two of them become the left offset intRIntv.
                    Const CintSprit As Integer = 4

                    '空白の分のマイナス = (空白の数 - 1) 
                    intClientW = intClientW - ((Me.Cls_MenuInfo.ColumnsCount - 1 + CintSprit) * Me.Cls_MenuInfo.Int_Width_SpaceSize)
                    If Me.Cls_MenuInfo.ColumnsCount > 1 Then
                        ' Width example: a client width of 584, three columns and spacing 10 give
                        ' 584 - (3 - 1 + 4) * 10 = 524, then 524 \ 3 = 174 per button. With one
                        ' column or fewer, the width is not divided.
                        intClientW = intClientW \ Me.Cls_MenuInfo.ColumnsCount
                    End If
                    ' Buttons start two spacings in from the left, so in the width example the
                    ' columns sit at 20, 204 and 388, and the last one ends at 562.
                    intRIntv = Me.Cls_MenuInfo.Int_Width_SpaceSize * 2
                    '左右のマージンを空ける
                    intCIntv = 0

                    If Me.Lbl_Title.Enabled = True Then
                        intClientH = intClientH - (Me.Lbl_Title.Top + Me.Lbl_Title.Height)
                        ' With the label at Top 1 and height 30, 31 pixels are taken from the
                        ' height, and the first row starts at 31 plus two spacings.
                        intCIntv = Me.Lbl_Title.Top + Me.Lbl_Title.Height
                    End If
                    'ラベルが表示されていると上マージンが無いのでつける
                    intCIntv = intCIntv + (Me.Cls_MenuInfo.Int_Height_SpaceSize * 2)

                    '空白の分のマイナス = (空白の数 - 1) 
                    intClientH = intClientH - ((Me.Cls_MenuInfo.RowCount - 1 + CintSprit) * Me.Cls_MenuInfo.Int_Height_SpaceSize)
                    If Me.Cls_MenuInfo.RowCount > 1 Then
                        ' Height example: with 369 left after the title, four rows and spacing 10
                        ' give 369 - (4 - 1 + 4) * 10 = 299, then 299 \ 4 = 74 per button, with
                        ' rows at 51, 135, 219 and 303.
                        intClientH = intClientH \ Me.Cls_MenuInfo.RowCount
                    End If

                    '一度全て破棄する
                    Call Me.Dispose_Button()

                    Dim intCnt As Integer = Me.Cls_MenuInfo.Item.Length
                    Dim strText() As String = Nothing
                    ' strText, like Cls_Button, is dimensioned with upper bound intCnt, one more
                    ' than the item count, and only indexes 0 to intCnt - 1 are filled.
                    ReDim strText(intCnt)
                    Dim intStringComparisonLen As Integer = -1  'Compare(内容対制限)のテキストの一番長い項目
                    ' The number width is the digit count of the item count, so 12 items give 2
                    ' and item 1 is padded to a space followed by 1.
                    Dim intNumComparisonLen As Integer = intCnt.ToString.Length

                    '一番長い文字列の文字数を取得する
                    For ii As Integer = 0 To intCnt - 1
                        If String.IsNullOrEmpty(Me.Cls_MenuInfo.Item(ii).Name) = False Then
                            If intStringComparisonLen < Me.Cls_MenuInfo.Item(ii).Name.Length Then
                                intStringComparisonLen = Me.Cls_MenuInfo.Item(ii).Name.Length
                            End If
                        End If
                    Next

                    For ii As Integer = 0 To intCnt - 1
                        strText(ii) = Me.Cls_MenuInfo.Item(ii).Name
                        ' With EqualDispTextCount set, every text is padded on the right with
                        ' full-width spaces to the length of the longest name; names ABC and DE
                        ' give ABC and DE plus one full-width space. An empty name becomes that
                        ' many full-width spaces.
                        If Me.Cls_MenuInfo.EqualDispTextCount = True Then
                            '横幅をそろえる
                            If String.IsNullOrEmpty(strText(ii)) = True Then
                                strText(ii) = StrConv(Space(intStringComparisonLen), VbStrConv.Wide)
                            Else
                                strText(ii) = strText(ii).PadRight(intStringComparisonLen, StrConv(Space(1), VbStrConv.Wide))
                            End If
                        End If
                        ' Numbering is applied after padding. The number is padded to the digit
                        ' width, widened with StrConv and joined to the text with a full-width
                        ' period.
                        If Me.Cls_MenuInfo.Bln_AutoNumber = True Then
                            '番号をつける
                            strText(ii) = StrConv((ii + 1).ToString.PadLeft(intNumComparisonLen, Space(1)), VbStrConv.Wide) & "．" & strText(ii)
                        End If

                        ' The leading indent is added last, so it goes in front of the number. A
                        ' count below 1 adds nothing.
                        If Me.Cls_MenuInfo.AddStartSpace = True AndAlso Me.Cls_MenuInfo.AddStartSpaceCount >= 1 Then
                            strText(ii) = StrConv(Space(Me.Cls_MenuInfo.AddStartSpaceCount), VbStrConv.Wide) & strText(ii)
                        End If

                    Next

                    ReDim Me.Cls_Button(intCnt)

                    ' intSX and intSY hold where the next button goes. The two counters count
                    ' placements in the current column or row and wrap the position when they
                    ' reach RowCount or ColumnsCount.
                    Dim intSY As Integer = intCIntv
                    Dim intSX As Integer = intRIntv
                    Dim intTemporaryRowCount As Integer = 0         '縦の数で要素のカウントを作る
                    Dim intTemporaryColumnsCount As Integer = 0     '横の数で要素のカウントを作る


                    For ii As Integer = 0 To intCnt - 1
                        Me.Cls_Button(ii) = New Button
                        With Me.Cls_Button(ii)
                            ' Every button gets the same size computed above, whatever its text.
                            .Width = intClientW
                            .Height = intClientH

                            ' blnA starts from the item's own Enabled value. Exit and URL items
                            ' keep it unchanged.
                            Dim blnA As Boolean = Me.Cls_MenuInfo.Item(ii).Enabled

                            Select Case Me.Cls_MenuInfo.Item(ii).RunStyle
                                ' For file and sub-menu items, whether the file exists is checked
                                ' together with the item's Enabled value. A missing or empty
                                ' FileName disables the button.
                                Case CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_RUN_File, CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_NEXT_MENU
                                    Dim strExePath As String = System.Windows.Forms.Application.StartupPath
                                    If String.IsNullOrEmpty(Me.Cls_MenuInfo.Item(ii).FileName) = True Then
                                        blnA = False
                                    Else
                                        If strExePath.EndsWith(System.IO.Path.DirectorySeparatorChar) = False Then
                                            strExePath = strExePath & System.IO.Path.DirectorySeparatorChar
                                        End If
                                        strExePath = strExePath & Me.Cls_MenuInfo.Item(ii).FileName


                                        Using Cls_File As New CYRIBEXFile
                                            blnA = Cls_File.IsFile(strExePath)
                                        End Using
                                    End If

                                Case CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_EXIT

                                Case CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_URL

                            End Select

                            If Me.Cls_MenuInfo.Item(ii).RunStyle = CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_RUN_File OrElse Me.Cls_MenuInfo.Item(ii).RunStyle = CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_NEXT_MENU Then
                                If blnA = True Then
                                    blnA = Me.Cls_MenuInfo.Item(ii).Enabled
                                End If
                            End If

                            .Enabled = blnA

                            .Text = strText(ii)
                            ' Btn_Menu_Click reads the item back from Tag, so Tag must hold a
                            ' CYRIBEXMenuItem. Dispose_Button clears it.
                            .Tag = Me.Cls_MenuInfo.Item(ii)

                            Using fi As New CYRIBEXClass.NSD_FontInfo
                                .Font = fi.GetFont(Me.Cls_MenuInfo.ItemFont)
                            End Using
                            .ForeColor = Me.Cls_MenuInfo.ItemFont.FontColor

                            ' A style that no case matches leaves the button's default FlatStyle.
                            ' The same holds for the alignment and text-image selections below.
                            Select Case Me.Cls_MenuInfo.FlatStyle
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_FLATSTYLE.Flat
                                    .FlatStyle = System.Windows.Forms.FlatStyle.Flat
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_FLATSTYLE.Popup
                                    .FlatStyle = System.Windows.Forms.FlatStyle.Popup
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_FLATSTYLE.Standard
                                    .FlatStyle = System.Windows.Forms.FlatStyle.Standard
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_FLATSTYLE.System
                                    .FlatStyle = System.Windows.Forms.FlatStyle.System
                            End Select

                            Select Case Me.Cls_MenuInfo.TextAlign
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.TopLeft
                                    .TextAlign = Drawing.ContentAlignment.TopLeft
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.TopCenter
                                    .TextAlign = Drawing.ContentAlignment.TopCenter
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.TopRight
                                    .TextAlign = Drawing.ContentAlignment.TopRight

                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.MiddleLeft
                                    .TextAlign = Drawing.ContentAlignment.MiddleLeft
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.MiddleCenter
                                    .TextAlign = Drawing.ContentAlignment.MiddleCenter
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.MiddleRight
                                    .TextAlign = Drawing.ContentAlignment.MiddleRight

                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.BottomLeft
                                    .TextAlign = Drawing.ContentAlignment.BottomLeft
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.BottomCenter
                                    .TextAlign = Drawing.ContentAlignment.BottomCenter
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.BottomRight
                                    .TextAlign = Drawing.ContentAlignment.BottomRight
                            End Select

                            Select Case Me.Cls_MenuInfo.TextImageRelation
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXT_IMAGE_RELATION.Overlay
                                    .TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXT_IMAGE_RELATION.ImageBeforeText
                                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXT_IMAGE_RELATION.TextBeforeImage
                                    .TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXT_IMAGE_RELATION.ImageAboveText
                                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXT_IMAGE_RELATION.TextAboveImage
                                    .TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
                            End Select

                            '画像の表示位置
                            Select Case Me.Cls_MenuInfo.ImageAlign
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.TopLeft
                                    .ImageAlign = Drawing.ContentAlignment.TopLeft
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.TopCenter
                                    .ImageAlign = Drawing.ContentAlignment.TopCenter
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.TopRight
                                    .ImageAlign = Drawing.ContentAlignment.TopRight

                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.MiddleLeft
                                    .ImageAlign = Drawing.ContentAlignment.MiddleLeft
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.MiddleCenter
                                    .ImageAlign = Drawing.ContentAlignment.MiddleCenter
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.MiddleRight
                                    .ImageAlign = Drawing.ContentAlignment.MiddleRight

                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.BottomLeft
                                    .ImageAlign = Drawing.ContentAlignment.BottomLeft
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.BottomCenter
                                    .ImageAlign = Drawing.ContentAlignment.BottomCenter
                                Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_TEXTALIGN.BottomRight
                                    .ImageAlign = Drawing.ContentAlignment.BottomRight
                            End Select

                            ' Item icons are resolved against StartupPath in the same way as the
                            ' window icon. A missing file leaves the button without an image, and
                            ' the loaded image stays with the button until Dispose_Button disposes
                            ' it.
                            If String.IsNullOrEmpty(Me.Cls_MenuInfo.Item(ii).IconFileName) = False Then
                                Dim strIconFilePath As String = System.Windows.Forms.Application.StartupPath
                                If strIconFilePath.EndsWith(System.IO.Path.DirectorySeparatorChar) = False Then
                                    strIconFilePath = strIconFilePath & System.IO.Path.DirectorySeparatorChar
                                End If
                                strIconFilePath = strIconFilePath & Me.Cls_MenuInfo.Item(ii).IconFileName

                                Using submenu_File As New CYRIBEXFile
                                    If submenu_File.IsFile(strIconFilePath) = True Then
                                        .Image = Image.FromFile(strIconFilePath)
                                    End If
                                End Using
                            End If

                            .Visible = True

                        End With
                        Me.Controls.Add(Me.Cls_Button(ii))

                        With Me.Cls_Button(ii)
                            .Left = intSX
                            .Top = intSY
                            Using htmlcolor As New CYRIBEXHtmlColor
                                Me.Cls_Button(ii).BackColor = htmlcolor.GetColor(Me.Cls_MenuInfo.ButtonColor)
                            End Using
                        End With
                        ' Every button shares Btn_Menu_Click, and Dispose_Button removes this
                        ' exact handler, so both must name the same method.
                        AddHandler Me.Cls_Button(ii).Click, AddressOf Me.Btn_Menu_Click

                        Select Case Me.Cls_MenuInfo.ButtonDispStyle
                            Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_DISP_STYLE.STYLE_Vertical
                                '(CYRIBEXMenu.CYRIBEX_MENU_BUTTON_DISP_STYLE.STYLE_Vertical)縦順で表示する場合
                                intTemporaryRowCount = intTemporaryRowCount + 1
                                ' Vertical order fills a column from top to bottom: with RowCount
                                ' 3, items 0, 1 and 2 go down the first column, and item 3 returns
                                ' to intCIntv at the top of the next column, one button width plus
                                ' a spacing to the right.
                                intSY = intSY + (intClientH + Me.Cls_MenuInfo.Int_Height_SpaceSize)
                                If Me.Cls_MenuInfo.RowCount <= intTemporaryRowCount Then
                                    '縦の数が最大になったので横に上にする
                                    intSY = intCIntv
                                    intSX = intSX + (intClientW + Me.Cls_MenuInfo.Int_Width_SpaceSize)
                                    '次の高さ(intSY)に行く前に縦に数を初期化
                                    intTemporaryRowCount = 0
                                    '横に行く
                                    intTemporaryColumnsCount = intTemporaryColumnsCount + 1
                                End If
                            Case CYRIBEXMenu.CYRIBEX_MENU_BUTTON_DISP_STYLE.STYLE_Horizontal
                                '(CYRIBEXMenu.CYRIBEX_MENU_BUTTON_DISP_STYLE.STYLE_Horizontal)横順の場合
                                intTemporaryColumnsCount = intTemporaryColumnsCount + 1
                                ' Horizontal order fills a row from left to right, wraps back to
                                ' intRIntv after ColumnsCount buttons, and moves down by one
                                ' button height plus a spacing.
                                intSX = intSX + (intClientW + Me.Cls_MenuInfo.Int_Width_SpaceSize)
                                If Me.Cls_MenuInfo.ColumnsCount <= intTemporaryColumnsCount Then
                                    '横の数が最大になったので縦に下にする
                                    intSX = intRIntv
                                    intSY = intSY + (intClientH + Me.Cls_MenuInfo.Int_Height_SpaceSize)
                                    '次の横列に行く前に横の数を初期化
                                    intTemporaryColumnsCount = 0
                                    '縦に行く
                                    intTemporaryRowCount = intTemporaryRowCount + 1
                                End If
                            ' Any other display style never moves the position, so every button is
                            ' placed at the same spot.
                            Case Else
                        End Select
                    Next

            End Select

        Catch ex As Exception

        End Try

    End Sub

#Region "クリック"
    ''' <summary>クリック</summary>
    ''' <param name="sender">発生元</param>
    ''' <param name="e">イベント引数</param>
    Private Sub Btn_Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ' The item comes back from the Tag set in SetControl. If sender is not a Button, or
            ' Tag holds another type, DirectCast throws and the outer Catch swallows the error.
            Dim utiItemInfo As CYRIBEXMenu.CYRIBEXMenuItem = DirectCast(DirectCast(sender, Windows.Forms.Button).Tag, CYRIBEXMenu.CYRIBEXMenuItem)

            Select Case utiItemInfo.RunStyle
                Case CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_RUN_File, CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_NEXT_MENU
                    'ファイルを実行
                    Dim strFilePath As String = Nothing

                    ' The path is rebuilt and the file checked again at click time, so a file
                    ' removed after the buttons were built is simply not started.
                    Dim strExePath As String = System.Windows.Forms.Application.StartupPath
                    If String.IsNullOrEmpty(utiItemInfo.FileName) = False Then
                        If strExePath.EndsWith(System.IO.Path.DirectorySeparatorChar) = False Then
                            strExePath = strExePath & System.IO.Path.DirectorySeparatorChar
                        End If
                        strExePath = strExePath & utiItemInfo.FileName


                        Using Cls_File As New CYRIBEXFile
                            If Cls_File.IsFile(strExePath) = True Then
                                strFilePath = strExePath
                            End If
                        End Using
                    End If

                    If String.IsNullOrEmpty(strFilePath) = False Then
                        Select Case utiItemInfo.RunStyle
                            Case CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_RUN_File
                                ' The item's CommandLine becomes the argument string for the
                                ' started file.
                                Dim psiStartInfo As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo(strFilePath, utiItemInfo.CommandLine)

                                ' An ExeRunStyle that no case matches keeps the default window
                                ' style of ProcessStartInfo.
                                Select Case utiItemInfo.ExeRunStyle
                                    Case CYRIBEXMenu.CYRIBEX_MENU_PROCESS_WINDOW_STYLE.Normal
                                        psiStartInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Normal

                                    Case CYRIBEXMenu.CYRIBEX_MENU_PROCESS_WINDOW_STYLE.Hidden
                                        psiStartInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Hidden

                                    Case CYRIBEXMenu.CYRIBEX_MENU_PROCESS_WINDOW_STYLE.Minimized
                                        psiStartInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Minimized

                                    Case CYRIBEXMenu.CYRIBEX_MENU_PROCESS_WINDOW_STYLE.Maximized
                                        psiStartInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Maximized
                                End Select

                                ' A start failure is shown to the user, and the Return skips the
                                ' MenuClose check, so the menu stays open.
                                Try
                                    System.Diagnostics.Process.Start(psiStartInfo)
                                Catch ex As Exception
                                    Call Mdl_Msg.CYRIBEXMsgBox(ex.Message, MessageBoxButtons.OK, Me.Cls_MenuInfo.WindowTitle, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                                    Return
                                End Try

                                ' Clearing BlnCls_EndMessge first makes Frm_Main_FormClosing skip
                                ' its confirmation for this close.
                                If utiItemInfo.MenuClose = True Then
                                    Me.BlnCls_EndMessge = False
                                    Me.Close()
                                End If

                            Case CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_NEXT_MENU
                                ' Read_MenuInfo is given the sub-menu file's path and -1 instead
                                ' of the priority value used at load. SetControl then rebuilds
                                ' from Cls_MenuInfo and keeps the window where it is, because
                                ' BlnCls_StartPosition is already False. The clicked button is
                                ' disposed in that rebuild, and nothing after this point uses
                                ' sender.
                                Call Mdl_MenuMain.Read_MenuInfo(Me.Cls_MenuInfo, strFilePath, -1)
                                'フォームコントロールの作成をする
                                '-----------------------------------
                                Call SetControl(True)

                        End Select
                    End If

                Case CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_EXIT
                    ' Exit closes without clearing BlnCls_EndMessge, so the confirmation in
                    ' Frm_Main_FormClosing still appears.
                    Me.Close()

                Case CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_URL
                    If String.IsNullOrEmpty(utiItemInfo.FileName) = False Then
                        Try
                            ' For URL items, FileName holds the address and is handed to
                            ' Process.Start as it is. A failure is ignored, and the MenuClose
                            ' check below still runs.
                            System.Diagnostics.Process.Start(utiItemInfo.FileName)

                        Catch ex As Exception

                        End Try

                        If utiItemInfo.MenuClose = True Then
                            Me.BlnCls_EndMessge = False
                            Me.Close()
                        End If
                    End If

            End Select

            utiItemInfo = Nothing

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "メンバー変数"
    ''' <summary>メニュー情報クラス</summary>
    Private Cls_MenuInfo As CYRIBEXMenu.CYRIBEXMenuInfo = Nothing

    ''' <summary>メニュー情報を読まないかをあらわす</summary>
    Private BlnCls_NotReadMenuInfo As Boolean = False

    ''' <summary>メニュー情報クラスのボタン</summary>
    Private Cls_Button() As Windows.Forms.Button = Nothing

    ''' <summary>初回のポジションを記憶する</summary>
    Private BlnCls_StartPosition As Boolean = True

    ''' <summary>国際化対応　終了メッセージを出すかどうか</summary>
    Private BlnCls_EndMessge As Boolean = True

#End Region


End Class
