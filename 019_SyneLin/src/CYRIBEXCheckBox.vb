' Wraps an existing Windows Forms CheckBox and adds focus feedback to it: it can recolor the box
' background and any associated labels, write messages into two status bar labels, and draw a
' solid or dashed border in the box's Paint event. Assigning SetCheckBox hooks six control events.
' Each handler does its work inside a Try that swallows errors, then re-raises a matching event
' with this wrapper as sender. The focus flag written by the GotFocus and LostFocus handlers is
' the state Paint reads to pick a border style. Dispose releases the tooltip, detaches the
' handlers and drops the held references.
Option Explicit On

''' <summary>
''' CheckBoxのコントロールプロパティクラス
''' </summary>
Public Class CYRIBEXCheckBox
    Implements IDisposable
    ''' <summary>
    ''' The box whose events are hooked. It stays Nothing until SetCheckBox is assigned, and the
    ''' Paint handler reads its ClientRectangle.
    ''' </summary>
    Dim Cls_CheckBox As System.Windows.Forms.CheckBox = Nothing '' 制御対象のCheckBoxコントロール 
    Dim Cls_Label As System.Windows.Forms.Label = Nothing '' 関連するラベルコントロール（オプション） 
    ''' <summary>
    ''' Extra label controls that are recolored together with Cls_Label. Elements are stored as
    ''' Object, so their ForeColor is reached by late binding.
    ''' </summary>
    Dim Cls_LabelCtrl As System.Collections.ArrayList = Nothing '' 関連するラベルコントロール（オプション） 
    Dim Cls_ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel = Nothing '' ステータスバーに表示するためのラベル（オプション） 
    Dim Cls_ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel = Nothing '' ステータスバーに表示するためのラベル（オプション） 
    Dim Cls_Object As Object = Nothing '' 任意のオブジェクト（非表示） 
    Dim Cls_CheckObject As Object = Nothing '' チェック用オブジェクト（非表示） 
    Dim Cls_InputCheckObject As Object = Nothing '' 入力チェック用オブジェクト（非表示） 
    Dim StrCls_CustomMsg As String '' ユーザー表示メッセージ 
    Dim StrCls_CustomMsg2 As String '' ユーザー表示メッセージ 
    ''' <summary>
    ''' Read on every PreviewKeyDown and set through GetCursorKeyEvents, so it can be toggled at any
    ''' time.
    ''' </summary>
    Dim BlnCls_PreviewKeyDown_IsCursorKey As Boolean = False '' PreviewKeyDownイベント制御用フラグ（カーソル） 
    Dim BlnCls_BackColorChange As Boolean = False '' フォーカス変更時にコントロール色を変更するか 
    ''' <summary>
    ''' RGB puts red in the low byte, the same order FromOle reads, so this yields red 255, green
    ''' 255, blue 128.
    ''' </summary>
    Dim Cls_GotFocusColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 128)) '' フォーカスを得たときの背景色 
    Dim Cls_CheckBoxForColor As System.Drawing.Color = System.Drawing.Color.Black  '' CheckBoxの色	
    ''' <summary>
    ''' Overwritten with the box's own BackColor on the first SetCheckBox, so losing focus restores
    ''' the original background unless LostFocusColor is set afterwards.
    ''' </summary>
    Dim Cls_LostFocusColor As System.Drawing.Color = System.Drawing.Color.White '' フォーカスが外れたときの背景色 
    Dim BlnCls_LabelColorChange As Boolean = False  '' ラベルの色を変更するか	
    Dim Cls_GotFocus_LabelColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)) ''フォーカスを得たときのラベルの色	
    Dim Cls_LostFocus_LabelColor As System.Drawing.Color = System.Drawing.Color.Black '' フォーカスが外れたときのラベルの色	
    ''' <summary>
    ''' When False the Paint handler draws nothing, whatever the two border styles are.
    ''' </summary>
    Dim BlnCls_PaintBorder As Boolean = False
    Dim IntCls_GotFocusBorderStyle As NSD_CheckBox_BorderStyle = NSD_CheckBox_BorderStyle.Solid '' フォーカスを得た時の枠線の形状
    Dim IntCls_LostFocusBorderStyle As NSD_CheckBox_BorderStyle = NSD_CheckBox_BorderStyle.None  '' フォーカスを失った時の枠線の形状
    Dim Cls_BorderColor As System.Drawing.Color = System.Drawing.Color.Black '' 枠線の色
    Dim SngCls_BorderWidth As Single = 1.0F  '' 枠線の幅
    ''' <summary>
    ''' Written only by the GotFocus and LostFocus handlers and read by Paint to choose between the
    ''' two border styles. It starts False, so a box that already has focus when attached uses the
    ''' lost-focus style until it next gains focus.
    ''' </summary>
    Dim BlnCls_FocusOn As Boolean = False  ''フォーカス検知
    ''' <summary>
    ''' Each instance owns one ToolTip. CustomMsg registers its text on it, and Dispose releases it.
    ''' </summary>
    Dim Cls_ToolTip As ToolTip = New ToolTip() ''ツールチップ

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Shared signature for the re-raised events. Subscribers receive this wrapper as sender, not
    ''' the CheckBox, and reach the control through SetCheckBox.
    ''' </summary>
    Public Delegate Sub CheckBoxCheckedChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub CheckBoxGotFocusEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub CheckBoxLostFocusEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub CheckBoxValidatedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' GotFocus発生時に発生するイベントです
    ''' </summary>
    Public Event Event_CheckBoxGotFocus As CheckBoxGotFocusEventHandler
    ''' <summary>
    ''' チェック状態が変更になった時に発生するイベントです
    ''' </summary>
    Public Event Event_CheckBoxCheckedChanged As CheckBoxCheckedChangedEventHandler
    ''' <summary>
    ''' ボタン押下運転前
    ''' </summary>
    Public Event Event_CheckBoxValidated As CheckBoxValidatedEventHandler
    ''' <summary>
    ''' LostFocus発生時に発生するイベントです
    ''' </summary>
    Public Event Event_CheckBoxLostFocus As CheckBoxLostFocusEventHandler

    ''' <summary>
    ''' (CheckBoxコントロールのゲットフォーカスイベント)
    ''' </summary>
    ''' <param name="sender">イベントが発生したオブジェクト</param>
    ''' <param name="e">イベントに関連付けられているデータ</param>
    Private Sub CheckBox_GotFocus(sender As Object, e As EventArgs)
        ' Any exception here, including one thrown by a subscriber of Event_CheckBoxGotFocus, is
        ' swallowed, and the steps after the failing one are skipped.
        Try
            ''フォーカスがあることを知らせる
            BlnCls_FocusOn = True

            ''フォーカスを得たときの背景色
            If Me.BackColorChange = True Then
                ' sender is the box hooked by SetCheckBox, so the cast matches the control whose
                ' background changes.
                CType(sender, System.Windows.Forms.CheckBox).BackColor = Cls_GotFocusColor
            End If
            ''フォーカスを得たときのラベル色
            If BlnCls_LabelColorChange = True Then
                If Cls_Label IsNot Nothing Then
                    Cls_Label.ForeColor = Cls_GotFocus_LabelColor
                End If
                If Cls_LabelCtrl IsNot Nothing Then
                    For intVal_Loop As Integer = 0 To Cls_LabelCtrl.Count - 1
                        ' ForeColor is resolved at run time. An element without that member
                        ' throws, which skips the remaining labels, the status text and the event.
                        Cls_LabelCtrl(intVal_Loop).ForeColor = Cls_GotFocus_LabelColor
                    Next
                End If
            End If

            ''ステータスバーにメッセージをセットする
            If Cls_ToolStripStatusLabel IsNot Nothing Then
                ' The status text is replaced on every focus gain and is not restored when focus
                ' leaves.
                Cls_ToolStripStatusLabel.Text = Me.CustomMsg
            End If
            If Cls_ToolStripStatusLabel2 IsNot Nothing Then
                Cls_ToolStripStatusLabel2.Text = Me.CustomMsg2
            End If

            ' Raised last, so subscribers see the focused colors and status text already applied.
            RaiseEvent Event_CheckBoxGotFocus(Me, e) 'イベントを発生させる
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' (CheckBoxのPreviewKeyDownイベント)
    ''' </summary>
    ''' <param name="sender">イベントが発生したオブジェクト</param>
    ''' <param name="e">イベントに関連付けられているデータ</param>
    Private Sub CheckBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            If BlnCls_PreviewKeyDown_IsCursorKey = True Then
                Select Case e.KeyCode
                    ' Marking arrow keys as input keys makes Windows Forms deliver them to the
                    ' box's KeyDown instead of using them to move focus between controls.
                    Case Windows.Forms.Keys.Up, Windows.Forms.Keys.Down, Windows.Forms.Keys.Left, Windows.Forms.Keys.Right
                        ''カーソルキーであればキーイベントが発生するようにする
                        e.IsInputKey = True
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' (CheckBoxコントロールのPaintイベント)
    ''' </summary>
    ''' <param name="sender">イベントが発生したオブジェクト</param>
    ''' <param name="e">イベントに関連付けられているデータ</param>
    Private Sub CheckBox_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        Try
            ' Drawing needs both this flag and a style other than None.
            If BlnCls_PaintBorder = True Then
                Dim intCls_BorderStyle As NSD_CheckBox_BorderStyle
                ''フォーカスが存在する場合とそうでない場合の枠線の形状
                If BlnCls_FocusOn = True Then
                    intCls_BorderStyle = IntCls_GotFocusBorderStyle
                Else
                    intCls_BorderStyle = IntCls_LostFocusBorderStyle
                End If
                ''None指定でない場合、枠を描画する
                If intCls_BorderStyle <> NSD_CheckBox_BorderStyle.None Then
                    ''Penオブジェクトを作成し、DashStyleを設定する
                    Using pn As New System.Drawing.Pen(Cls_BorderColor, SngCls_BorderWidth)
                        ' For example, Dot (3) becomes DashStyle value 2, which is DashStyle.Dot.
                        pn.DashStyle = ConvertToDashStyle(intCls_BorderStyle)
                        ''CheckBoxのサイズを取得する
                        Dim rc As System.Drawing.Rectangle = Me.Cls_CheckBox.ClientRectangle
                        '少し小さくして、境界線が欠けないようにする
                        rc.X += (rc.X + Convert.ToInt32(Math.Floor(SngCls_BorderWidth / 2)))
                        rc.Y += (rc.Y + Convert.ToInt32(Math.Floor(SngCls_BorderWidth / 2)))
                        ' Width is Integer and BorderWidth is Single, so the result is converted
                        ' back to Integer on assignment. For example, 100 - 2.5 = 97.5, which
                        ' rounds to even and gives 98.
                        rc.Width -= SngCls_BorderWidth
                        rc.Height -= SngCls_BorderWidth
                        '長方形を描く
                        e.Graphics.DrawRectangle(pn, rc)
                    End Using
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>DashStyleに変換する</summary>
    ''' <param name="style">変換するDashStyle</param>
    ''' <returns>変換されたDashStyle</returns>
    Private Function ConvertToDashStyle(ByVal style As NSD_CheckBox_BorderStyle) As System.Drawing.Drawing2D.DashStyle
        ' Each member other than None is one above the DashStyle member of the same name: Solid 1
        ' to 0, Dash 2 to 1, Dot 3 to 2, DashDot 4 to 3, DashDotDot 5 to 4. None would give -1,
        ' but the Paint handler never passes it here.
        Return CType(style - 1, System.Drawing.Drawing2D.DashStyle)
    End Function

    ''' <summary>
    ''' ボタン押下前運転
    ''' </summary>
    ''' <param name="sender">イベントが発生したオブジェクト</param>
    ''' <param name="e">イベントに関連付けられているデータ</param>
    Private Sub CheckBox_Validated(sender As Object, e As EventArgs)
        Try
            ' Forwarded after the control's own validation has succeeded. An exception from a
            ' subscriber is swallowed.
            RaiseEvent Event_CheckBoxValidated(Me, e) 'イベントを発生させる
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' (CheckBoxコントロールのLostFocusイベント)
    ''' </summary>
    ''' <param name="sender">イベントが発生したオブジェクト</param>
    ''' <param name="e">イベントに関連付けられているデータ</param>
    Private Sub CheckBox_LostFocus(sender As Object, e As EventArgs)
        Try
            'フォーカスが失われた
            BlnCls_FocusOn = False
            ''フォーカスが外れたときの背景色
            If Me.BackColorChange = True Then
                ' Restores LostFocusColor, which by default is the background captured when the
                ' box was first attached.
                CType(sender, System.Windows.Forms.CheckBox).BackColor = Cls_LostFocusColor
            End If

            If Me.BlnCls_LabelColorChange = True AndAlso Cls_Label IsNot Nothing Then
                Cls_Label.ForeColor = Cls_LostFocus_LabelColor
            End If
            If Me.BlnCls_LabelColorChange = True AndAlso Cls_LabelCtrl IsNot Nothing Then
                For intVal_Loop As Integer = 0 To Cls_LabelCtrl.Count - 1
                    ' Same late-binding rule as in GotFocus: an element without ForeColor stops
                    ' the loop and skips the event.
                    Cls_LabelCtrl(intVal_Loop).ForeColor = Cls_LostFocus_LabelColor
                Next
            End If

            ' Raised after the restore colors are applied.
            RaiseEvent Event_CheckBoxLostFocus(Me, e) 'イベントを発生させる
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' CheckBoxの状態変更イベント
    ''' </summary>
    ''' <param name="sender">イベントが発生したオブジェクト</param>
    ''' <param name="e">イベントに関連付けられているデータ</param>
    Private Sub CheckBox_CheckedChanged(sender As Object, e As EventArgs)
        Try
            ' The event carries only the original EventArgs. Subscribers read the new state
            ' through SetCheckBox.Checked.
            RaiseEvent Event_CheckBoxCheckedChanged(Me, e) 'イベントを発生させる
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 一定各のコントロールをListに加える
    ''' </summary>
    ''' <param name="Ref_Ctrl">Control</param>
    ''' <returns>[True:正常 / False:異常]</returns>
    Public Function AddLabelCtrl(ByRef Ref_Ctrl As Control) As Boolean
        ' Stays False only when creating the list or adding to it throws, for example on a
        ' fixed-size list supplied through LabelCtrlList.
        Dim blnRtn As Boolean = False
        Try
            ' Created lazily, so the first call works even if LabelCtrlList was never set.
            If Cls_LabelCtrl Is Nothing Then
                Cls_LabelCtrl = New System.Collections.ArrayList
            End If

            ' Duplicates are not checked. A label added twice is simply recolored twice.
            Cls_LabelCtrl.Add(Ref_Ctrl)

            blnRtn = True
        Catch ex As Exception
        End Try
        Return blnRtn
    End Function

#Region "フォーカスの枠線を表現するための情報を取得する"

    ''' <summary>
    ''' フォーカスの枠線を表現するのに必要な情報を取得する
    ''' </summary>
    Public Enum NSD_CheckBox_BorderStyle
        ''' <summary>
        ''' None is 0 so Paint can skip drawing. The other values are chosen so that subtracting one
        ''' gives the matching DashStyle.
        ''' </summary>
        None = 0
        Dash = 2
        DashDot = 4
        DashDotDot = 5
        Dot = 3
        Solid = 1
    End Enum

