''' <summary>
''' Wraps an existing WinForms Label to add a relayed click event, optional resizing to fit its text
''' plus padding, and an optional PictureBox behind it that is painted as a push button. A
''' constructor or SetLabel hooks the label's click and mouse events. Once the label sits on a form,
''' AddBackPictureBox creates the PictureBox, adds it to that form and moves the label inside it,
''' filling it. The label's mouse events track the pressed state and repaint the box, and its Paint
''' handler picks the button state. Each attached handler has its own flag, so Dispose_Label removes
''' only what was actually added.
''' </summary>
Public Class NSDLabel : Implements IDisposable

    Private ClsPrv_Label As Label = Nothing
    Private ClsPrv_BackPictureBox As PictureBox = Nothing
    ''' <summary>
    ''' True only when AddBackPictureBox created the PictureBox, and Dispose_Label disposes the box
    ''' only in that case.
    ''' </summary>
    Private BlnPrv_AddBackPictureBox As Boolean = False
    ''' <summary>
    ''' Stops AddBackPictureBox from running a second time once a form was found; Dispose_Label
    ''' resets it so a new box can be added.
    ''' </summary>
    Private BlnCls_AddButtonPicture As Boolean = False
    Private BlnPrv_AutoSizeWHChange As Boolean = False
    ''' <summary>
    ''' Copied from the label by the constructors and returned by AutoSize, while the resize code
    ''' reads and toggles the label's own AutoSize instead.
    ''' </summary>
    Private BlnPrv_AutoSize As Boolean = False
    ''' <summary>
    ''' Padding per side: the resize code adds it twice, once for each edge.
    ''' </summary>
    Private IntPrv_AutoSize_AddWidth As Integer = 0
    Private IntPrv_AutoSize_AddHeight As Integer = 0
    Private IntPrv_ClickKey As Keys = Keys.None

    ''' <summary>
    ''' One flag per handler, so AddHandler is never doubled and RemoveHandler runs only for
    ''' handlers that were attached.
    ''' </summary>
    Private BlnPrv_SetEvent_Label_TextChanged As Boolean = False
    Private BlnPrv_SetEvent_Label_MouseHover As Boolean = False
    Private BlnPrv_SetEvent_Label_MouseLeave As Boolean = False
    Private BlnPrv_SetEvent_Label_MouseDown As Boolean = False
    Private BlnPrv_SetEvent_Label_MouseUp As Boolean = False
    Private BlnPrv_SetEvent_Label_Click As Boolean = False
    ''' <summary>
    ''' True between the label's MouseDown and MouseUp; BackPictureBox_Paint reads it to draw the
    ''' Pressed state.
    ''' </summary>
    Private BlnPrv_Label_MouseDown As Boolean = False
    Private BlnPrv_SetEvent_BackPictureBox_Paint As Boolean = False
    ''' <summary>
    ''' Guards against reentry: the resize code assigns Text several times, and each assignment
    ''' raises TextChanged again.
    ''' </summary>
    Private BlnPrv_Lable_TextChanged As Boolean = False

    ''' <summary>
    ''' Raised from the label's Click with this wrapper, not the label, as sender.
    ''' </summary>
    Public Delegate Sub Delegate_Label_Click(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Event_Label_Click As Delegate_Label_Click

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Wires the label's events and records its AutoSize; TextChanged is not hooked here but only
    ''' through AutoSizeWHChange.
    ''' </summary>
    Public Sub New(ByVal ClsVal_Label As Label)
        Try
            ClsPrv_Label = ClsVal_Label
            SetLabelEvents()
            BlnPrv_AutoSize = ClsPrv_Label.AutoSize
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as the one-argument constructor, and also stores the per-side padding that the resize
    ''' code adds.
    ''' </summary>
    Public Sub New(ByVal ClsVal_Label As Label, ByVal IntVal_AddWidth As Integer, ByVal IntVal_AddHeight As Integer)
        Try
            ClsPrv_Label = ClsVal_Label
            SetLabelEvents()
            BlnPrv_AutoSize = ClsPrv_Label.AutoSize
            IntPrv_AutoSize_AddWidth = IntVal_AddWidth
            IntPrv_AutoSize_AddHeight = IntVal_AddHeight
            Dim ClsTmp_Form As Form = ClsVal_Label.FindForm
        Catch ex As Exception

        End Try
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Try
            Dispose_Label()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works on the PictureBox first, then the label. The label is still a child of the box at that
    ''' point, so disposing the box also disposes the label under WinForms rules.
    ''' </summary>
    Private Sub Dispose_Label()
        Dim ClsTmp_Parent As Control = Nothing
        Dim ClsTmp_Controls As Control.ControlCollection = Nothing

        Try
            If (ClsPrv_BackPictureBox IsNot Nothing) Then
                If (BlnPrv_SetEvent_BackPictureBox_Paint) Then
                    BlnPrv_SetEvent_BackPictureBox_Paint = False
                    RemoveHandler ClsPrv_BackPictureBox.Paint, AddressOf BackPictureBox_Paint
                End If
                If (BlnPrv_AddBackPictureBox) Then
                    ClsTmp_Parent = ClsPrv_BackPictureBox.Parent
                    If (ClsTmp_Parent IsNot Nothing) Then
                        ClsTmp_Controls = ClsTmp_Parent.Controls
                        ' Takes the box out of its parent's Controls before disposing it, so the
                        ' parent keeps no reference to a disposed control.
                        ClsTmp_Controls.Remove(ClsPrv_BackPictureBox)
                    End If
                    ClsPrv_BackPictureBox.Dispose()
                    ClsPrv_BackPictureBox = Nothing
                    BlnCls_AddButtonPicture = False
                End If
            End If

            If (ClsPrv_Label IsNot Nothing) Then
                If (BlnPrv_SetEvent_Label_TextChanged) Then
                    RemoveHandler ClsPrv_Label.TextChanged, AddressOf Label_TextChanged
                    BlnPrv_SetEvent_Label_TextChanged = False
                End If
                If (BlnPrv_SetEvent_Label_MouseHover) Then
                    RemoveHandler ClsPrv_Label.MouseHover, AddressOf Label_MouseHover
                    BlnPrv_SetEvent_Label_MouseHover = False
                End If
                If (BlnPrv_SetEvent_Label_MouseLeave) Then
                    RemoveHandler ClsPrv_Label.MouseLeave, AddressOf Label_MouseLeave
                    BlnPrv_SetEvent_Label_MouseLeave = False
                End If
                If (BlnPrv_SetEvent_Label_MouseDown) Then
                    RemoveHandler ClsPrv_Label.MouseDown, AddressOf Label_MouseDown
                    BlnPrv_SetEvent_Label_MouseDown = False
                End If
                If (BlnPrv_SetEvent_Label_MouseUp) Then
                    RemoveHandler ClsPrv_Label.MouseUp, AddressOf Label_MouseUp
                    BlnPrv_SetEvent_Label_MouseUp = False
                End If
                If (BlnPrv_SetEvent_Label_Click) Then
                    RemoveHandler ClsPrv_Label.Click, AddressOf Label_Click
                    BlnPrv_SetEvent_Label_Click = False
                End If
                ' Only the reference is dropped; the label itself stays wherever it is parented.
                ClsPrv_Label = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting this unhooks the previous label and disposes any owned PictureBox before wiring the
    ''' new label. TextChanged stays unhooked until AutoSizeWHChange is set to True again.
    ''' </summary>
    Public Property SetLabel() As Label
        Get
            Return ClsPrv_Label
        End Get
        Set(ByVal value As Label)
            Dispose_Label()
            ClsPrv_Label = value
            SetLabelEvents()
        End Set
    End Property

    ''' <summary>
    ''' Returns False when no label is set. The setter repaints the box so the Disabled or Normal
    ''' button state shows at once.
    ''' </summary>
    Public Property CtrlEnabled() As Boolean
        Get
            If (ClsPrv_Label IsNot Nothing) Then
                Return ClsPrv_Label.Enabled
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (ClsPrv_Label IsNot Nothing) Then
                ClsPrv_Label.Enabled = value
                If (ClsPrv_BackPictureBox IsNot Nothing) Then
                    ClsPrv_BackPictureBox.Refresh()
                End If
            End If
        End Set
    End Property

    Public Property ClickKey() As Keys
        Get
            Return IntPrv_ClickKey
        End Get
        Set(ByVal value As Keys)
            IntPrv_ClickKey = value
        End Set
    End Property

    ''' <summary>
    ''' Setting True attaches TextChanged once, which needs a label to be set because this setter
    ''' has no Try. Setting False leaves the handler attached, but the resize code then returns
    ''' without doing anything. No resize happens here; AutoSizeRefresh or the next text change
    ''' triggers it.
    ''' </summary>
    Public Property AutoSizeWHChange() As Boolean
        Get
            Return BlnPrv_AutoSizeWHChange
        End Get
        Set(ByVal value As Boolean)
            BlnPrv_AutoSizeWHChange = value

            If (BlnPrv_AutoSizeWHChange) Then
                If (Not BlnPrv_SetEvent_Label_TextChanged) Then
                    AddHandler ClsPrv_Label.TextChanged, AddressOf Label_TextChanged
                    BlnPrv_SetEvent_Label_TextChanged = True
                End If
            End If

        End Set
    End Property

    Public Property AutoSize() As Boolean
        Get
            Return BlnPrv_AutoSize
        End Get
        Set(ByVal value As Boolean)
            BlnPrv_AutoSize = value
        End Set
    End Property

    Public Property AutoSize_AddWidth() As Integer
        Get
            Return IntPrv_AutoSize_AddWidth
        End Get
        Set(ByVal value As Integer)
            IntPrv_AutoSize_AddWidth = value
        End Set
    End Property

    Public Property AutoSize_AddHeight() As Integer
        Get
            Return IntPrv_AutoSize_AddHeight
        End Get
        Set(ByVal value As Integer)
            IntPrv_AutoSize_AddHeight = value
        End Set
    End Property

    ''' <summary>
    ''' Prefers the PictureBox because, after AddBackPictureBox, the label fills it and the box is
    ''' the outer control that the layout sees.
    ''' </summary>
    Public Property Parent() As Control
        Get
            If (ClsPrv_BackPictureBox IsNot Nothing) Then
                Return ClsPrv_BackPictureBox.Parent
            ElseIf (ClsPrv_Label IsNot Nothing) Then
                Return ClsPrv_Label.Parent
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Control)
            If (ClsPrv_BackPictureBox IsNot Nothing) Then
                ClsPrv_BackPictureBox.Parent = value
            ElseIf (ClsPrv_Label IsNot Nothing) Then
                ClsPrv_Label.Parent = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like Parent, Top, Left, Width and Height go to the PictureBox when it exists, otherwise to
    ''' the label, and read as 0 when neither is set.
    ''' </summary>
    Public Property Top() As Integer
        Get
            If (ClsPrv_BackPictureBox IsNot Nothing) Then
                Return ClsPrv_BackPictureBox.Top
            ElseIf (ClsPrv_Label IsNot Nothing) Then
                Return ClsPrv_Label.Top
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            If (ClsPrv_BackPictureBox IsNot Nothing) Then
                ClsPrv_BackPictureBox.Top = value
            ElseIf (ClsPrv_Label IsNot Nothing) Then
                ClsPrv_Label.Top = value
            End If
        End Set
    End Property

    Public Property Left() As Integer
        Get
            If (ClsPrv_BackPictureBox IsNot Nothing) Then
                Return ClsPrv_BackPictureBox.Left
            ElseIf (ClsPrv_Label IsNot Nothing) Then
                Return ClsPrv_Label.Left
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            If (ClsPrv_BackPictureBox IsNot Nothing) Then
                ClsPrv_BackPictureBox.Left = value
            ElseIf (ClsPrv_Label IsNot Nothing) Then
                ClsPrv_Label.Left = value
            End If
        End Set
    End Property

    Public Property Width() As Integer
        Get
            If (ClsPrv_BackPictureBox IsNot Nothing) Then
                Return ClsPrv_BackPictureBox.Width
            ElseIf (ClsPrv_Label IsNot Nothing) Then
                Return ClsPrv_Label.Width
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            If (ClsPrv_BackPictureBox IsNot Nothing) Then
                ClsPrv_BackPictureBox.Width = value
            ElseIf (ClsPrv_Label IsNot Nothing) Then
                ClsPrv_Label.Width = value
            End If
        End Set
    End Property

    Public Property Height() As Integer
        Get
            If (ClsPrv_BackPictureBox IsNot Nothing) Then
                Return ClsPrv_BackPictureBox.Height
            ElseIf (ClsPrv_Label IsNot Nothing) Then
                Return ClsPrv_Label.Height
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            If (ClsPrv_BackPictureBox IsNot Nothing) Then
                ClsPrv_BackPictureBox.Height = value
            ElseIf (ClsPrv_Label IsNot Nothing) Then
                ClsPrv_Label.Height = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Attaches the click and four mouse handlers. The flags make repeated calls harmless, and with
    ''' no label the first AddHandler throws and is swallowed, leaving all flags False.
    ''' </summary>
    Private Sub SetLabelEvents()
        Try
            If (Not BlnPrv_SetEvent_Label_Click) Then
                AddHandler ClsPrv_Label.Click, AddressOf Label_Click
                BlnPrv_SetEvent_Label_Click = True
            End If
            If (Not BlnPrv_SetEvent_Label_MouseHover) Then
                AddHandler ClsPrv_Label.MouseHover, AddressOf Label_MouseHover
                BlnPrv_SetEvent_Label_MouseHover = True
            End If
            If (Not BlnPrv_SetEvent_Label_MouseLeave) Then
                AddHandler ClsPrv_Label.MouseLeave, AddressOf Label_MouseLeave
                BlnPrv_SetEvent_Label_MouseLeave = True
            End If
            If (Not BlnPrv_SetEvent_Label_MouseDown) Then
                AddHandler ClsPrv_Label.MouseDown, AddressOf Label_MouseDown
                BlnPrv_SetEvent_Label_MouseDown = True
            End If
            If (Not BlnPrv_SetEvent_Label_MouseUp) Then
                AddHandler ClsPrv_Label.MouseUp, AddressOf Label_MouseUp
                BlnPrv_SetEvent_Label_MouseUp = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Label_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Label_TextChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Label_TextChanged_Sub()
        Dim GrpStr_Spl As String() = Nothing
        Dim StrTmp_Spl As String = Nothing
        Dim IntTmp_Width As Integer = 0
        Dim IntTmp_Height As Integer = 0

        Try
            If (BlnPrv_AutoSizeWHChange) Then
                If (Not BlnPrv_Lable_TextChanged) Then
                    Try
                        BlnPrv_Lable_TextChanged = True
                        ' Switching AutoSize off and back on makes the label recompute its size
                        ' for the current text even if it was already auto-sizing.
                        If (ClsPrv_Label.AutoSize) Then
                            ClsPrv_Label.AutoSize = False
                        End If
                        ClsPrv_Label.AutoSize = True
                        ' With empty text these auto-sized measurements are kept as they are.
                        IntTmp_Width = ClsPrv_Label.Width
                        IntTmp_Height = ClsPrv_Label.Height

                        If (Not String.IsNullOrEmpty(ClsPrv_Label.Text)) Then
                            ' A copy of the full text, restored once the pieces have been
                            ' measured.
                            StrTmp_Spl = CStr(ClsPrv_Label.Text.Clone())
                            ' Each piece split at a line break is measured alone, and the
                            ' widest one sets the width.
                            GrpStr_Spl = ClsPrv_Label.Text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(Chr(10))
                            IntTmp_Width = 0
                            IntTmp_Height = 0
                            Dim StrTmp_Text As String = Nothing
                            For E As Integer = 0 To GrpStr_Spl.Length - 1
                                ClsPrv_Label.Text = GrpStr_Spl(E)
                                If (ClsPrv_Label.Width > IntTmp_Width) Then
                                    IntTmp_Width = ClsPrv_Label.Width
                                End If
                                If (Not String.IsNullOrEmpty(StrTmp_Text)) Then
                                    StrTmp_Text &= vbCrLf
                                End If
                                StrTmp_Text &= "0"
                            Next
                            ClsPrv_Label.Text = StrTmp_Text
                            IntTmp_Height = ClsPrv_Label.Height
                            ClsPrv_Label.Text = StrTmp_Spl
                        End If

                        ' For example, a measured width of 50 with AutoSize_AddWidth 4 gives 58.
                        IntTmp_Width += (IntPrv_AutoSize_AddWidth * 2)
                        IntTmp_Height += (IntPrv_AutoSize_AddHeight * 2)

                        ' AutoSize must go off before Width and Height are assigned, or the label
                        ' would resize itself back to its text.
                        ClsPrv_Label.AutoSize = False
                        ClsPrv_Label.Width = IntTmp_Width
                        ClsPrv_Label.Height = IntTmp_Height

                        ' The parent is repainted so that, when it is the PictureBox, the button
                        ' background is redrawn at the new size.
                        If (ClsPrv_Label.Parent IsNot Nothing) Then
                            ClsPrv_Label.Parent.Refresh()
                        End If


                    Catch ex As Exception

                    Finally
                        ' Cleared even when measuring throws, so later text changes can resize
                        ' again.
                        BlnPrv_Lable_TextChanged = False
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Label_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            RaiseEvent Event_Label_Click(Me, e)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hovering and leaving only trigger a repaint; the Paint handler itself tests the cursor
    ''' position to choose Hot or Normal.
    ''' </summary>
    Private Sub Label_MouseHover(ByVal sender As Object, ByVal e As EventArgs)
        Try
            BackPictureBoxRefresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Label_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        Try
            BackPictureBoxRefresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The flag is set before Refresh, which repaints at once, so the Paint handler already sees
    ''' the Pressed state.
    ''' </summary>
    Private Sub Label_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Try
            BlnPrv_Label_MouseDown = True
            BackPictureBoxRefresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Label_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Try
            BlnPrv_Label_MouseDown = False
            BackPictureBoxRefresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BackPictureBoxRefresh()
        Try
            If (ClsPrv_BackPictureBox IsNot Nothing) Then
                ClsPrv_BackPictureBox.Refresh()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decides the button state in this order: Disabled when the label is disabled, then Pressed
    ''' while the mouse is held down, then Hot when the cursor is over the box, otherwise Normal.
    ''' </summary>
    Private Sub BackPictureBox_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        Try
            If (ClsPrv_Label IsNot Nothing) Then
                Select Case ClsPrv_Label.Enabled
                    Case True
                        If (BlnPrv_Label_MouseDown) Then
                            ButtonRenderer.DrawButton(e.Graphics, CType(sender, Control).ClientRectangle, VisualStyles.PushButtonState.Pressed)
                            Exit Sub
                        Else
                            Dim BlnTmp_OverPictureBoxCoordinates As Boolean = False
                            ' The cursor's screen position is converted to the box's client
                            ' coordinates.
                            Dim ClsTmp_MousePosition As Point = System.Windows.Forms.Cursor.Position
                            Dim ClsTmp_PictureBox As PictureBox = CType(sender, PictureBox)
                            Dim ClsTmp_ClientCoordinates As Point = ClsTmp_PictureBox.PointToClient(ClsTmp_MousePosition)
                            ' The bounds check includes Width and Height, so on an 80-pixel-wide
                            ' box a client X of 80 still counts as over it.
                            If (ClsTmp_ClientCoordinates.X >= 0) AndAlso (ClsTmp_ClientCoordinates.X <= ClsTmp_PictureBox.Width) AndAlso (ClsTmp_ClientCoordinates.Y >= 0) AndAlso (ClsTmp_ClientCoordinates.Y <= ClsTmp_PictureBox.Height) Then
                                BlnTmp_OverPictureBoxCoordinates = True
                            End If
                            ClsTmp_PictureBox = Nothing
                            If (BlnTmp_OverPictureBoxCoordinates) Then
                                ButtonRenderer.DrawButton(e.Graphics, CType(sender, Control).ClientRectangle, VisualStyles.PushButtonState.Hot)
                                Exit Sub
                            End If
                            ButtonRenderer.DrawButton(e.Graphics, CType(sender, Control).ClientRectangle, VisualStyles.PushButtonState.Normal)
                        End If
                    Case Else
                        ButtonRenderer.DrawButton(e.Graphics, CType(sender, Control).ClientRectangle, VisualStyles.PushButtonState.Disabled)
                        Exit Sub
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the resize without a text change, for example after the padding changes. It still does
    ''' nothing unless AutoSizeWHChange is True.
    ''' </summary>
    Public Sub AutoSizeRefresh()
        Try
            Label_TextChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Passing 0 for a size keeps the PictureBox's default width or height. The box is added
    ''' straight to the form, not to the label's former container, and keeps its default location,
    ''' so callers place it through Top and Left, which now apply to it.
    ''' </summary>
    Public Sub AddBackPictureBox(Optional ByVal IntVal_Width As Integer = 0, Optional ByVal IntVal_Height As Integer = 0)
        Dim ClsTmp_Form As Form = Nothing

        Try
            ' The flag is set only once the label is on a form, so a call made before that can be
            ' repeated by later calls.
            If (Not BlnCls_AddButtonPicture) Then
                ' FindForm returns Nothing while the label is not yet on a form, and in that case
                ' nothing happens.
                ClsTmp_Form = ClsPrv_Label.FindForm()
                If (ClsTmp_Form IsNot Nothing) Then
                    BlnCls_AddButtonPicture = True
                    If (ClsPrv_BackPictureBox Is Nothing) Then
                        ClsPrv_BackPictureBox = New PictureBox
                        If (IntVal_Height <> 0) Then
                            ClsPrv_BackPictureBox.Height = IntVal_Height
                        End If
                        If (IntVal_Width <> 0) Then
                            ClsPrv_BackPictureBox.Width = IntVal_Width
                        End If
                        ' Marks the box as owned by this wrapper, so Dispose_Label removes and
                        ' disposes it.
                        BlnPrv_AddBackPictureBox = True
                        ClsTmp_Form.Controls.Add(ClsPrv_BackPictureBox)
                        ' Moving the label into the box and docking it to fill the box lets the
                        ' label receive the mouse events that drive the button states painted
                        ' underneath.
                        ClsPrv_Label.Parent = ClsPrv_BackPictureBox
                        ClsPrv_Label.Dock = DockStyle.Fill

                        If (Not BlnPrv_SetEvent_BackPictureBox_Paint) Then
                            BlnPrv_SetEvent_BackPictureBox_Paint = True
                            AddHandler ClsPrv_BackPictureBox.Paint, AddressOf BackPictureBox_Paint
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
