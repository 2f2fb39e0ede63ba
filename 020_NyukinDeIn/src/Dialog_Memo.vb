''' <summary>
''' Lets the user edit one memo string. The caller sets MemoText, and Load copies it into Txt_Memo
''' using the configured font size and text color. OK stores the edited text, with trailing
''' whitespace removed, back into the same field, while Cancel leaves the field unchanged. The
''' caller reads MemoText after ShowDialog returns to get either the new or the original value.
''' </summary>
Public Class Dialog_Memo

#Region " フィールド定義 "
    Private Str_Text As String = Nothing
#End Region

#Region " OK_Button_Click "
    ''' <summary>
    ''' OKボタン押下処理
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' TrimEnd removes only trailing whitespace. For example, "abc  " followed by a line break
        ' becomes "abc", while leading spaces are kept.
        Str_Text = Txt_Memo.Text.TrimEnd()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
#End Region

#Region " Cancel_Button_Click "
    ''' <summary>
    ''' キャンセルボタン押下処理
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Str_Text is not touched, so MemoText still returns the value that was set before the
        ' form was shown.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region " MemoText "
    ''' <summary>
    ''' メモ
    ''' </summary>
    Public Property MemoText() As String
        Set(ByVal value As String)
            Str_Text = value
        End Set
        Get
            Return Str_Text
        End Get
    End Property
#End Region

#Region " Dialog_Memo_Load "
    ''' <summary>
    ''' フォームロード処理
    ''' </summary>
    Private Sub Dialog_Memo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With Txt_Memo
                .Text = Str_Text

                ' A new Font is built so the existing family is kept while the size comes from
                ' GetTextFontSize.
                .Font = New Drawing.Font(.Font.FontFamily, GetTextFontSize())
                .ForeColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor
            End With

            'フォームの表示位置の設定(自分の中央)
            Using NewStatusInfo As New NSDClass.NSD_ControlStateInfo
                NewStatusInfo.GetInitState(Me)
                NewStatusInfo.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                SngPub_DispSizeRate = NewStatusInfo.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using

            Using NewStartPosition As New NSDClass.NSD_WindowsStartPosition
                NewStartPosition.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Txt_Memo_GotFocus "
    ''' <summary>
    ''' フォーカスセット
    ''' </summary>
    Private Sub Txt_Memo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Memo.GotFocus
        Try
            ' GotFocus and LostFocus toggle the background, highlighting the box only while it has
            ' focus.
            Me.Txt_Memo.BackColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor                                         'カレント色
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Txt_Memo_LostFocus "
    ''' <summary>
    ''' フォーカスアウト
    ''' </summary>
    Private Sub Txt_Memo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Memo.LostFocus
        Try
            ' Resets to White rather than to whatever background the box had before it gained
            ' focus.
            Me.Txt_Memo.BackColor = Drawing.Color.White                                                         'カレント色
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
