''' <summary>
''' A modal form that hosts a calendar control above an OK/Cancel panel and closes with OK when the
''' calendar reports a double-click. The constructor, or Load if the calendar is still missing,
''' creates a default calendar. The Month_Calender setter can replace it, which unsubscribes and
''' disposes the previous one and subscribes the new one. Load adds the calendar to Controls and
''' sizes the form around it. FormClosed removes it again, and Disposed unsubscribes and disposes
''' whatever calendar is current.
''' </summary>
Public Class Dialog_Calender
    Private Cls_MonthCalendar As CYRIBEXCalendar.CYRIBEXMonthCalendar

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Property Month_Calender() As CYRIBEXCalendar.CYRIBEXMonthCalendar
        Get
            Return (Cls_MonthCalendar)
        End Get
        Set(ByVal Value As CYRIBEXCalendar.CYRIBEXMonthCalendar)
            ' Assigning the current calendar again skips this block, so it is neither disposed nor
            ' subscribed twice. Setting a new one disposes the default created by the constructor.
            If Not Value Is Cls_MonthCalendar Then
                If Not Cls_MonthCalendar Is Nothing Then
                    RemoveHandler Cls_MonthCalendar.Event_DoubleClick, AddressOf MonthCalendar_DoubleClick
                    Cls_MonthCalendar.Dispose()
                End If
                If Not Value Is Nothing Then
                    AddHandler Value.Event_DoubleClick, AddressOf MonthCalendar_DoubleClick
                End If
            End If
            Cls_MonthCalendar = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        If Cls_MonthCalendar Is Nothing Then
            Cls_MonthCalendar = New NSDCalendar.NSDMonthCalendar
            AddHandler Cls_MonthCalendar.Event_DoubleClick, AddressOf MonthCalendar_DoubleClick
        End If
    End Sub

    Private Sub Dialog_Calender_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        Try
            If Not Cls_MonthCalendar Is Nothing Then
                RemoveHandler Cls_MonthCalendar.Event_DoubleClick, AddressOf MonthCalendar_DoubleClick
                Cls_MonthCalendar.Dispose()
                Cls_MonthCalendar = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Dialog_Calender_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' A calendar passed in through Month_Calender was subscribed by its setter.
            If Cls_MonthCalendar Is Nothing Then
                Cls_MonthCalendar = New NSDCalendar.NSDMonthCalendar
                AddHandler Cls_MonthCalendar.Event_DoubleClick, AddressOf MonthCalendar_DoubleClick
            End If
            Me.Controls.Add(Cls_MonthCalendar)
            Dim My_Width As Integer = 0
            Dim My_Height As Integer = 0
            ' With the calendar width of 220, the form becomes 222 wide. The panel is placed 2
            ' pixels below the calendar, right-aligned to about its right edge, and the form
            ' height includes the panel plus a 1-pixel margin.
            With Cls_MonthCalendar
                .Location = New System.Drawing.Point(1, 0)
                .Width = 220
                .Height = 189
                .Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top
                My_Width = .Width + 2
                With TableLayoutPanel1
                    .Anchor = System.Windows.Forms.AnchorStyles.None
                    .Top = Cls_MonthCalendar.Height + 2
                    .Left = Cls_MonthCalendar.Width - (.Width + 1)
                    My_Height = .Top + .Height + 1
                End With
            End With
            Me.ClientSize = New System.Drawing.Size(My_Width, My_Height)
            With TableLayoutPanel1
                ' Re-aligns the panel to the bottom edge using the client height the form actually
                ' took, which may differ from the one requested.
                .Top = Me.ClientSize.Height - (.Height + 1)
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Dialog_Calender_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Removing the calendar keeps the form's disposal of its child controls from reaching
            ' it. The Disposed handler releases it instead.
            Me.Controls.Remove(Cls_MonthCalendar)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub MonthCalendar_DoubleClick(sender As Object, e As System.EventArgs)
        Try
            ' PerformClick runs OK_Button_Click, so a calendar double-click closes the dialog with
            ' DialogResult.OK.
            OK_Button.PerformClick()
        Catch ex As Exception
        End Try
    End Sub

End Class
