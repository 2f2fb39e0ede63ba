Imports System.Reflection
Imports Xunit
Imports SyneLin

''' <summary>
''' Drives the SyneLin controls and wrapper classes without a user. Each test builds real WinForms
''' controls, calls their protected handlers through Fire, and checks the result on the controls
''' themselves.
''' </summary>
Public Class SyneLinTests
    ' Protected Control handlers, called the way WinForms calls them on user input.
    Private Shared Sub Fire(ByVal ctrl As Control, ByVal name As String, ByVal e As EventArgs)
        Dim m As MethodInfo = Nothing
        Dim t As Type = ctrl.GetType()
        ' DeclaredOnly limits each GetMethod call to one level of the type chain. The loop
        ' therefore climbs from the runtime type through its base types and stops at the first
        ' level that declares the handler. A name found nowhere leaves m Nothing, and the Invoke
        ' below throws, failing the test.
        Do While m Is Nothing AndAlso t IsNot Nothing
            m = t.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            t = t.BaseType
        Loop
        ' The handler takes a single event-args argument, passed as a one-element array. Invoking
        ' a virtual method this way still runs the most derived override.
        m.Invoke(ctrl, New Object() {e})
    End Sub

    <Fact>
    Public Sub FormWithTheControlsLaysOutAndPaints()
        Using frm As New Form, grp As New NSDGroupBox, shp As New NSDShape, dgv As New NSDDataGridView, wa As New WaitAnime
            frm.ClientSize = New Size(400, 300)
            grp.Bounds = New Rectangle(10, 10, 380, 150)
            grp.Text = "得意先"
            grp.TextBackStyle = NSDGroupBox.NSDGroupBox_TextBackStyle.LeftUpperCorner
            shp.Bounds = New Rectangle(10, 40, 300, 5)
            shp.ShapeStyle = NSDShape.NSD_Shape_Style.Line
            shp.LineStartArrowStyle = NSDShape.NSD_Shape_Line_Arrow_Style.NONE
            ' The shape goes inside the group box, so only three controls are added to the form.
            ' The parent check below depends on this.
            grp.Controls.Add(shp)
            dgv.Bounds = New Rectangle(10, 170, 300, 100)
            dgv.Columns.Add("C1", "No")
            dgv.Rows.Add("1")
            wa.Bounds = New Rectangle(350, 260, 23, 22)
            wa.PaintStyle = WaitAnime.PAINT_STYLE.PIE
            wa.TimerStyle = WaitAnime.NSD_TIMER_STYLE.THREADING_TIMER
            frm.Controls.AddRange(New Control() {grp, dgv, wa})
            ' Show creates the window handles of the form and its children. DrawToBitmap and the
            ' handle check below need them.
            frm.Show()
            Using bmp As New Bitmap(400, 300)
                ' Painting the whole form runs the paint code of every custom control once, with
                ' the styles set above.
                frm.DrawToBitmap(bmp, New Rectangle(0, 0, 400, 300))
            End Using
            Assert.Equal(CYRIBEXGroupBox.CYRIBEXGroupBox_TextBackStyle.Style_Full_And_Border, grp.TextBackStyle)
            Assert.Equal(CYRIBEXShape.CYRIBEX_Shape_Style.Shape_Line, shp.ShapeStyle)
            Assert.Equal(WaitAnime.CYRIBEX_TIMER_STYLE.STYLE_Threading, wa.TimerStyle)
            Assert.Same(grp, shp.Parent)
            Assert.True(dgv.IsHandleCreated AndAlso grp.IsHandleCreated)
        End Using
    End Sub

    <Fact>
    Public Sub ListViewSortsOnColumnClick()
        Using frm As New Form, lv As New NSDListView
            lv.View = View.Details
            lv.Columns.Add("No", 60)
            For Each s As String In New String() {"10", "9", "100"}
                lv.Items.Add(s)
            Next
            frm.Controls.Add(lv)
            frm.Show()
            ' Integer mode is set before sorting is switched on, so even the first click compares
            ' numbers.
            lv.SetCompareMode(New NSDListView.NSDListViewItemComparer.ComparerMode() {NSDListView.NSDListViewItemComparer.ComparerMode.Integer})
            lv.ColumnClickSort = True
            ' The comparer starts on column 0 ascending, so the first click there sorts descending.
            Fire(lv, "OnColumnClick", New ColumnClickEventArgs(0))
            ' As integers the order is 9, 10, 100, so descending gives 100, 10, 9. A text
            ' comparison would have ordered them differently.
            Assert.Equal(New String() {"100", "10", "9"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
            ' A second click on the same column flips the direction to ascending.
            Fire(lv, "OnColumnClick", New ColumnClickEventArgs(0))
            Assert.Equal(New String() {"9", "10", "100"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub CalendarDoubleClickConfirmsTheDialog()
        ' Show, not ShowDialog, keeps the test running; the dialog still sets DialogResult when it
        ' is confirmed.
        Using dlg As New Dialog_Calender
            dlg.Show()
            Dim cal As NSDCalendar.NSDMonthCalendar = DirectCast(dlg.Month_Calender, NSDCalendar.NSDMonthCalendar)
            Dim down As New MouseEventArgs(MouseButtons.Left, 1, 20, 60, 0)
            Fire(cal, "OnMouseDown", down)
            ' The second left press at the same point, straight after the first, is what the test
            ' treats as the double-click that confirms the dialog.
            Fire(cal, "OnMouseDown", down)
            Assert.Equal(DialogResult.OK, dlg.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub TextBoxRestrictsAndFormatsPerInputKind()
        Using frm As New Form, txt As New TextBox
            frm.Controls.Add(txt)
            ' NSDTextBox is not a control itself. It attaches to an existing TextBox through
            ' SetTextBox, so the events are fired on txt and the wrapper reacts to them.
            Dim box As New NSDTextBox
            box.SetTextBox = txt
            box.InputString = NSDTextBox.INPUT_STRING.Number
            Dim letter As New KeyPressEventArgs("a"c), digit As New KeyPressEventArgs("5"c)
            Fire(txt, "OnKeyPress", letter)
            Fire(txt, "OnKeyPress", digit)
            ' Handled True means the letter was swallowed; the digit reaches the box.
            Assert.True(letter.Handled)
            Assert.False(digit.Handled)

            ' Money: commas on losing focus, taken off for editing.
            box.InputString = NSDTextBox.INPUT_STRING.Money_Null_Equal_Zero
            box.MoneySetKanma = True
            txt.Text = "1234567"
            ' Losing focus groups the digits in threes: 1234567 becomes 1,234,567.
            Fire(txt, "OnLostFocus", EventArgs.Empty)
            Assert.Equal("1,234,567", txt.Text)
            Fire(txt, "OnGotFocus", EventArgs.Empty)
            Assert.Equal("1234567", txt.Text)
            ' With the Null_Equal_Zero kind, an empty box is written back as 0 when it loses
            ' focus.
            txt.Text = ""
            Fire(txt, "OnLostFocus", EventArgs.Empty)
            Assert.Equal("0", txt.Text)

            ' Date: typed digits become yyyy/MM/dd.
            box.InputString = NSDTextBox.INPUT_STRING.DateNo
            box.LostFocusDataChange = True
            txt.Text = "20240105"
            ' Called directly instead of through the focus event; it converts only because
            ' LostFocusDataChange is set.
            box.SetText_LostFocus()
            Assert.Equal("2024/01/05", txt.Text)
            txt.Text = ""
            box.SetText_LostFocus()
            Assert.Equal(Date.Today.ToString("yyyy/MM/dd"), txt.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TextBoxRaisesItsEventsWithItselfAsSender()
        Using frm As New Form, txt As New TextBox, lbl As New Label, cmb As New ComboBox
            frm.Controls.AddRange(New Control() {txt, lbl, cmb})
            cmb.Items.AddRange(New Object() {"A", "B"})
            Dim box As New NSDTextBox
            box.SetTextBox = txt
            box.SetLabel = lbl
            box.LabelColorChange = True
            box.SetComboBox = cmb
            ' With a combo box attached, the listed digit keys select combo entries: D1 picks
            ' index 1, checked below.
            box.SelectKeyCodes = New Keys() {Keys.D0, Keys.D1}
            Dim seen As New List(Of String)
            ' The sender must be the wrapper, not the TextBox the event came from. Each handler
            ' records its event in order.
            AddHandler box.Event_TextGotFocus, Sub(s, e) seen.Add("got:" & (s Is box).ToString())
            ' The text changes between gaining and losing focus, so GotLostTextChange is expected
            ' True.
            AddHandler box.Event_TextLostFocus, Sub(s, e) seen.Add("lost:" & CType(s, CYRIBEXTextBox).GotLostTextChange.ToString())
            AddHandler box.Event_TextKeyDown, Sub(s, e) seen.Add("key:" & e.KeyCode.ToString())

            Fire(txt, "OnGotFocus", EventArgs.Empty)
            Assert.Equal(box.GotFocus_LabelColor, lbl.ForeColor)
            Fire(txt, "OnKeyDown", New KeyEventArgs(Keys.D1))
            txt.Text = "1"
            Fire(txt, "OnLostFocus", EventArgs.Empty)

            Assert.Equal(New String() {"got:True", "key:D1", "lost:True"}, seen.ToArray())
            Assert.Equal(1, cmb.SelectedIndex)
            Assert.Equal(Color.Black, lbl.ForeColor)
            ' The wrapper is not in the Using list, so it is disposed by hand.
            box.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub CheckBoxSetTwiceRaisesCheckedChangedOnce()
        Using chk As New CheckBox
            Dim box As New NSDCheckBox
            box.SetCheckBox = chk
            ' Assigning the same CheckBox twice must not hook it twice. One change of Checked then
            ' raises exactly one event.
            box.SetCheckBox = chk
            Dim count As Integer = 0
            AddHandler box.Event_CheckBoxCheckedChanged, Sub(s, e) count += 1
            chk.Checked = True
            Assert.Equal(1, count)
            box.Dispose()
        End Using
    End Sub
End Class
