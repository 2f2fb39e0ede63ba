' Rescales a form and its child controls to one of four display sizes, and supplies small WinForms
' helpers for positioning, painting, redraw control and icon loading. NSD_ControlStateInfo first
' records each control's original bounds, anchor and font in a flat list whose entries point to
' their parent by index. SetStateStyle then resizes the form and passes each entry not yet handled
' to SetOneStateStyle, which always scales from those recorded originals, so repeated style
' switches never compound. NSD_ControlInfo's Begin/End methods must be called in pairs so that
' repainting is turned off and then back on. Most methods swallow exceptions and report failure
' only through a False or Nothing result.
Option Explicit On

Partial Public Class NSDClass
    Partial Public Class NSD_ControlStateInfo
        Implements IDisposable
        ''' <summary>
        ''' Starts at STATE_NORMAL, so a first SetStateStyle(STATE_NORMAL) returns False at once and
        ''' leaves the layout as it is.
        ''' </summary>
        Private IntCls_StateStyle As NSD_CONTROL_STATE_STYLE = NSD_CONTROL_STATE_STYLE.STATE_NORMAL '現在の状態
        ''' <summary>
        ''' The base form height that SetStateStyle multiplies by the rate when it sets
        ''' Cls_Form.Size; the width field below is used the same way.
        ''' </summary>
        Private IntCls_Form_Height As Integer = 0
        Private IntCls_Form_Width As Integer = 0

        Public Sub New()

            Try

            Catch ex As Exception
                Exit Sub
            End Try

        End Sub
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            Try

            Catch ex As Exception
                Exit Sub
            End Try

        End Sub

        ''' <summary>
        ''' Read-only; the style changes only through SetStateStyle, which also applies the layout
        ''' for it.
        ''' </summary>
        Public ReadOnly Property StateStyle() As NSD_CONTROL_STATE_STYLE
            Get

                Return IntCls_StateStyle

            End Get
        End Property

        ''' <summary>
        ''' Returns and stores the array reference itself, so the caller and this class share one
        ''' array.
        ''' </summary>
        Public Property UsePeculiarType() As Type()
            Get

                Return ClsPrv_UsePeculiarType

            End Get
            Set(ByVal value As Type())

                ClsPrv_UsePeculiarType = value

            End Set
        End Property

        ''' <summary>
        ''' Walks the control tree depth-first and adds one ControlState per control, so a parent is
        ''' always listed before its children. For example, if the form is entry 0, its children
        ''' record Int_ParentIndex 0; a panel added at index 3 passes 3 on to its own children.
        ''' </summary>
        Private Sub GetState(ByRef Ref_Ctrl As Control, ByVal IntVal_Index As Integer)

            Dim ClsOwn_OneCtrl As ControlState
            Dim IntLocalIndex As Integer
            Dim BlnLoc_IsControl As Boolean

            Try

                ClsOwn_OneCtrl = New ControlState
                With ClsOwn_OneCtrl
                    .Ctrl = Ref_Ctrl
                    If .StdFont IsNot Nothing Then
                        .StdFont.Dispose()
                        .StdFont = Nothing
                    End If
                    ' Keeps only the font family and size; SetOneStateStyle later builds every new
                    ' font from these two values.
                    .StdFont = New System.Drawing.Font(Ref_Ctrl.Font.FontFamily, Ref_Ctrl.Font.Size)
                    .Sng_Top = Ref_Ctrl.Top
                    .Sng_Left = Ref_Ctrl.Left
                    .Sng_Height = Ref_Ctrl.Height
                    .Sng_Width = Ref_Ctrl.Width
                    .Anchor = Ref_Ctrl.Anchor
                    .Int_ParentIndex = IntVal_Index
                End With

                ' The value returned by Add is this entry's list index, and each child stores it
                ' as its parent link.
                IntLocalIndex = Cls_StateList.Add(ClsOwn_OneCtrl)
                For Each CtrlClsOwn_OneCtrl As Control In Ref_Ctrl.Controls
                    BlnLoc_IsControl = False
                    ' MenuStrip and StatusStrip are not recorded and are not descended into.
                    ' Because Ref_Ctrl is the parent of every child in this loop, the Parent tests
                    ' below skip all children of a MenuStrip or a TableLayoutPanel, although the
                    ' panel itself is recorded.
                    If TypeOf CtrlClsOwn_OneCtrl Is MenuStrip OrElse TypeOf CtrlClsOwn_OneCtrl Is StatusStrip Then
                        BlnLoc_IsControl = True
                    ElseIf CtrlClsOwn_OneCtrl.Parent IsNot Nothing Then
                        If TypeOf CtrlClsOwn_OneCtrl.Parent Is MenuStrip Then
                            BlnLoc_IsControl = True
                        ElseIf TypeOf CtrlClsOwn_OneCtrl.Parent Is TableLayoutPanel Then
                            BlnLoc_IsControl = True
                        End If
                    End If

                    If Not BlnLoc_IsControl Then
                        ' A nested call catches its own exceptions, so a failure inside one branch
                        ' stops only that branch and the remaining siblings are still recorded.
                        GetState(CtrlClsOwn_OneCtrl, IntLocalIndex)
                    End If
                Next

            Catch ex As Exception
                ' An exception at this level ends the walk for this control's remaining children.
                Exit Sub
            End Try

        End Sub
        'サイズを変更しないコントロール
        Public Sub AddNotSizeChangeCtrl(ByRef Ref_Ctrl As Control)

            Try

                ' Controls in this list keep their bounds in SetOneStateStyle, and their direct
                ' children keep both their bounds and their font.
                Cls_NotSizeChangeCtrlList.Add(Ref_Ctrl)

            Catch ex As Exception
                Exit Sub
            End Try

        End Sub
        '設定されている比率で返す
        Public Function GetStateRate(ByVal IntVal_StateStyle As NSD_CONTROL_STATE_STYLE) As Single

            GetStateRate = 1

            Try

                ' Maps the stored current style to 1.0, 1.15, 1.29 or 1.42; any other value keeps
                ' the default of 1 set above.
                Select Case IntCls_StateStyle
                    Case NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
                        GetStateRate = 1.0

                    Case NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
                        GetStateRate = 1.15

                    Case NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE
                        GetStateRate = 1.29

                    Case NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_SP_LARGE
                        GetStateRate = 1.42

                End Select

            Catch ex As Exception

            End Try

        End Function

        Public Function SetStateStyle(ByVal IntVal_StateStyle As NSD_CONTROL_STATE_STYLE) As Boolean

            SetStateStyle = False

            Try

                Dim SngLoc_FontSize As Single
                Dim SngLoc_Rate As Single
                ' When the style is unchanged, nothing is resized and the result is False.
                If (IntCls_StateStyle = IntVal_StateStyle) Then Exit Function
                IntCls_StateStyle = IntVal_StateStyle
                SngLoc_Rate = 0.0!
                SngLoc_FontSize = 0.0!

                ' The rate scales the geometry, and the font size is the target for controls whose
                ' recorded font is 9 pt; a style outside these four cases leaves both values at 0.
                Select Case IntCls_StateStyle
                    Case NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
                        SngLoc_Rate = 1
                        SngLoc_FontSize = 9

                    Case NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
                        SngLoc_Rate = 1.15
                        SngLoc_FontSize = 11

                    Case NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE
                        SngLoc_Rate = 1.29
                        SngLoc_FontSize = 13

                    Case NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_SP_LARGE
                        SngLoc_Rate = 1.42
                        SngLoc_FontSize = 14

                End Select

                Dim IntLoop_RCtrlCnt As Integer
                Dim ClsOwn_OneCtrl As ControlState

                'アンカーを全部解除する  目的は，フォームのサイズを変更しても部品が追随しないようにするため
                For IntLoop_RCtrlCnt = 0 To Cls_StateList.Count - 1
                    ClsOwn_OneCtrl = CType(Cls_StateList(IntLoop_RCtrlCnt), ControlState)
                    ClsOwn_OneCtrl.Ctrl.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                    ClsOwn_OneCtrl.Bln_Change = False
                Next

                '最低サイズを設定する
                If Cls_MinimumSize.Height <> 0 OrElse Cls_MinimumSize.Width <> 0 Then
                    ' Example: a minimum size of 800x600 at STATE_MIDDLE becomes 920x690. A
                    ' minimum of 0x0 means none is set, and the form's current minimum is then
                    ' left as it is.
                    Cls_Form.MinimumSize = New System.Drawing.Size(CInt(Cls_MinimumSize.Width * SngLoc_Rate), CInt(Cls_MinimumSize.Height * SngLoc_Rate))
                End If

                '最大サイズ
                If Cls_MaximumSize.Height <> 0 OrElse Cls_MaximumSize.Width <> 0 Then
                    Dim SngLoc_Width As Single
                    Dim SngLoc_Height As Single
                    ' Example: a maximum of 1200x900 at STATE_LARGE gives 1548x1161; with a
                    ' 1920x1040 working area the height is clamped, so the maximum becomes
                    ' 1548x1040.
                    SngLoc_Width = Cls_MaximumSize.Width * SngLoc_Rate
                    SngLoc_Height = Cls_MaximumSize.Height * SngLoc_Rate
                    If My.Computer.Screen.WorkingArea.Width < SngLoc_Width Then
                        SngLoc_Width = My.Computer.Screen.WorkingArea.Width
                    End If
                    If My.Computer.Screen.WorkingArea.Height < SngLoc_Height Then
                        SngLoc_Height = My.Computer.Screen.WorkingArea.Height
                    End If

                    Cls_Form.MaximumSize = New System.Drawing.Size(CInt(SngLoc_Width), CInt(SngLoc_Height))
                End If

                'フォームのサイズを変更する
                Cls_Form.Size = New System.Drawing.Size(CInt(CSng(IntCls_Form_Width * SngLoc_Rate)), CInt(CSng(IntCls_Form_Height * SngLoc_Rate)))

                '部品のサイズの変更
                Dim IntLoop_CtrlCnt As Integer
                For IntLoop_CtrlCnt = 0 To Cls_StateList.Count - 1
                    ClsOwn_OneCtrl = CType(Cls_StateList(IntLoop_CtrlCnt), ControlState)
                    If ClsOwn_OneCtrl.Bln_Change = True Then Continue For
                    ' A recorded 9 pt font follows the fixed steps 9/11/13/14. Any other size is
                    ' multiplied by the rate, so a 10 pt font at STATE_LARGE becomes 12.9 pt, and
                    ' at STATE_NORMAL it keeps its recorded size.
                    If ClsOwn_OneCtrl.StdFont.Size = 9 Then
                        Select Case IntCls_StateStyle
                            Case NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
                                SngLoc_FontSize = 9

                            Case NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
                                SngLoc_FontSize = 11

                            Case NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE
                                SngLoc_FontSize = 13

                            Case NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_SP_LARGE
                                SngLoc_FontSize = 14

                        End Select
                    Else
                        Select Case IntCls_StateStyle
                            Case NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
                                SngLoc_FontSize = ClsOwn_OneCtrl.StdFont.Size

                            Case Else
                                SngLoc_FontSize = ClsOwn_OneCtrl.StdFont.Size * SngLoc_Rate

                        End Select
                    End If
                    SetOneStateStyle(ClsOwn_OneCtrl, SngLoc_Rate, SngLoc_FontSize)

                Next
                SetStateStyle = True

            Catch ex As Exception

            End Try

        End Function

        ''' <summary>
        ''' Handles the parent entry before this one, so a container is laid out before its
        ''' contents. Because GetState lists parents first, the outer loop usually reaches the
        ''' parent earlier, and this recursion then only matters for an entry whose parent is still
        ''' unhandled. Bln_Change makes any repeated call skip that entry.
        ''' </summary>
        Public Function SetOneStateStyle(ByRef ClsRef_OneCtrl As ControlState, ByVal SngVal_Rate As Single, ByVal SngVal_FontSize As Single) As Boolean

            SetOneStateStyle = False

            Try

                With ClsRef_OneCtrl
                    If .Int_ParentIndex <> -1 Then
                        Dim ParentClsOwn_OneCtrl As ControlState = CType(Cls_StateList(.Int_ParentIndex), ControlState)
                        If ParentClsOwn_OneCtrl.Bln_Change = False Then
                            SetOneStateStyle(ParentClsOwn_OneCtrl, SngVal_Rate, SngVal_FontSize)
                        End If
                    End If

                    Dim LocalCtrl As Control
                    Dim BlnLoc_IsSizeChange As Boolean
                    Dim BlnLoc_IsFontChange As Boolean = False
                    LocalCtrl = .Ctrl
                    ' This inner Try keeps a failure in the bounds check or in SetBounds from
                    ' stopping the font change below.
                    Try

                        Dim IntLoop_RCtrlCnt As Integer
                        BlnLoc_IsSizeChange = False
                        If Cls_NotSizeChangeCtrlList IsNot Nothing Then
                            For IntLoop_RCtrlCnt = 0 To Cls_NotSizeChangeCtrlList.Count - 1
                                ' The control's own presence in the list blocks only the bounds
                                ' change. If its direct parent is in the list, both the bounds
                                ' change and the font change are blocked.
                                If LocalCtrl.Equals(Cls_NotSizeChangeCtrlList(IntLoop_RCtrlCnt)) Then
                                    BlnLoc_IsSizeChange = True
                                End If
                                If LocalCtrl.Parent IsNot Nothing Then
                                    If LocalCtrl.Parent.Equals(Cls_NotSizeChangeCtrlList(IntLoop_RCtrlCnt)) Then
                                        BlnLoc_IsSizeChange = True
                                        BlnLoc_IsFontChange = True
                                    End If
                                End If
                            Next
                        End If

                        If TypeOf LocalCtrl Is MenuStrip Then
                            BlnLoc_IsSizeChange = True
                            BlnLoc_IsFontChange = True
                        End If

                        If BlnLoc_IsSizeChange = False Then
                            ' Bounds come from the recorded originals, not the current ones. For
                            ' example, Left 100 becomes 115 at STATE_MIDDLE and goes back to 100
                            ' at STATE_NORMAL.
                            Dim SngLoc_Top As Single = .Sng_Top * SngVal_Rate
                            Dim SngLoc_Left As Single = .Sng_Left * SngVal_Rate
                            Dim SngLoc_Width As Single = .Sng_Width * SngVal_Rate
                            Dim SngLoc_Height As Single = .Sng_Height * SngVal_Rate
                            LocalCtrl.SetBounds(CInt(SngLoc_Left), CInt(SngLoc_Top), CInt(SngLoc_Width), CInt(SngLoc_Height), BoundsSpecified.All)
                            ' The original anchor comes back only after the new bounds are in
                            ' place, so later form resizes follow it again.
                            LocalCtrl.Anchor = .Anchor
                            LocalCtrl.Refresh()
                        End If
                    Catch ex As Exception

                    End Try
                    If BlnLoc_IsFontChange = False Then
                        LocalCtrl.Font = New System.Drawing.Font(.StdFont.FontFamily, SngVal_FontSize)
                        ' Row height is matched to the new font so that list items are not clipped
                        ' or over-spaced.
                        If TypeOf LocalCtrl Is ListBox Then CType(LocalCtrl, ListBox).ItemHeight = LocalCtrl.Font.Height
                    End If
                    ' Marks the entry as handled for this pass; SetStateStyle clears the flag
                    ' again at the start of the next pass.
                    .Bln_Change = True
                End With
                SetOneStateStyle = True

            Catch ex As Exception

            End Try

        End Function

        'クラス：各部品に対する状態
        Public Class ControlState
            ''' <summary>
            ''' Snapshot of one control as GetState found it. Int_ParentIndex -1 means the entry has
            ''' no parent entry in the list, and Bln_Change is a per-pass handled flag.
            ''' </summary>
            Public Ctrl As Control = Nothing
            Public StdFont As Font = Nothing
            Public Sng_Top As Single = 0
            Public Sng_Left As Single = 0
            Public Sng_Width As Single = 0
            Public Sng_Height As Single = 0
            Public Anchor As AnchorStyles = AnchorStyles.None
            Public Int_ParentIndex As Integer = -1
            Public Bln_Change As Boolean = False
        End Class

        '現在の動作状態
        <System.Xml.Serialization.XmlType("E_NSD_C_S_S")>
        Public Enum NSD_CONTROL_STATE_STYLE As Integer
            ''' <summary>
            ''' XmlEnum maps the first four values to the digits 0 to 3 in XML; STYLE_UNKNOWN has no
            ''' such attribute, so it is written under its member name.
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> STATE_NORMAL = 0
            <System.Xml.Serialization.XmlEnum("1")> STATE_MIDDLE = 1
            <System.Xml.Serialization.XmlEnum("2")> STATE_LARGE = 2
            <System.Xml.Serialization.XmlEnum("3")> STATE_SP_LARGE = 3
            '省略(-1):システム設定の表示サイズを使う(Mdl_Common.GetTextFontSize、009 単価登録)
            STYLE_UNKNOWN = -1

            ''' <summary>
            ''' Has the same value as STATE_SP_LARGE, the highest display style.
            ''' </summary>
            MAXINDEX = 3
        End Enum

    End Class

    Public Class NSD_WindowsStartPosition
        Implements IDisposable
        Public Sub New()

            Try

            Catch ex As Exception
                Exit Sub
            End Try

        End Sub
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            Try

            Catch ex As Exception
                Exit Sub
            End Try

        End Sub

        ''' <summary>
        ''' Returns True even when Ref_Form is Nothing or the position is not POSITION_CENTER,
        ''' because in those cases nothing is done and no exception occurs.
        ''' </summary>
        Public Function SetPosition(ByRef Ref_Form As Form, Optional ByVal IntVal_Position As NSD_FORM_START_POSITION = NSD_FORM_START_POSITION.POSITION_CENTER) As Boolean

            SetPosition = False

            Try

                Select Case IntVal_Position
                    Case NSD_FORM_START_POSITION.POSITION_CENTER
                        If Ref_Form Is Nothing = False Then
                            If Ref_Form.Owner Is Nothing Then
                                If Ref_Form.ParentForm Is Nothing Then
                                    ' Centers on the full screen bounds using integer division;
                                    ' for example, an 800x600 form on a 1920x1080 screen goes to
                                    ' (560, 240).
                                    Ref_Form.SetDesktopLocation((My.Computer.Screen.Bounds.Width - Ref_Form.Width) \ 2, (My.Computer.Screen.Bounds.Height - Ref_Form.Height) \ 2)
                                Else
                                    ' Location is relative to the containing form here, so no
                                    ' offset for the parent's position is added.
                                    Ref_Form.Location = New System.Drawing.Point((Ref_Form.ParentForm.Width - Ref_Form.Width) \ 2, (Ref_Form.ParentForm.Height - Ref_Form.Height) \ 2)
                                End If
                            Else
                                ' Centers over the owner by adding the owner's position. For
                                ' example, an owner at (100, 50) that is 1000x700 puts a 400x300
                                ' form at (400, 250).
                                Ref_Form.Location = New System.Drawing.Point(Ref_Form.Owner.Location.X + (Ref_Form.Owner.Width - Ref_Form.Width) \ 2, Ref_Form.Owner.Location.Y + (Ref_Form.Owner.Height - Ref_Form.Height) \ 2)
                            End If
                        End If
                    Case Else

                End Select

                SetPosition = True

            Catch ex As Exception

            End Try

        End Function

        Public Enum NSD_FORM_START_POSITION
            POSITION_CENTER '真ん中に表示　他のフォームの上に

        End Enum
    End Class

    Public Class NSDDataGridViewRowHeaderCell
        Inherits System.Windows.Forms.DataGridViewRowHeaderCell
        Public Sub New()

        End Sub
        Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal cellState As System.Windows.Forms.DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)

            ' Fills the whole cell with the style's back colour first, then lets the base class
            ' paint every part except ContentBackground on top of that fill.
            Using BrushLoc_Back As New SolidBrush(cellStyle.BackColor)
                graphics.FillRectangle(BrushLoc_Back, cellBounds)
            End Using

            '親の背景以降の処理を行う
            Dim newPaintParts As DataGridViewPaintParts = paintParts And Not DataGridViewPaintParts.ContentBackground
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, newPaintParts)

        End Sub

    End Class

    Public Class NSD_ControlInfo

        Private Const WM_SETREDRAW As Integer = &HB

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Returns a new 17x18 bitmap that the caller owns. If drawing fails, the bitmap is still
        ''' returned, possibly blank, because only the outer Catch leaves the result as Nothing.
        ''' </summary>
        Public Function GetDropDownComboButtonImage() As System.Drawing.Bitmap

            GetDropDownComboButtonImage = Nothing

            Try

                GetDropDownComboButtonImage = New System.Drawing.Bitmap(17, 18)
                Dim GrLoc_Grp As System.Drawing.Graphics = Nothing
                Dim RectLoc_Rect As New System.Drawing.Rectangle
                Try
                    GrLoc_Grp = System.Drawing.Graphics.FromImage(GetDropDownComboButtonImage)
                    RectLoc_Rect.X = 0
                    RectLoc_Rect.Y = 0
                    RectLoc_Rect.Width = GetDropDownComboButtonImage.Width
                    RectLoc_Rect.Height = GetDropDownComboButtonImage.Height

                    ' Uses the visual-style renderer when visual styles are available, and the
                    ' classic ControlPaint drawing otherwise.
                    If System.Windows.Forms.ComboBoxRenderer.IsSupported Then
                        System.Windows.Forms.ComboBoxRenderer.DrawDropDownButton(GrLoc_Grp, RectLoc_Rect, CType(0, System.Windows.Forms.VisualStyles.ComboBoxState))

                    Else
                        System.Windows.Forms.ControlPaint.DrawComboButton(GrLoc_Grp, RectLoc_Rect, System.Windows.Forms.ButtonState.Normal)
                    End If

                Catch ex As Exception

                Finally
                    If GrLoc_Grp IsNot Nothing Then
                        GrLoc_Grp.Dispose()
                        GrLoc_Grp = Nothing
                    End If
                End Try

            Catch ex As Exception

            End Try

        End Function

        ''' <summary>
        ''' Sends WM_SETREDRAW with wParam 0 so that the control stops repainting; it must be paired
        ''' with EndCtrlUpdate, or the control stays frozen. Reading Handle creates the window
        ''' handle if it does not exist yet.
        ''' </summary>
        Public Sub BeginCtrlUpdate(ByRef ClsRef_Ctrl As Control)

            Try

                Dim IntLoc_HWND As System.Runtime.InteropServices.HandleRef
                Try

                    IntLoc_HWND = New System.Runtime.InteropServices.HandleRef(ClsRef_Ctrl, ClsRef_Ctrl.Handle)
                    Mdl_API.SendMessage(IntLoc_HWND, WM_SETREDRAW, CType(0, IntPtr), CType(0, IntPtr))

                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

        End Sub

        Public Sub EndCtrlUpdate(ByRef ClsRef_Ctrl As Control)

            Try

                Dim IntLoc_HWND As System.Runtime.InteropServices.HandleRef
                Try

                    IntLoc_HWND = New System.Runtime.InteropServices.HandleRef(ClsRef_Ctrl, ClsRef_Ctrl.Handle)
                    ' Turning redraw back on does not repaint by itself, so Invalidate is called
                    ' to make the control draw the changes made while redraw was off.
                    Mdl_API.SendMessage(IntLoc_HWND, WM_SETREDRAW, New System.IntPtr(1), CType(0, IntPtr))
                    ClsRef_Ctrl.Invalidate()

                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Form-level counterpart of BeginCtrlUpdate, to be paired with EndFormUpdate; any error is
        ''' swallowed.
        ''' </summary>
        Public Sub BeginFormUpdate(ByRef ClsRef_Form As System.Windows.Forms.Form)

            Try

                Dim IntLoc_HWND As System.Runtime.InteropServices.HandleRef
                Try

                    IntLoc_HWND = New System.Runtime.InteropServices.HandleRef(ClsRef_Form, ClsRef_Form.Handle)
                    Mdl_API.SendMessage(IntLoc_HWND, WM_SETREDRAW, CType(0, IntPtr), CType(0, IntPtr))

                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

        End Sub

        Public Sub EndFormUpdate(ByRef ClsRef_Form As System.Windows.Forms.Form)

            Try

                Dim IntLoc_HWND As System.Runtime.InteropServices.HandleRef
                Try

                    IntLoc_HWND = New System.Runtime.InteropServices.HandleRef(ClsRef_Form, ClsRef_Form.Handle)
                    Mdl_API.SendMessage(IntLoc_HWND, WM_SETREDRAW, New System.IntPtr(1), CType(0, IntPtr))
                    ClsRef_Form.Invalidate()

                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

        End Sub

    End Class

    Public Class NSD_ImageList
        Implements IDisposable
        Private Cls_ImageList As ImageList = Nothing
        Private StrCls_IconFileName() As String = Nothing
        ''' <summary>
        ''' Together with the next field, this lets GetIcon make up to 5 attempts with a 10 ms pause
        ''' between failed ones.
        ''' </summary>
        Private IntCls_FileReadWriteRetryCount As Integer = 5
        Private IntCls_FileReadWriteRetryTime As Integer = 10
        Public Sub New()

            Try
                If Cls_ImageList Is Nothing Then
                    Cls_ImageList = New ImageList
                End If
                Dim StrLoc_IconName() As String = ReadIConFileName()
                If StrLoc_IconName Is Nothing OrElse StrLoc_IconName.Length = 0 Then
                    Exit Try
                End If

                ' ImageList scales every added image to ImageSize, so each icon is stored at 10x10
                ' whatever its file size.
                Cls_ImageList.ImageSize = New System.Drawing.Size(10, 10)
                Dim IntLoc_Lp As Integer
                For IntLoc_Lp = 0 To StrLoc_IconName.Length - 1
                    ' The file image is disposed right after it is copied into a new Bitmap, so
                    ' the file does not stay open while the list holds the copy.
                    Using ImgLoc_File As System.Drawing.Image = System.Drawing.Image.FromFile(StrLoc_IconName(IntLoc_Lp))
                        Cls_ImageList.Images.Add(New System.Drawing.Bitmap(ImgLoc_File))
                    End Using
                Next
                ' The names are stored only after every image has loaded. If a load throws, the
                ' images added so far remain, but StrCls_IconFileName stays Nothing.
                StrCls_IconFileName = CType(StrLoc_IconName.Clone, String())

            Catch ex As Exception

            End Try

        End Sub

        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            Try

                If Cls_ImageList Is Nothing = False Then
                    Cls_ImageList.Images.Clear()
                    Cls_ImageList.Dispose()
                    Cls_ImageList = Nothing
                End If
            Catch ex As Exception

            End Try

        End Sub

        Public Property IMGList() As ImageList
            Get
                IMGList = Cls_ImageList
            End Get
            Set(ByVal value As ImageList)
                Cls_ImageList = value
            End Set
        End Property

        ''' <summary>
        ''' Indexes the file-name array by the enum's integer value, so the nth FNAME entry in the
        ''' XML corresponds to the NSD_ImageNo member with value n.
        ''' </summary>
        Default Public Property FName(ByVal IntVal_ImageNo As NSD_ImageNo) As String
            Get
                FName = StrCls_IconFileName(CInt(IntVal_ImageNo))
            End Get
            Set(ByVal value As String)
                StrCls_IconFileName(CInt(IntVal_ImageNo)) = value
            End Set
        End Property

        Private Function ReadIConFileName() As String()
            ReadIConFileName = Nothing

            Try

                Dim FileInfoLoc_App As System.IO.FileInfo = New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
                ' The list file is always read from the executable's own folder, whatever the
                ' current directory is.
                Dim StrLoc_FileName As String = FileInfoLoc_App.Directory.FullName & System.IO.Path.DirectorySeparatorChar & "IConFile.xml"

                Dim ClsLoc_IConFileListInfo As NSD_IConFileListInfo = Nothing
                Using XmlLoc_File As New NSDFile.NSDXmlFile

                    If XmlLoc_File.ReadXmlFile(StrLoc_FileName, GetType(NSD_IConFileListInfo), ClsLoc_IConFileListInfo) = True Then
                        ' The deserialized array is cloned, so the paths resolved below change
                        ' only the returned copy.
                        ReadIConFileName = CType(ClsLoc_IConFileListInfo.Str_FileName.Clone, String())
                    End If
                End Using


                If ReadIConFileName Is Nothing = False Then
                    ' 関数名に添字を付けると自分自身の呼出しになるため、読込んだ一覧(戻り値と同じ配列)を変数で扱う
                    Dim StrLoc_FileList() As String = ReadIConFileName
                    Dim IntLoc_Lp As Integer
                    For IntLoc_Lp = 0 To ReadIConFileName.Length - 1
                        ' A name that exists as given, either absolute or relative to the current
                        ' directory, becomes a full path. Otherwise the name is tried relative to
                        ' the executable's folder, and if that does not exist either, it is left
                        ' unchanged.
                        Dim FileInfoLoc_File As System.IO.FileInfo = New System.IO.FileInfo(StrLoc_FileList(IntLoc_Lp))
                        If FileInfoLoc_File.Exists = False Then
                            Dim StrLoc_NewPath As String = FileInfoLoc_App.Directory.FullName & System.IO.Path.DirectorySeparatorChar & StrLoc_FileList(IntLoc_Lp)
                            Dim FileInfoLoc_2File As System.IO.FileInfo = New System.IO.FileInfo(StrLoc_NewPath)
                            If FileInfoLoc_2File.Exists = True Then
                                StrLoc_FileList(IntLoc_Lp) = StrLoc_NewPath
                            End If
                        Else
                            StrLoc_FileList(IntLoc_Lp) = FileInfoLoc_File.FullName
                        End If
                    Next
                End If

            Catch ex As Exception

            End Try

        End Function
        ''' <summary>
        ''' Returns Nothing for an empty name, a missing file, or a load that still fails after
        ''' every retry.
        ''' </summary>
        Public Function GetIcon(ByVal StrVal_FileName As String) As System.Drawing.Icon

            GetIcon = Nothing
            Try
                If String.IsNullOrEmpty(StrVal_FileName) = True Then Exit Try

                '存在するか確認する
                Using FileLoc_IO As New NSDFile()
                    If FileLoc_IO.IsFile(StrVal_FileName) = False Then Exit Try
                End Using

                Dim BlnLoc_Retry As Boolean = False
                Dim IntLoc_ReadWriteErrCnt As Integer = 0
                Do
                    BlnLoc_Retry = False
                    Try
                        GetIcon = New System.Drawing.Icon(StrVal_FileName)
                    Catch ex As Exception
                        IntLoc_ReadWriteErrCnt += 1
                        ' The counter reaches 5 on the fifth failure, so there are at most five
                        ' load attempts with four 10 ms sleeps in between.
                        If IntLoc_ReadWriteErrCnt < IntCls_FileReadWriteRetryCount Then
                            BlnLoc_Retry = True
                            System.Threading.Thread.Sleep(IntCls_FileReadWriteRetryTime)
                        End If
                    Finally

                    End Try
                Loop While BlnLoc_Retry
            Catch ex As Exception

            End Try

        End Function

        ''' <summary>
        ''' Values run from 0 to 8 in declaration order and are used as indexes by FName.
        ''' </summary>
        Public Enum NSD_ImageNo
            IMG_WritePgButton
            IMG_LeftTriangle
            IMG_RightTriangle
            IMG_Print
            IMG_Manegement
            IMG_Out
            IMG_Write
            IMG_Input
            IMG_Maintenance
        End Enum

        ''' <summary>
        ''' Maps the XML root element NSD_ICON_FILE, whose repeated FNAME elements fill Str_FileName
        ''' in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlRoot("NSD_ICON_FILE")>
        Public Class NSD_IConFileListInfo
            <System.Xml.Serialization.XmlElement("FNAME")>
            Public Str_FileName() As String


        End Class

    End Class

    Partial Public Class NSD_ControlToBuffer_Info
        Implements IDisposable
        ''' <summary>
        ''' Starts as Tbl_Unknown until a table number is set.
        ''' </summary>
        Private IntCls_SetTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
        Private IntCls_DataStyleNo As Integer = 0
        Private Cls_CtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo = Nothing
        Private Cls_SystemTableWrite As NSDSystemTableWrite = Nothing
        Private Cls_DataFile As NSDDataFile = Nothing
        Private Cls_DropDownComboButtonImage As System.Drawing.Bitmap = Nothing 'ドロップダウンコンボボタンの画像

        ''' <summary>
        ''' Created with each instance rather than left as Nothing, unlike the other object fields
        ''' here.
        ''' </summary>
        Private Cls_SPECIALLY_INDEX_INFO As NSD_CONTROL_SPECIALLY_INDEX_INFO = New NSD_CONTROL_SPECIALLY_INDEX_INFO

    End Class


End Class
