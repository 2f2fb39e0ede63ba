Option Explicit On

''' <summary>
''' RadioButtonのコントロールプロパティクラス
''' （NSDCheckBox と同じ作りで、呼び出し元の使うメンバーだけを持つ）
''' </summary>
Public Class NSDRadioButton
    Implements IDisposable
    ''' <summary>
    ''' The control this wrapper decorates. SetRadioButton stores it and hooks the three handlers
    ''' below; Dispose unhooks them from whatever control is stored here at that time.
    ''' </summary>
    Dim Cls_RadioButton As System.Windows.Forms.RadioButton = Nothing '' 制御対象のRadioButtonコントロール 
    ''' <summary>
    ''' Filled only by AddLabelCtrl and created on its first call. It stays Nothing when no label is
    ''' added, and both focus handlers check for that before recoloring.
    ''' </summary>
    Dim Cls_LabelCtrl As System.Collections.ArrayList = Nothing '' 関連するラベルコントロール（オプション） 
    Dim Cls_ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel = Nothing '' ステータスバーに表示するためのラベル（オプション） 
    ''' <summary>
    ''' Shown in the status label on GotFocus, and set as the tooltip text by the CustomMsg setter.
    ''' </summary>
    Dim StrCls_CustomMsg As String '' ユーザー表示メッセージ 
    Dim BlnCls_BackColorChange As Boolean = False '' フォーカス変更時にコントロール色を変更するか 
    ''' <summary>
    ''' Applied to the control only while BackColorChange is True.
    ''' </summary>
    Dim Cls_GotFocusColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 128)) '' フォーカスを得たときの背景色 
    Dim Cls_RadioButtonForColor As System.Drawing.Color = System.Drawing.Color.Black  '' RadioButtonの文字色
    ''' <summary>
    ''' Replaced by the control's own BackColor on the first SetRadioButton assignment, so losing
    ''' focus brings back the control's original background rather than white.
    ''' </summary>
    Dim Cls_LostFocusColor As System.Drawing.Color = System.Drawing.Color.White '' フォーカスが外れたときの背景色 
    Dim BlnCls_LabelColorChange As Boolean = False  '' ラベルの色を変更するか
    Dim Cls_GotFocus_LabelColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)) ''フォーカスを得たときのラベルの色
    Dim Cls_LostFocus_LabelColor As System.Drawing.Color = System.Drawing.Color.Black '' フォーカスが外れたときのラベルの色
    Dim BlnCls_PaintBorder As Boolean = False '' フォーカスの枠線を描くか
    Dim Cls_BorderColor As System.Drawing.Color = System.Drawing.Color.Black '' 枠線の色
    Dim SngCls_BorderWidth As Single = 1.0F  '' 枠線の幅
    ''' <summary>
    ''' Set by GotFocus and cleared by LostFocus. The Paint handler draws the border only while this
    ''' is True, which is why both focus handlers end with Invalidate.
    ''' </summary>
    Dim BlnCls_FocusOn As Boolean = False  ''フォーカス検知
    ''' <summary>
    ''' Created with the instance, and disposed and released in Dispose.
    ''' </summary>
    Dim Cls_ToolTip As ToolTip = New ToolTip() ''ツールチップ

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' (RadioButtonコントロールのゲットフォーカスイベント)
    ''' </summary>
    Private Sub RadioButton_GotFocus(sender As Object, e As EventArgs)
        ' The flag is set before the Invalidate at the end, so the repaint it queues sees True and
        ' draws the border. Any exception is swallowed, and the steps after the failing one are
        ' skipped.
        Try
            ''フォーカスがあることを知らせる
            BlnCls_FocusOn = True

            ''フォーカスを得たときの背景色
            If BlnCls_BackColorChange = True Then
                ' sender is the control hooked in SetRadioButton, so this recolors the same
                ' control as Cls_RadioButton.
                CType(sender, System.Windows.Forms.RadioButton).BackColor = Cls_GotFocusColor
            End If
            ''フォーカスを得たときのラベル色
            If BlnCls_LabelColorChange = True AndAlso Cls_LabelCtrl IsNot Nothing Then
                For intVal_Loop As Integer = 0 To Cls_LabelCtrl.Count - 1
                    ' Each entry came from AddLabelCtrl as a Control, so the cast matches. Every
                    ' listed label gets the same color.
                    CType(Cls_LabelCtrl(intVal_Loop), Control).ForeColor = Cls_GotFocus_LabelColor
                Next
            End If

            ''ステータスバーにメッセージをセットする
            If Cls_ToolStripStatusLabel IsNot Nothing Then
                ' Only the got-focus path writes the status label. LostFocus leaves the message
                ' showing.
                Cls_ToolStripStatusLabel.Text = StrCls_CustomMsg
            End If

            ' Forces a repaint so RadioButton_Paint runs with the flag now True.
            CType(sender, Control).Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' (RadioButtonコントロールのLostFocusイベント)
    ''' </summary>
    Private Sub RadioButton_LostFocus(sender As Object, e As EventArgs)
        Try
            'フォーカスが失われた
            BlnCls_FocusOn = False
            ''フォーカスが外れたときの背景色
            If BlnCls_BackColorChange = True Then
                ' Restores the background captured from the control when it was first set, unless
                ' LostFocusColor was left at its default.
                CType(sender, System.Windows.Forms.RadioButton).BackColor = Cls_LostFocusColor
            End If
            If BlnCls_LabelColorChange = True AndAlso Cls_LabelCtrl IsNot Nothing Then
                For intVal_Loop As Integer = 0 To Cls_LabelCtrl.Count - 1
                    CType(Cls_LabelCtrl(intVal_Loop), Control).ForeColor = Cls_LostFocus_LabelColor
                Next
            End If

            ' Repaints with the flag False, so the border drawn during focus is not drawn again.
            CType(sender, Control).Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' (RadioButtonコントロールのPaintイベント)　フォーカスがある間、枠線を描く
    ''' </summary>
    Private Sub RadioButton_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        Try
            ' Both switches must hold: PaintBorder turned on by the caller, and the control
            ' currently focused.
            If BlnCls_PaintBorder = True AndAlso BlnCls_FocusOn = True Then
                Using pn As New System.Drawing.Pen(Cls_BorderColor, SngCls_BorderWidth)
                    ' The client rectangle is shrunk by the pen width to keep the right and bottom
                    ' edges inside the control. With width 1 on a 100x20 control the rectangle is
                    ' 99x19, so the last drawn pixel is at 99,19, the control's final column and
                    ' row.
                    Dim rc As System.Drawing.Rectangle = Cls_RadioButton.ClientRectangle
                    rc.Width -= CInt(SngCls_BorderWidth)
                    rc.Height -= CInt(SngCls_BorderWidth)
                    e.Graphics.DrawRectangle(pn, rc)
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 一定各のコントロールをListに加える
    ''' </summary>
    ''' <param name="Ref_Ctrl">Control</param>
    ''' <returns>[True:正常 / False:異常]</returns>
    Public Function AddLabelCtrl(ByRef Ref_Ctrl As Control) As Boolean
        ' Returns False only if creating the list or adding to it throws.
        Dim blnRtn As Boolean = False
        Try
            If Cls_LabelCtrl Is Nothing Then
                Cls_LabelCtrl = New System.Collections.ArrayList
            End If

            ' Duplicates are not checked. Adding the same label twice recolors it twice with the
            ' same color.
            Cls_LabelCtrl.Add(Ref_Ctrl)

            blnRtn = True
        Catch ex As Exception
        End Try
        Return blnRtn
    End Function

#Region "プロパティ定義"

    ''' <summary>
    ''' 操作対象のRadioButtonを設定する
    ''' </summary>
    Public Property SetRadioButton As System.Windows.Forms.RadioButton
        Set(ByVal value As System.Windows.Forms.RadioButton)
            ' Only the first assignment captures the control's background as the lost-focus color.
            ' The value must not be Nothing, since its BackColor is read here and its events are
            ' hooked below.
            If Cls_RadioButton Is Nothing Then
                Me.Cls_LostFocusColor = value.BackColor
            End If
            Cls_RadioButton = value
            ' These handlers drive the focus colors and the border. Dispose removes the same
            ' three.
            AddHandler Cls_RadioButton.GotFocus, AddressOf RadioButton_GotFocus
            AddHandler Cls_RadioButton.LostFocus, AddressOf RadioButton_LostFocus
            AddHandler Cls_RadioButton.Paint, AddressOf RadioButton_Paint
        End Set
        Get
            Return Cls_RadioButton
        End Get
    End Property

    ''' <summary>
    ''' ステータスバーに表示するためのラベル
    ''' </summary>
    Public Property SetToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
        Set(ByVal value As System.Windows.Forms.ToolStripStatusLabel)
            Cls_ToolStripStatusLabel = value
        End Set
        Get
            Return Cls_ToolStripStatusLabel
        End Get
    End Property

    ''' <summary>
    ''' ユーザー表示メッセージ（ツールチップとステータスバー）
    ''' </summary>
    Public Property CustomMsg As String
        Get
            Return StrCls_CustomMsg
        End Get
        Set(ByVal value As String)
            StrCls_CustomMsg = value
            If Not String.IsNullOrEmpty(StrCls_CustomMsg) Then
                ' The tooltip attaches to the control stored at this moment, so SetRadioButton
                ' must be assigned before CustomMsg for the tooltip to land on it. An empty or
                ' Nothing message leaves any earlier tooltip unchanged.
                Call Cls_ToolTip.SetToolTip(Cls_RadioButton, StrCls_CustomMsg) '表示メッセージ
            End If
        End Set
    End Property

    ''' <summary>
    ''' フォーカス変更時にコントロール色を変更するか
    ''' </summary>
    Public Property BackColorChange As Boolean
        Get
            Return BlnCls_BackColorChange
        End Get
        Set(ByVal value As Boolean)
            ' Read at the next focus change. The current background is not touched here.
            BlnCls_BackColorChange = value
        End Set
    End Property

    ''' <summary>
    ''' フォーカスを得たときの背景色
    ''' </summary>
    Public Property GotFocusColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Cls_GotFocusColor = value
        End Set
        Get
            Return Cls_GotFocusColor
        End Get
    End Property

    ''' <summary>
    ''' RadioButtonの文字色
    ''' </summary>
    Public Property RadioButtonForColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            ' Takes effect at once when a control is already set. Otherwise it is only stored.
            Cls_RadioButtonForColor = value
            If Cls_RadioButton IsNot Nothing Then
                Cls_RadioButton.ForeColor = value
            End If
        End Set
        Get
            Return Cls_RadioButtonForColor
        End Get
    End Property

    ''' <summary>
    ''' ラベルの色を変更するか
    ''' </summary>
    Public Property LabelColorChange As Boolean
        Get
            Return BlnCls_LabelColorChange
        End Get
        Set(ByVal value As Boolean)
            BlnCls_LabelColorChange = value
        End Set
    End Property

    ''' <summary>
    ''' フォーカスを得たときのラベルの色
    ''' </summary>
    Public Property GotFocus_LabelColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            ' Used at the next GotFocus. The lost-focus label color keeps its default of Black.
            Cls_GotFocus_LabelColor = value
        End Set
        Get
            Return Cls_GotFocus_LabelColor
        End Get
    End Property

    ''' <summary>
    ''' フォーカスの枠線を描くか
    ''' </summary>
    Public Property PaintBorder As Boolean
        Get
            Return BlnCls_PaintBorder
        End Get
        Set(ByVal value As Boolean)
            BlnCls_PaintBorder = value
            ' Only switching on forces a repaint, which draws the border at once if the control
            ' already has focus.
            If BlnCls_PaintBorder = True AndAlso Cls_RadioButton IsNot Nothing Then
                Cls_RadioButton.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' 枠線の色
    ''' </summary>
    Public Property BorderColor As System.Drawing.Color
        Get
            Return Cls_BorderColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' Used from the next paint onward.
            Cls_BorderColor = value
        End Set
    End Property

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            ' Unhooks with the same delegates that were added, so the control no longer calls back
            ' into this instance after disposal.
            If Cls_RadioButton IsNot Nothing Then
                RemoveHandler Cls_RadioButton.GotFocus, AddressOf RadioButton_GotFocus
                RemoveHandler Cls_RadioButton.LostFocus, AddressOf RadioButton_LostFocus
                RemoveHandler Cls_RadioButton.Paint, AddressOf RadioButton_Paint
                Cls_RadioButton = Nothing
            End If
            ' The label list and the status label are only dropped, not disposed.
            Cls_LabelCtrl = Nothing
            Cls_ToolStripStatusLabel = Nothing
            If Cls_ToolTip IsNot Nothing Then
                ' The ToolTip is the only object created by this class, and it is disposed here.
                Cls_ToolTip.Dispose()
                Cls_ToolTip = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
