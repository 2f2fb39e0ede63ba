''' <summary>
''' A modal dialog that hosts a month calendar control with OK and Cancel buttons, where the buttons
''' set DialogResult and close the form and a double-click on the calendar acts like pressing OK.
''' The calendar is created in the constructor, or again in Load if it is Nothing at that point, and
''' callers can replace it through the property. Load adds it to Controls and lays out the form
''' around it, FormClosed takes it back out, and the Disposed handler or the property setter
''' disposes it.
''' </summary>
Public Class Dialog_Calender
    Private Cls_MonthCalendar As SyneLin.NSDCalendar.NSDMonthCalendar

#Region " イベント処理 "
#Region " Button押下処理 "
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region " MonthCalendar押下処理 "

#End Region
#End Region

#Region " 宣言プロパティー定義"
    ''' <summary>NSDMonthCalendarを取得します。</summary>
    Public Property Month_Calender() As SyneLin.NSDCalendar.NSDMonthCalendar
        Get
            Return Me.Cls_MonthCalendar
        End Get
        Set(ByVal value As SyneLin.NSDCalendar.NSDMonthCalendar)
            ' When the same instance is assigned again, the handler is not re-added, so the
            ' double-click is never wired twice.
            If Not (value Is Me.Cls_MonthCalendar) Then
                If Not (Me.Cls_MonthCalendar Is Nothing) Then
                    RemoveHandler Me.Cls_MonthCalendar.Event_DoubleClick, AddressOf Me.MonthCalendar_DoubleClick
                    ' Replacing the calendar disposes the previous one, so a caller must not keep
                    ' using an instance it has swapped out.
                    Me.Cls_MonthCalendar.Dispose()
                End If
                If Not (value Is Nothing) Then
                    AddHandler value.Event_DoubleClick, AddressOf Me.MonthCalendar_DoubleClick
                End If
            End If
            Me.Cls_MonthCalendar = value
        End Set
    End Property
#End Region

#Region " オーバーロードされたコンストラクタ "
    '''<summary>コンストラクタ</summary>
    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        If (Me.Cls_MonthCalendar Is Nothing) = True Then
            ' The form has no calendar until this point, so the handler is wired once here rather
            ' than through the property.
            Me.Cls_MonthCalendar = New SyneLin.NSDCalendar.NSDMonthCalendar
            AddHandler Me.Cls_MonthCalendar.Event_DoubleClick, AddressOf Me.MonthCalendar_DoubleClick
        End If
    End Sub
#End Region

#Region " Destructorの実装 "
    '''<summary>
    '''Destructorでは開放されていないオブジェクトを開放する。
    '''</summary>
    '''<param name="sender"></param>
    '''<param name="e"></param>
    Private Sub Dialog_Calender_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Try
            If Not (Me.Cls_MonthCalendar Is Nothing) Then
                '二重開放に満たる可能性がある...ため イベントを取りはずしておく...。
                RemoveHandler Me.Cls_MonthCalendar.Event_DoubleClick, AddressOf Me.MonthCalendar_DoubleClick

                Me.Cls_MonthCalendar.Dispose()
                Me.Cls_MonthCalendar = Nothing
            End If
        Catch ex As System.Exception
        End Try
    End Sub
#End Region

#Region " Private メソッド "
    Private Sub Dialog_Calender_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            ' A caller may set the property to Nothing between construction and Load, so a fresh
            ' calendar is built again here.
            If (Me.Cls_MonthCalendar Is Nothing) = True Then
                Me.Cls_MonthCalendar = New SyneLin.NSDCalendar.NSDMonthCalendar
                AddHandler Me.Cls_MonthCalendar.Event_DoubleClick, AddressOf Me.MonthCalendar_DoubleClick
            End If

            '処理速度アップの為...コントロールカレンダーをADDする...。
            Me.Controls.Add(Me.Cls_MonthCalendar)

            With Me.Cls_MonthCalendar
                Dim intWidth As Integer = 0 'フォームサイズの横幅
                Dim intHeight As Integer = 0 'フォームサイズの高さ

                .Location = New Point(1, 0)
                .Width = 220
                .Height = 189
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left
                'フォームの横幅
                intWidth = .Width + 2

                With Me.TableLayoutPanel1
                    .Anchor = AnchorStyles.None
                    .Top = Me.Cls_MonthCalendar.Height + 2
                    ' The button panel is right-aligned under the calendar, one pixel inside its
                    ' right edge.
                    .Left = Me.Cls_MonthCalendar.Width - (.Width + 1)
                    'フォームの高さ
                    intHeight = .Top + .Height + 1
                    ' The client width is 222 (calendar width 220 plus 2). With a panel 29 pixels
                    ' high, the panel top is 191 (calendar height 189 plus 2), so the client
                    ' height is 191 + 29 + 1 = 221.
                    Me.ClientSize = New System.Drawing.Size(intWidth, intHeight)

                    ' This re-anchors the panel to the client area's actual height, in case the
                    ' requested ClientSize was not applied exactly.
                    .Top = Me.ClientSize.Height - (.Height + 1)
                End With
            End With

        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removing the calendar here means it is no longer a child control when the form is disposed.
    ''' The Disposed handler then releases it explicitly.
    ''' </summary>
    Private Sub Dialog_Calender_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            '追加した分を取り除く...。
            Me.Controls.Remove(Me.Cls_MonthCalendar)
        Catch ex As System.Exception
        End Try
    End Sub

    Public Sub MonthCalendar_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' PerformClick goes through OK_Button_Click, so a double-click yields the same
            ' DialogResult.OK and close as the button.
            Me.OK_Button.PerformClick()
        Catch ex As System.Exception

        End Try
    End Sub
#End Region

End Class
