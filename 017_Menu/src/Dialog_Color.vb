Option Explicit On

''' <summary>
''' 表示色の設定。入力欄の背景色・文字色・項目名の文字色・変更した入力欄の背景色を選び、
''' クライアント設定(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo)に保存する。
''' </summary>
Public Class Dialog_Color

    '選択中の色(ボタンの背景色に表示する)
    Private Cls_ColorInfo As New ClsSystemMain.NSDPgSystemColorInfo

    ''' <summary>
    ''' The four color strings are copied from the client settings into Cls_ColorInfo. Every choice
    ''' made in this dialog changes only that copy until OK_Button_Click_Sub writes it back, so
    ''' Cancel leaves the saved settings as they were.
    ''' </summary>
    Private Sub Dialog_Color_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Init_PGControl(Me)

            With ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo
                Cls_ColorInfo.Str_InputTextBackColor = .Str_InputTextBackColor
                Cls_ColorInfo.Str_TextForColor = .Str_TextForColor
                Cls_ColorInfo.Str_TitleForColor = .Str_TitleForColor
                Cls_ColorInfo.Str_ChangeBackColor = .Str_ChangeBackColor
            End With

            ' This runs after the copy so the buttons first show the stored colors.
            Call SetButtonColor()

            Using WinControl As New NSDClass.NSD_WindowsStartPosition
                WinControl.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 選択中の色をボタンに表示する
    ''' </summary>
    Private Sub SetButtonColor()
        Try
            Using Cls_HtmlColor As New CYRIBEXHtmlColor
                ' Each button's BackColor previews one setting. Every change handler calls
                ' SetButtonColor again, so the preview always follows Cls_ColorInfo.
                Btn_InputTextBackColor.BackColor = Cls_HtmlColor.GetColor(Cls_ColorInfo.Str_InputTextBackColor)
                Btn_TextForColor.BackColor = Cls_HtmlColor.GetColor(Cls_ColorInfo.Str_TextForColor)
                Btn_TitleForColor.BackColor = Cls_HtmlColor.GetColor(Cls_ColorInfo.Str_TitleForColor)
                Btn_ChangeBackColor.BackColor = Cls_HtmlColor.GetColor(Cls_ColorInfo.Str_ChangeBackColor)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 色の選択画面を開き、選んだ色を #RRGGBB で返す(キャンセルは元の値)
    ''' </summary>
    Private Function SelectColor(ByVal StrVal_Color As String) As String
        ' The passed value is the default result, so Cancel or an exception leaves the setting
        ' unchanged.
        SelectColor = StrVal_Color
        Try
            Using Dlg As New ColorDialog
                Using Cls_HtmlColor As New CYRIBEXHtmlColor
                    Dlg.Color = Cls_HtmlColor.GetColor(StrVal_Color)
                End Using
                Dlg.FullOpen = True
                If Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The color is rebuilt from R, G and B alone. This gives an unnamed color, so
                    ' ToHtml returns the #RRGGBB form rather than a color name. For example,
                    ' R=255, G=128, B=0 gives "#FF8000".
                    SelectColor = ColorTranslator.ToHtml(Color.FromArgb(Dlg.Color.R, Dlg.Color.G, Dlg.Color.B))
                End If
            End Using
        Catch ex As Exception

        End Try
    End Function

    Private Sub Btn_InputTextBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_InputTextBackColor.Click
        ' All four color buttons follow the same steps: pick a color starting from the current
        ' one, store it in the working copy, then refresh the previews.
        Cls_ColorInfo.Str_InputTextBackColor = SelectColor(Cls_ColorInfo.Str_InputTextBackColor)
        Call SetButtonColor()
    End Sub

    Private Sub Btn_TextForColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_TextForColor.Click
        Cls_ColorInfo.Str_TextForColor = SelectColor(Cls_ColorInfo.Str_TextForColor)
        Call SetButtonColor()
    End Sub

    Private Sub Btn_TitleForColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_TitleForColor.Click
        Cls_ColorInfo.Str_TitleForColor = SelectColor(Cls_ColorInfo.Str_TitleForColor)
        Call SetButtonColor()
    End Sub

    Private Sub Btn_ChangeBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ChangeBackColor.Click
        Cls_ColorInfo.Str_ChangeBackColor = SelectColor(Cls_ColorInfo.Str_ChangeBackColor)
        Call SetButtonColor()
    End Sub

    Private Sub Btn_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Default.Click
        ' The working copy is replaced by a new NSDPgSystemColorInfo, so it takes whatever values
        ' that constructor sets. Nothing is saved until OK.
        Cls_ColorInfo = New ClsSystemMain.NSDPgSystemColorInfo
        Call SetButtonColor()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Call OK_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 選んだ色をクライアント設定に入れて保存する
    ''' </summary>
    Friend Sub OK_Button_Click_Sub()
        Try
            With ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo
                ' The string form is stored first. The Color_ fields are then computed from those
                ' strings, so both forms hold the same colors.
                .Str_InputTextBackColor = Cls_ColorInfo.Str_InputTextBackColor
                .Str_TextForColor = Cls_ColorInfo.Str_TextForColor
                .Str_TitleForColor = Cls_ColorInfo.Str_TitleForColor
                .Str_ChangeBackColor = Cls_ColorInfo.Str_ChangeBackColor

                Using Cls_HtmlColor As New CYRIBEXHtmlColor
                    .Color_InputTextBackColor = Cls_HtmlColor.GetColor(.Str_InputTextBackColor)
                    .Color_TextForColor = Cls_HtmlColor.GetColor(.Str_TextForColor)
                    .Color_TitleForColor = Cls_HtmlColor.GetColor(.Str_TitleForColor)
                    .Color_ChangeBackColor = Cls_HtmlColor.GetColor(.Str_ChangeBackColor)
                End Using
            End With

            ' The write comes after both forms are updated, so the saved settings contain the new
            ' colors.
            Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

            ' The dialog closes with OK only when the save returned without an exception. If an
            ' exception occurs, the dialog stays open.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel drops the working copy; the client settings were never changed.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>選択中の色(テスト・呼び出し元からの設定用)</summary>
    Friend ReadOnly Property ColorInfo() As ClsSystemMain.NSDPgSystemColorInfo
        Get
            ' This returns the working selection, which can differ from the saved settings until
            ' OK is pressed.
            Return Cls_ColorInfo
        End Get
    End Property

End Class