#End Region

#Region "プロパティ定義"

    ''' <summary>
    ''' NSDCheckBoxのStructureに操作対象のCheckBoxを設定する
    ''' </summary>
    ''' <value>対象のChcekBoxコントロールを指定</value>
    Public Property SetCheckBox As System.Windows.Forms.CheckBox
        Set(ByVal value As System.Windows.Forms.CheckBox)
            ''フォーカスが外れたときの背景色
            If Cls_CheckBox Is Nothing Then
                ' Only the first box's background is captured. Later reassignments keep the color
                ' already stored.
                Me.LostFocusColor = value.BackColor
            End If
            ''イベントを発生させる
            If Cls_CheckBox IsNot Nothing Then
                RemoveHandler Cls_CheckBox.GotFocus, AddressOf CheckBox_GotFocus
                RemoveHandler Cls_CheckBox.Validated, AddressOf CheckBox_Validated
                RemoveHandler Cls_CheckBox.LostFocus, AddressOf CheckBox_LostFocus
                RemoveHandler Cls_CheckBox.PreviewKeyDown, AddressOf CheckBox_PreviewKeyDown
                RemoveHandler Cls_CheckBox.Paint, AddressOf CheckBox_Paint
                RemoveHandler Cls_CheckBox.CheckedChanged, AddressOf CheckBox_CheckedChanged
            End If
            ' Precondition: value must not be Nothing, because the first assignment reads
            ' value.BackColor and every assignment adds handlers to value.
            Cls_CheckBox = value
            ' Handlers on a previously assigned box are detached above before the new ones are
            ' added, so each event fires once.
            AddHandler Cls_CheckBox.GotFocus, AddressOf CheckBox_GotFocus
            AddHandler Cls_CheckBox.Validated, AddressOf CheckBox_Validated
            AddHandler Cls_CheckBox.LostFocus, AddressOf CheckBox_LostFocus
            AddHandler Cls_CheckBox.PreviewKeyDown, AddressOf CheckBox_PreviewKeyDown
            AddHandler Cls_CheckBox.Paint, AddressOf CheckBox_Paint
            AddHandler Cls_CheckBox.CheckedChanged, AddressOf CheckBox_CheckedChanged
        End Set
        Get
            Return Cls_CheckBox
        End Get
    End Property

    ''' <summary>
    ''' 対象のラベルコントロールを指定
    ''' </summary>
    ''' <value>NSDCheckBoxに関連するLabelコントロールを設定する</value>
    Public Property SetLabel As System.Windows.Forms.Label
        Set(ByVal value As System.Windows.Forms.Label)
            Cls_Label = value
        End Set
        Get
            Return Cls_Label
        End Get
    End Property

    ''' <summary>
    ''' NSDCheckBoxに関連するLabelコントロールを設定する
    ''' </summary>
    ''' <value>Control</value>
    Default Public Property LabelCtrl(ByVal IntVal_Index As Integer) As Control
        Set(ByVal value As Control)
            ' An index past the end is ignored rather than appended. Grow the list with
            ' AddLabelCtrl or LabelCtrlList.
            If Cls_LabelCtrl IsNot Nothing AndAlso IntVal_Index <= (Cls_LabelCtrl.Count - 1) Then
                Cls_LabelCtrl(IntVal_Index) = Nothing
                Cls_LabelCtrl(IntVal_Index) = value
            End If
        End Set
        Get
            ' An index past the end, or a list that was never created, returns Nothing instead of
            ' throwing.
            If Cls_LabelCtrl IsNot Nothing AndAlso IntVal_Index <= (Cls_LabelCtrl.Count - 1) Then
                Return CType(Cls_LabelCtrl(IntVal_Index), Control)
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' 関連するLabelコントロール（LabelCtrl の別名）
    ''' </summary>
    Public ReadOnly Property Label(ByVal IntVal_Index As Integer) As Control
        Get
            ' Shares the default property's bounds rule, so an index past the end gives Nothing.
            Return LabelCtrl(IntVal_Index)
        End Get
    End Property

    ''' <summary>
    ''' 関連するLabelコントロール（LabelCtrl の別名）
    ''' </summary>
    Public ReadOnly Property Item(ByVal IntVal_Index As Integer) As Control
        Get
            ' Same bounds rule as the default property.
            Return LabelCtrl(IntVal_Index)
        End Get
    End Property

    ''' <summary>
    ''' NSDCheckBoxに関連するLabelコントロールを設定する
    ''' </summary>
    ''' <value>Arraylist</value>
    Public Property LabelCtrlList As System.Collections.ArrayList
        Set(ByVal value As System.Collections.ArrayList)
            ' Stores the caller's list itself, so later changes to it are seen by the focus
            ' handlers, and Dispose sets its elements to Nothing.
            Cls_LabelCtrl = value
        End Set
        Get
            Return Cls_LabelCtrl
        End Get
    End Property

    ''' <summary>
    ''' ステータスラベルコントロールを設定する
    ''' </summary>
    ''' <value></value>
    Public Property SetToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
        Set(ByVal value As System.Windows.Forms.ToolStripStatusLabel)
            ' Receives CustomMsg each time the box gains focus.
            Cls_ToolStripStatusLabel = value
        End Set
        Get
            Return Cls_ToolStripStatusLabel
        End Get
    End Property
    ''' <summary>
    ''' ステータスラベルコントロールを設定する
    ''' </summary>
    ''' <value></value>
    Public Property SetToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
        Set(ByVal value As System.Windows.Forms.ToolStripStatusLabel)
            ' Receives CustomMsg2 each time the box gains focus.
            Cls_ToolStripStatusLabel2 = value
        End Set
        Get
            Return Cls_ToolStripStatusLabel2
        End Get
    End Property

    ''' <summary>
    ''' Object
    ''' </summary>
    ''' <value></value>
    Public Property SetObject As Object
        Set(ByVal value As Object)
            ' Held only for the caller and released by Dispose. No handler here reads it.
            Cls_Object = value
        End Set
        Get
            Return Cls_Object
        End Get
    End Property

    ''' <summary>
    ''' 名前が入ったもの
    ''' </summary>
    ''' <value>Object Name</value>
    Public Property SetCheckObject As Object
        Set(ByVal value As Object)
            Cls_CheckObject = value
        End Set
        Get
            Return Cls_CheckObject
        End Get
    End Property
    ''' <summary>
    ''' Object Name
    ''' </summary>
    ''' <value>Object</value>
    Public Property SetInputCheckObject As Object
        Set(ByVal value As Object)
            Cls_InputCheckObject = value
        End Set
        Get
            Return Cls_InputCheckObject
        End Get
    End Property

    ''' <summary>
    ''' メッセージ表示用
    ''' </summary>
    ''' <value>メッセージ表示用</value>
    Public Property CustomMsg As String
        Get
            Return StrCls_CustomMsg
        End Get
        Set(ByVal value As String)
            ' Stored first, so the status bar uses the new text even when no tooltip is
            ' registered.
            StrCls_CustomMsg = value

            ''表示メッセージ
            If Not String.IsNullOrEmpty(Me.CustomMsg) AndAlso Cls_CheckBox IsNot Nothing AndAlso Cls_ToolTip IsNot Nothing Then
                ' Runs only when a box is already attached and the tooltip has not been disposed.
                ' A Nothing or empty message leaves any earlier tooltip text in place.
                Call Cls_ToolTip.SetToolTip(Cls_CheckBox, Me.CustomMsg) '表示メッセージ
            End If
        End Set
    End Property

    ''' <summary>表示用メッセージ</summary>
    ''' <value>表示用メッセージ</value>
    Public Property CustomMsg2 As String
        Set(ByVal value As String)
            ' Shown only in the second status label on focus, with no tooltip.
            StrCls_CustomMsg2 = value
        End Set
        Get
            Return StrCls_CustomMsg2
        End Get
    End Property

    ''' <summary>
    ''' フォーカス時のコントロールの背景色を制御
    ''' </summary>
    ''' <value>[True:フォーカスが起きる時コントロール背景色変更 / False:変更しない]</value>
    Public Property BackColorChange As Boolean
        Get
            Return BlnCls_BackColorChange
        End Get
        Set(ByVal value As Boolean)
            ' Read by both focus handlers at event time, so a change takes effect on the next
            ' focus change.
            BlnCls_BackColorChange = value
        End Set
    End Property

    ''' <summary>
    ''' フォーカス獲得色
    ''' </summary>
    ''' <value>Color</value>
    Public Property GotFocusColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Cls_GotFocusColor = value
        End Set
        Get
            Return Cls_GotFocusColor
        End Get
    End Property

    ''' <summary>
    ''' CheckBoxの色
    ''' </summary>
    ''' <value>取得した色情報</value>
    Public Property CheckBoxForColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Cls_CheckBoxForColor = value
        End Set
        Get
            Return Cls_CheckBoxForColor
        End Get
    End Property


    ''' <summary>
    ''' LostFocus時のコントロールの背景色を制御
    ''' </summary>
    ''' <value></value>
    Public Property LostFocusColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            ' Setting this after SetCheckBox replaces the background captured from the box.
            Cls_LostFocusColor = value
        End Set
        Get
            Return Cls_LostFocusColor
        End Get
    End Property

    ''' <summary>
    ''' フォーカス時のラベルの色を制御
    ''' </summary>
    ''' <value></value>
    Public Property LabelColorChange As Boolean
        Get
            Return BlnCls_LabelColorChange
        End Get
        Set(ByVal value As Boolean)
            ' Governs both Cls_Label and every entry of the label list.
            BlnCls_LabelColorChange = value
        End Set
    End Property

    ''' <summary>
    ''' フォーカス時のラベル色
    ''' </summary>
    ''' <value>ラベル色選択</value>
    Public Property GotFocus_LabelColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Cls_GotFocus_LabelColor = value
        End Set
        Get
            Return Cls_GotFocus_LabelColor
        End Get
    End Property


    ''' <summary>
    ''' フォーカスが離れた時のラベル色
    ''' </summary>
    ''' <value>ラベル色選択</value>
    Public Property LostFocus_LabelColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Cls_LostFocus_LabelColor = value
        End Set
        Get
            Return Cls_LostFocus_LabelColor
        End Get
    End Property

    ''' <summary>
    ''' フォーカスが無い場合でも枠線を表示するかどうか
    ''' </summary>
    ''' <value>フォーカスが無い場合でも枠線を表示するかどうかを指定する　[True:ボーダーを表示する / False:ボーダーを表示しない]</value>
    Public Property PaintBorder As Boolean
        Get
            Return BlnCls_PaintBorder
        End Get
        Set(ByVal value As Boolean)
            BlnCls_PaintBorder = value
            ' Invalidate only queues a repaint. The Paint handler redraws with the new settings on
            ' the next paint cycle.
            If BlnCls_PaintBorder = True AndAlso Cls_CheckBox IsNot Nothing Then
                Cls_CheckBox.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' GotFocusした場合の枠線の形状
    ''' </summary>
    ''' <value></value>
    Public Property GotFocusBorderStyle As NSD_CheckBox_BorderStyle
        Get
            Return IntCls_GotFocusBorderStyle
        End Get
        Set(ByVal value As NSD_CheckBox_BorderStyle)
            IntCls_GotFocusBorderStyle = value

            ' Same repaint rule as PaintBorder, applied when border painting is on and a box is
            ' attached.
            If BlnCls_PaintBorder = True AndAlso Cls_CheckBox IsNot Nothing Then
                Cls_CheckBox.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' フォーカスを失った場合の枠線の形状
    ''' </summary>
    ''' <value></value>
    Public Property LostFocusBorderStyle As NSD_CheckBox_BorderStyle
        Get
            Return IntCls_LostFocusBorderStyle
        End Get
        Set(ByVal value As NSD_CheckBox_BorderStyle)
            IntCls_LostFocusBorderStyle = value

            ' Same repaint rule as PaintBorder.
            If BlnCls_PaintBorder = True AndAlso Cls_CheckBox IsNot Nothing Then
                Cls_CheckBox.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' 枠線の色
    ''' </summary>
    ''' <value>Color</value>
    Public Property BorderColor As System.Drawing.Color
        Get
            Return Cls_BorderColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Cls_BorderColor = value
            If BlnCls_PaintBorder = True AndAlso Cls_CheckBox IsNot Nothing Then
                ' Same repaint rule as PaintBorder.
                Cls_CheckBox.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' 枠線の幅
    ''' </summary>
    ''' <value></value>
    Public Property BorderWidth As Single
        Get
            Return SngCls_BorderWidth
        End Get
        Set(ByVal value As Single)
            SngCls_BorderWidth = value
            ' The width also shrinks the drawn rectangle, as traced in the Paint handler.
            If BlnCls_PaintBorder = True AndAlso Cls_CheckBox IsNot Nothing Then
                Cls_CheckBox.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' カーソルキーのキーダウンイベントを取得するか
    ''' </summary>
    Public Property GetCursorKeyEvents As Boolean
        Get
            Return BlnCls_PreviewKeyDown_IsCursorKey
        End Get
        Set(ByVal value As Boolean)
            BlnCls_PreviewKeyDown_IsCursorKey = value
        End Set
    End Property

#End Region

#Region "NSDCheckBox構造体をオブジェクトとして解放する"

    ''' <summary>
    ''' A second call finds every field Nothing and does nothing further.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Try
            ''ツールチップを解放
            If Cls_ToolTip IsNot Nothing Then
                ' After this, the CustomMsg setter no longer registers tooltips.
                Cls_ToolTip.Dispose()
                Cls_ToolTip = Nothing
            End If
            If Cls_Label IsNot Nothing Then
                Cls_Label = Nothing
            End If
            If Cls_LabelCtrl IsNot Nothing Then
                ' Works on the list object itself, so a list passed in through LabelCtrlList is
                ' left holding Nothing in each slot.
                For intVal_Loop As Integer = 0 To Cls_LabelCtrl.Count - 1
                    Cls_LabelCtrl(intVal_Loop) = Nothing
                Next
                Cls_LabelCtrl = Nothing
            End If
            If Cls_ToolStripStatusLabel IsNot Nothing Then
                Cls_ToolStripStatusLabel = Nothing
            End If
            If Cls_ToolStripStatusLabel2 IsNot Nothing Then
                Cls_ToolStripStatusLabel2 = Nothing
            End If
            If Cls_Object IsNot Nothing Then
                Cls_Object = Nothing
            End If
            If Cls_CheckObject IsNot Nothing Then
                Cls_CheckObject = Nothing
            End If
            If Cls_InputCheckObject IsNot Nothing Then
                Cls_InputCheckObject = Nothing
            End If
            If Cls_CheckBox IsNot Nothing Then
                ' Detaching stops the box from calling back into this wrapper. Errors here are
                ' swallowed so that the reference is still dropped.
                Try
                    RemoveHandler Cls_CheckBox.GotFocus, AddressOf CheckBox_GotFocus
                    RemoveHandler Cls_CheckBox.Validated, AddressOf CheckBox_Validated
                    RemoveHandler Cls_CheckBox.LostFocus, AddressOf CheckBox_LostFocus
                    RemoveHandler Cls_CheckBox.PreviewKeyDown, AddressOf CheckBox_PreviewKeyDown
                    RemoveHandler Cls_CheckBox.Paint, AddressOf CheckBox_Paint
                    RemoveHandler Cls_CheckBox.CheckedChanged, AddressOf CheckBox_CheckedChanged
                Catch ex As Exception

                End Try
                Cls_CheckBox = Nothing
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
