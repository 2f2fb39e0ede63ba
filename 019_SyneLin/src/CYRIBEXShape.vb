' A Windows Forms control that takes the outline of a chosen shape (ring, disc, frame, square,
' cross, plus, dot, cross meeting at a chosen point, or slanted line with arrowheads) by building
' a GraphicsPath and assigning it as the control's Region, so only the shape's pixels are painted
' and hit by the mouse. Property setters, Resize and Refresh all lead to ChangeRegion, which does
' nothing while ViewChangeLock is set or unless Init has stored the matching key, and otherwise
' hands one shared path to the ChangeRegion_Shape_* method for ShapeStyle. In edit mode
' SetChangeRegion_EditMode adds eight handle panels to the same path. A left press on the control
' body (through WndProc) or on a handle starts the system move loop, after which MouseMoveEnd
' raises the move-end events. The frame styles also keep a docked PictureBox whose own Region is a
' ring in FrameColor, and GetMatrixInfo separately supplies ColorMatrix values for colour tones.
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

''' <summary>
''' フリーシェイプコントロール
''' </summary>
Public Class CYRIBEXShape
    ''' <summary>
    ''' Win32 message and hit-test codes. WndProc intercepts WM_LBUTTONDOWN, and both WndProc and
    ''' P_Drag_MouseDown send WM_NCLBUTTONDOWN with HTCAPTION so that the default window procedure
    ''' treats the press as one on a title bar.
    ''' </summary>
    Public Const HTCAPTION As Integer = 2
    Public Const WM_ACTIVATE As Integer = &H6
    Public Const WM_SETFOCUS As Integer = &H7
    Public Const WM_KILLFOCUS As Integer = &H8
    Public Const WM_SETCURSOR As Integer = &H20
    Public Const WM_MOUSEACTIVATE As Integer = &H21
    Public Const WM_NCHITTEST As Integer = &H84
    Public Const WM_NCMOUSEMOVE As Integer = &HA0
    Public Const WM_NCLBUTTONDOWN As Integer = &HA1
    Public Const WM_NCLBUTTONUP As Integer = &HA2
    Public Const WM_NCLBUTTONDBLCLK As Integer = &HA3
    Public Const WM_MOUSEMOVE As Integer = &H200
    Public Const WM_LBUTTONDOWN As Integer = &H201
    Public Const WM_LBUTTONUP As Integer = &H202
    Public Const WM_LBUTTONDBLCLK As Integer = &H203
    Public Const VM_KEYDOWN As Integer = &H100
    Public Const WM_NCRBUTTONDOWN As Integer = &HA4
    Public Const WM_NCRBUTTONUP As Integer = &HA5
    Public Const WM_NCRBUTTONDBLCLK As Integer = &HA6
    Public Const WM_NCMBUTTONDOWN As Integer = &HA7
    Public Const WM_NCMBUTTONUP As Integer = &HA8
    Public Const WM_NCMBUTTONDBLCLK As Integer = &HA9
    Public Const WM_MOUSELEAVE As Integer = &H2A3
    Public Const WM_UPDATEUISTATE As Integer = &H128
    Public Const WM_KEYDOWN As Integer = &H100
    Public Const WM_KEYUP As Integer = &H101
    Public Const WM_CHAR As Integer = &H102
    Public Const WM_DEADCHAR As Integer = &H103
    Public Const WM_SYSKEYDOWN As Integer = &H104
    Public Const WM_SYSKEYUP As Integer = &H105
    Public Const WM_IME_KEYDOWN As Integer = &H284
    Public Const WM_IME_KEYUP As Integer = &H285

    ''' <summary>
    ''' マウススライド後イベント処理用デリゲート
    ''' </summary>
    Public Delegate Sub Control_MouseMoveEndEventHandler(ByVal sender As Object)
    ''' <summary>
    ''' マウススライド後イベント処理
    ''' </summary>
    Public Event Control_MouseMoveEnd As Control_MouseMoveEndEventHandler

    ''' <summary>
    ''' マウススライド後イベント処理
    ''' </summary>
    Public Event Control_Mouse_MoveEnd As EventHandler

    ''' <summary>
    ''' フォーカスロストイベント処理
    ''' </summary>
    Public Event Control_LostFocus As EventHandler

    ''' <summary>
    ''' Move イベントを発生させることがあります。
    ''' </summary>
    Public Event Control_Move As EventHandler

    ''' <summary>
    ''' PreviewKeyDown イベント処理用デリゲート
    ''' </summary>
    Public Delegate Sub Control_PreviewKeyDown_Event(ByVal sender As Object, ByRef e As PreviewKeyDownEventArgs)

    ''' <summary>
    ''' PreviewKeyDown イベントを発生させことがあります。
    ''' </summary>
    Public Event Control_PreviewKeyDown As Control_PreviewKeyDown_Event

    ''' <summary>
    ''' シェイプのスタイル
    ''' </summary>
    Public Enum CYRIBEX_Shape_Style As Integer
        ''' <summary>フレームのみの円（指定方法 Shape_Circle）</summary>
        Shape_Circle

        ''' <summary>塗りつぶしの円（指定方法 Shape_PaintCircle）</summary>
        Shape_PaintCircle

        ''' <summary>フレームのみの四角（指定方法 Shape_Square）</summary>
        Shape_Square

        ''' <summary>塗りつぶしの四角（指定方法 Shape_PaintSquare）</summary>
        Shape_PaintSquare

        ''' <summary>塗りつぶしのバツ（指定方法 Shape_Cross）</summary>
        ''' <remarks>LineWidthの値によって線の太さを調整します</remarks>
        Shape_Cross

        ''' <summary>塗りつぶしのプラス（指定方法 Shape_Plus）</summary>
        ''' <remarks>LineWidthの値によって線の太さを調整します</remarks>
        Shape_Plus

        ''' <summary>フレームのみの円+</summary>
        Shape_FrameCircle

        ''' <summary>フレームのみの四角+</summary>
        Shape_FrameSquare

        ''' <summary>塗りつぶしのプラス×</summary>
        Shape_CrossPlus

        ''' <summary>塗りつぶしの四角</summary>
        Shape_Dot

        ''' <summary>指定位置で交わるバツ（指定方法 Shape_SelectXYCross）</summary>
        Shape_SelectXYCross

        ''' <summary>斜線（指定方法 Shape_Line）</summary>
        Shape_Line

        ''' <summary>塗りつぶしの円に+（指定方法 Shape_PaintCirclePlus）</summary>
        Shape_PaintCirclePlus
    End Enum

    ''' <summary>
    ''' シェイプ枠指定
    ''' </summary>
    Public Enum CYRIBEX_Shape_BorderStyle As Integer
        ''' <summary>縦</summary>
        Vertical

        ''' <summary>横</summary>
        Horizontal
    End Enum


    ''' <summary>
    ''' Colour tones accepted by GetMatrixInfo. Normal matches no Case there, so it gets the
    ''' identity matrix a new ColorMatrix starts with and leaves colours unchanged.
    ''' </summary>
    Public Enum CYRIBEXColorTone As Integer
        Normal
        Reversal
        Translucent
        Sepia
        GrayScale
        Red
        Green
        Bule
        WhiteBlack
    End Enum

    ''' <summary>
    ''' ChangeRegion compares the value stored by Init with this constant on every call and builds
    ''' no region unless the two are equal.
    ''' </summary>
    Private Const CstStrPrv_SerialNumber As String = "<LICENSE-KEY>"

    ''' <summary>
    ''' Holds the argument of the last Init call; ChangeRegion tests it against
    ''' CstStrPrv_SerialNumber each time before touching the path or the Region.
    ''' </summary>
    Private StrCls_SerialNumber As String = ""

    ''' <summary>
    ''' シェイプスタイル
    ''' </summary>
    Private IntCls_ShapeStyle As CYRIBEX_Shape_Style = CYRIBEX_Shape_Style.Shape_Circle

    ''' <summary>
    ''' シェイプフレームカラー
    ''' </summary>
    Private Cls_ShapeFrameColor As Color = Color.Red

    ''' <summary>
    ''' 線の太さ
    ''' </summary>
    Private IntCls_PenWidth As Integer = 1

    ''' <summary>
    ''' シェイプの背景として使用するピクチャボックス
    ''' </summary>
    Private Cls_PicBox As PictureBox = Nothing

    ''' <summary>
    ''' 変換ビットマップ処理対象
    ''' </summary>
    Private Cls_Bmp As Bitmap = Nothing

    ''' <summary>
    ''' ピクチャボックスを使用するかの設定
    ''' </summary>
    Private BlnCls_UsePictureBox As Boolean = False

    ''' <summary>
    ''' 位置補正
    ''' </summary>
    Private IntCls_Hosei_X As Integer = 0
    ''' <summary>
    ''' 位置補正
    ''' </summary>
    Private IntCls_Hosei_Y As Integer = 0

    ''' <summary>
    ''' 斜線スタイル
    ''' </summary>
    Private IntCls_Shape_Line_Slanting_Style As CYRIBEX_Shape_Line_Slanting_Style

    ''' <summary>
    ''' 斜線矢印スタイル
    ''' </summary>
    Private IntCls_Shape_Line_Start_Arrow_Style As CYRIBEX_Shape_Line_Arrow_Style = CYRIBEX_Shape_Line_Arrow_Style.Arrow_Nothing

    ''' <summary>
    ''' 斜線矢印スタイル
    ''' </summary>
    Private IntCls_Shape_Line_End_Arrow_Style As CYRIBEX_Shape_Line_Arrow_Style = CYRIBEX_Shape_Line_Arrow_Style.Arrow_Nothing

    ''' <summary>
    ''' 矢印スタイルの大小（１〜９）
    ''' </summary>
    Private IntCls_Shape_Line_Arrow_Size As Integer = 5

    ''' <summary>
    ''' シェイプロックフラグ ON=Repaint等させない OFF=Repaint等(DEFAULT)
    ''' </summary>
    Private Bln_ViewChangeLock As Boolean = False

    ''' <summary>
    ''' シェイプ範囲指定
    ''' </summary>
    Private IntCls_Select_X As Integer = 0
    ''' <summary>
    ''' シェイプ範囲指定
    ''' </summary>
    Private IntCls_Select_Y As Integer = 1

    Private Cls_Pen As Pen = Nothing
    ''' <summary>
    ''' When True, WndProc turns a left press into a move, SetChangeRegion_EditMode shows the handle
    ''' panels and adds them to the region, and PaintCirclePlus defers its arms to a second pass.
    ''' </summary>
    Private BlnCls_EditMode As Boolean = False
    ''' <summary>
    ''' Chooses which of the eight handles SetChangeRegion_EditMode shows: all of them, the four
    ''' corners, or the top-left one only.
    ''' </summary>
    Private IntCls_EditModeStyle As CYRIBEX_Shape_EditMode_Style = CYRIBEX_Shape_EditMode_Style.Style_All
    ''' <summary>
    ''' Requested handle width in pixels; SetChangeRegion_EditMode shrinks the shown size when it
    ''' exceeds a third of the control's width.
    ''' </summary>
    Private IntCls_EditModeWidth As Integer = 7
    ''' <summary>
    ''' Requested handle height in pixels, shrunk against a third of the control's height in the
    ''' same way.
    ''' </summary>
    Private IntCls_EditModeHeight As Integer = 7

    ''' <summary>
    ''' Direction of Shape_Line: Right_Down runs from the top-left corner to the bottom-right,
    ''' Right_Up from the bottom-left to the top-right. Arrowheads sit on the corners these
    ''' directions name.
    ''' </summary>
    Public Enum CYRIBEX_Shape_Line_Slanting_Style As Integer
        Right_Down

        Right_Up
    End Enum

    ''' <summary>
    ''' Arrow_1 adds a right-angled triangle at the matching end of Shape_Line, with both legs
    ''' LineArrowSize × LineWidth long; Arrow_Nothing adds nothing.
    ''' </summary>
    Public Enum CYRIBEX_Shape_Line_Arrow_Style As Integer
        Arrow_Nothing
        Arrow_1
    End Enum

    ''' <summary>
    ''' Which handles SetChangeRegion_EditMode makes visible: Style_All shows all eight,
    ''' Style_FourCorners the corner ones, Style_TopLeft only TOP_LEFT. Hidden handles are also
    ''' disabled and left out of the region.
    ''' </summary>
    Public Enum CYRIBEX_Shape_EditMode_Style As Integer
        Style_All
        Style_FourCorners
        Style_TopLeft
    End Enum

    ''' <summary>
    ''' The eight handle positions, tied in declaration order to P_Drag01 to P_Drag08.
    ''' SetChangeRegion_EditMode loops from TOP_CENTER to TOP_LEFT and sizes every handle during the
    ''' TOP_CENTER pass, so TOP_CENTER must keep the first value.
    ''' </summary>
    Public Enum CYRIBEX_Shape_EditBox_State As Integer
        TOP_CENTER
        TOP_RIGHT
        CENTER_RIGHT
        BOTTOM_RIGHT
        BOTTOM_CENTER
        BOTTOM_LEFT
        CENTER_LEFT
        TOP_LEFT

        ''' <summary>
        ''' Alias with the same value as TOP_LEFT, the last position the handle loop visits.
        ''' </summary>
        MAXCount = TOP_LEFT
    End Enum

    ''' <summary>
    ''' マウスイベントを横取り
    ''' </summary>
    ''' <param name="m">ウィンドウメッセージ</param>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Outside edit mode every message goes to the base class unchanged.
        If Me.BlnCls_EditMode = True Then
            Select Case m.Msg
                ' The original WM_LBUTTONDOWN is not passed to the base class, so in edit mode a
                ' press on the control body raises no MouseDown.
                Case WM_LBUTTONDOWN
                    ''
                    '' 単体でのマウスドラッグ＆ドロップ移動指定
                    ''
                    ''WM_LBUTTONDOWN
                    ReleaseCapture()
                    ' ReleaseCapture drops the capture the press gave the control.
                    ' WM_NCLBUTTONDOWN with HTCAPTION then makes the default window procedure run
                    ' its move loop as if a title bar were pressed, letting the user drag the
                    ' control within its parent. SendMessage returns only once the button is
                    ' released, so MouseMoveEnd fires after the drop.
                    SendMessage(Me.Handle, WM_NCLBUTTONDOWN, New IntPtr(HTCAPTION), IntPtr.Zero)
                    MouseMoveEnd()
                ' Every other message, including mouse moves and button releases, still reaches
                ' the base class.
                Case Else
                    MyBase.WndProc(m)
            End Select
        Else
            MyBase.WndProc(m)
        End If
    End Sub

    ''' <summary>
    ''' Win32 SendMessage is synchronous: it returns after the target window procedure has handled
    ''' the message, which for the move request means after the drag ends.
    ''' </summary>
    <Runtime.InteropServices.DllImport("user32", CharSet:=Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> Shared Function SendMessage(ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
    End Function
    <Runtime.InteropServices.DllImport("user32", CharSet:=Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> Shared Function PostMessage(ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function
    ''' <summary>
    ''' Releases mouse capture held by a window of this thread. It is called before WM_NCLBUTTONDOWN
    ''' so that the move loop, not the pressed window, receives the mouse input.
    ''' </summary>
    <Runtime.InteropServices.DllImport("user32.dll")> Public Shared Function ReleaseCapture() As Boolean
    End Function

    ''' <summary>
    ''' シェイプ用ピクチャボックス生成
    ''' </summary>
    Public Sub Pic_New()
        ' Creates the picture box at most once; later calls keep the existing one, whose colour
        ' the FrameColor setter updates directly.
        If Me.Cls_PicBox Is Nothing Then
            Me.Cls_PicBox = New PictureBox
            ' Parented to this control and docked Fill so it covers the whole client area; the
            ' frame styles then clip it with a ring-shaped Region so only the frame shows in
            ' FrameColor.
            Me.Cls_PicBox.Parent = Me
            Me.Cls_PicBox.BackColor = Me.Cls_ShapeFrameColor
            Me.Cls_PicBox.Dock = DockStyle.Fill
            Me.Cls_PicBox.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' ピクチャボックス破棄
    ''' </summary>
    Public Sub Pic_Dispose()
        ' Clears the image before disposing and drops the reference so that Pic_New creates a
        ' fresh box next time. A box supplied through PicBox is disposed here too.
        If Me.Cls_PicBox IsNot Nothing Then
            Me.Cls_PicBox.Image = Nothing
            Me.Cls_PicBox.Dispose()
            Me.Cls_PicBox = Nothing
        End If
    End Sub

    ''' <summary>
    ''' ビットマップ破棄
    ''' </summary>
    Public Sub Bmp_Dispose()
        ' Disposes the held bitmap and clears the field; a second call finds Nothing and does
        ' nothing.
        If Me.Cls_Bmp IsNot Nothing Then
            Me.Cls_Bmp.Dispose()
            Me.Cls_Bmp = Nothing
        End If
    End Sub

    ''' <summary>
    ''' シェイプフレームカラーの取得及び設定
    ''' </summary>
    ''' <value>Color</value>
    ''' <returns>Color</returns>
    Public Property FrameColor() As Color
        Get
            Return Me.Cls_ShapeFrameColor
        End Get
        Set(ByVal Value As Color)
            Me.Cls_ShapeFrameColor = Value
            ' The picture box shows the frame colour as its BackColor, so it is recoloured here as
            ' well as on creation.
            If Me.Cls_PicBox IsNot Nothing Then
                Me.Cls_PicBox.BackColor = Me.Cls_ShapeFrameColor
            End If
            ' Rebuilds the region. While ViewChangeLock is set this returns without effect, but
            ' the colour change above still applies at once.
            Me.ChangeRegion()
        End Set
    End Property

    ''' <summary>
    ''' 線の太さの取得及び設定
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    Public Property LineWidth() As Integer
        Get
            Return Me.IntCls_PenWidth
        End Get
        Set(ByVal Value As Integer)
            ' Zero or negative widths become 1, so -3 stores 1. The width sets the ring thickness
            ' of circle and square frames, the bar width of cross, plus and line, the dot size,
            ' and the arrow scale.
            If Value <= 0 Then
                Me.IntCls_PenWidth = 1
            Else
                Me.IntCls_PenWidth = Value
            End If
            Me.ChangeRegion()
        End Set
    End Property

    ''' <summary>
    ''' シェイプの種類の取得及び設定
    ''' </summary>
    ''' <value>CYRIBEX_Shape_Style</value>
    ''' <returns>CYRIBEX_Shape_Style</returns>
    Public Property ShapeStyle() As CYRIBEX_Shape_Style
        Get
            Return Me.IntCls_ShapeStyle
        End Get
        Set(ByVal Value As CYRIBEX_Shape_Style)
            ' Stored before the picture box check so that ChangeRegion below dispatches on the new
            ' style.
            Me.IntCls_ShapeStyle = Value
            If Me.Cls_PicBox IsNot Nothing Then
                Select Case Me.IntCls_ShapeStyle
                    ' The empty Case keeps the picture box for the two frame styles, which draw
                    ' their ring through it.
                    Case CYRIBEX_Shape_Style.Shape_FrameCircle _
                    , CYRIBEX_Shape_Style.Shape_FrameSquare

                    Case Else
                        ' Any other style drops the picture box unless UsePicBox asks to keep one;
                        ' with UsePicBox True, ChangeRegion also recreates it if it is missing.
                        If Me.UsePicBox = False Then
                            Me.Pic_Dispose()
                        End If
                End Select
            End If
            Me.ChangeRegion()
        End Set
    End Property

    ''' <summary>
    ''' シェイプの背景として使用するピクチャボックスの取得及び設定
    ''' </summary>
    ''' <value>PictureBox</value>
    ''' <returns>PictureBox</returns>
    Public Property PicBox() As PictureBox
        Get
            Return Me.Cls_PicBox
        End Get
        Set(ByVal Value As PictureBox)
            ' Replaces the reference without disposing the previous box or rebuilding the region;
            ' Pic_New, Pic_Dispose and the frame styles then act on whatever box is held.
            Me.Cls_PicBox = Value
        End Set
    End Property

    ''' <summary>
    ''' ピクチャボックスを使用するかの設定の取得及び設定
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    Public Property UsePicBox() As Boolean
        Get
            Return Me.BlnCls_UsePictureBox
        End Get
        Set(ByVal Value As Boolean)
            ' When True, ChangeRegion creates the picture box after each rebuild, and ShapeStyle
            ' keeps it when switching away from the frame styles.
            Me.BlnCls_UsePictureBox = Value
            Me.ChangeRegion()
        End Set
    End Property

    ''' <summary>
    ''' 位置補正
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    Public Property Hosei_X() As Integer
        Get
            Return Me.IntCls_Hosei_X
        End Get
        Set(ByVal Value As Integer)
            ' Horizontal offset added to every polygon point of Cross, Plus, CrossPlus,
            ' SelectXYCross, Line and the plus of PaintCirclePlus. Ellipses, rectangles, the dot
            ' and the arrowheads are not shifted. For example, 3 moves a cross band corner from
            ' (0,5) to (3,5).
            Me.IntCls_Hosei_X = Value
            Me.ChangeRegion()
        End Set
    End Property

    ''' <summary>
    ''' 位置補正
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    Public Property Hosei_Y() As Integer
        Get
            Return Me.IntCls_Hosei_Y
        End Get
        Set(ByVal Value As Integer)
            ' Vertical counterpart of Hosei_X, applied to the same points. For example, -2 moves
            ' (5,0) to (5,-2), which lies above the control and is cut off.
            Me.IntCls_Hosei_Y = Value
            Me.ChangeRegion()
        End Set
    End Property

    ''' <summary>
    ''' 斜線スタイル
    ''' </summary>
    ''' <value>CYRIBEX_Shape_Line_Slanting_Style</value>
    ''' <returns>CYRIBEX_Shape_Line_Slanting_Style</returns>
    Public Property LineSlantingStyle() As CYRIBEX_Shape_Line_Slanting_Style
        Get
            Return Me.IntCls_Shape_Line_Slanting_Style
        End Get
        Set(ByVal Value As CYRIBEX_Shape_Line_Slanting_Style)
            ' Read only by ChangeRegion_Shape_Line; the other styles ignore it.
            Me.IntCls_Shape_Line_Slanting_Style = Value
            Me.ChangeRegion()
        End Set
    End Property

    ''' <summary>
    ''' 矢印スタイルの取得及び設定
    ''' </summary>
    ''' <value>CYRIBEX_Shape_Line_Arrow_Style</value>
    ''' <returns>CYRIBEX_Shape_Line_Arrow_Style</returns>
    Public Property LineStartArrowStyle() As CYRIBEX_Shape_Line_Arrow_Style
        Get
            Return Me.IntCls_Shape_Line_Start_Arrow_Style
        End Get
        Set(ByVal Value As CYRIBEX_Shape_Line_Arrow_Style)
            ' Read only by ChangeRegion_Shape_Line, for the triangle at the line's starting
            ' corner: top-left for Right_Down, bottom-left for Right_Up.
            Me.IntCls_Shape_Line_Start_Arrow_Style = Value
            Me.ChangeRegion()
        End Set
    End Property

    ''' <summary>
    ''' 矢印スタイルの取得及び設定
    ''' </summary>
    ''' <value>CYRIBEX_Shape_Line_Arrow_Style</value>
    ''' <returns>CYRIBEX_Shape_Line_Arrow_Style</returns>
    Public Property LineEndArrowStyle() As CYRIBEX_Shape_Line_Arrow_Style
        Get
            Return Me.IntCls_Shape_Line_End_Arrow_Style
        End Get
        Set(ByVal Value As CYRIBEX_Shape_Line_Arrow_Style)
            ' Triangle at the line's finishing corner: bottom-right for Right_Down, top-right for
            ' Right_Up.
            Me.IntCls_Shape_Line_End_Arrow_Style = Value
            Me.ChangeRegion()
        End Set
    End Property

    ''' <summary>
    ''' 矢印スタイルの大小（１〜９）
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    Public Property LineArrowSize() As Integer
        Get
            Return Me.IntCls_Shape_Line_Arrow_Size
        End Get
        Set(ByVal Value As Integer)
            Me.IntCls_Shape_Line_Arrow_Size = Value
            ' Values outside 1 to 9 fall back to 5, so 12 or 0 both store 5. Arrow legs are this
            ' value times LineWidth, so size 5 with width 2 gives 10-pixel legs.
            Select Case Me.IntCls_Shape_Line_Arrow_Size
                Case 1 To 9

                Case Else
                    Me.IntCls_Shape_Line_Arrow_Size = 5
            End Select
            Me.ChangeRegion()
        End Set
    End Property


    ''' <summary>
    ''' シェイプ範囲指定
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    Public Property Select_X() As Integer
        Get
            Return Me.IntCls_Select_X
        End Get
        Set(ByVal Value As Integer)
            ' X of the point where the four arms of Shape_SelectXYCross meet, in client
            ' coordinates before the Hosei offset. It has no range check, so a point outside the
            ' control stretches the arms past its edge, where they are cut off.
            Me.IntCls_Select_X = Value
            Me.ChangeRegion()
        End Set
    End Property

    ''' <summary>
    ''' シェイプ範囲指定
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    Public Property Select_Y() As Integer
        Get
            Return Me.IntCls_Select_Y
        End Get
        Set(ByVal Value As Integer)
            ' Y of the meeting point; it starts at 1 while Select_X starts at 0.
            Me.IntCls_Select_Y = Value
            Me.ChangeRegion()
        End Set
    End Property

    ''' <summary>
    ''' シェイプロックフラグ ON=Repaint等させない OFF=Repaint等(DEFAULT)
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    Public Property ViewChangeLock() As Boolean
        Get
            Return Me.Bln_ViewChangeLock
        End Get
        Set(ByVal Value As Boolean)
            ' While True, every ChangeRegion call returns at once. Setting it back to False
            ' rebuilds once, so several properties can be changed with one rebuild by setting it
            ' True, changing them, and setting it False.
            Me.Bln_ViewChangeLock = Value
            If Me.Bln_ViewChangeLock = False Then
                Me.ChangeRegion()
            End If
        End Set
    End Property

    ''' <summary>
    ''' 編集モード
    ''' </summary>
    Public Property EditMode() As Boolean
        Get
            Return Me.BlnCls_EditMode
        End Get
        Set(ByVal Value As Boolean)
            ' Edit mode changes WndProc behaviour at once, even while ViewChangeLock defers
            ' showing the handles.
            Me.BlnCls_EditMode = Value
            If Me.Bln_ViewChangeLock = False Then
                Me.ChangeRegion()
            End If
        End Set
    End Property

    ''' <summary>
    ''' 編集モード用スタイル
    ''' </summary>
    Public Property EditModeStyle() As CYRIBEX_Shape_EditMode_Style
        Get
            Return Me.IntCls_EditModeStyle
        End Get
        Set(ByVal Value As CYRIBEX_Shape_EditMode_Style)
            Me.IntCls_EditModeStyle = Value
            If Me.Bln_ViewChangeLock = False Then
                Me.ChangeRegion()
            End If
        End Set
    End Property

    ''' <summary>
    ''' 編集モード用幅
    ''' </summary>
    Public Property EditModeWidth() As Integer
        Get
            Return Me.IntCls_EditModeWidth
        End Get
        Set(ByVal Value As Integer)
            ' Only the requested size is stored; the shown width is clamped in
            ' SetChangeRegion_EditMode.
            Me.IntCls_EditModeWidth = Value
            If Me.Bln_ViewChangeLock = False Then
                Me.ChangeRegion()
            End If
        End Set
    End Property

    ''' <summary>
    ''' 編集モード用高さ
    ''' </summary>
    Public Property EditModeHeight() As Integer
        Get
            Return Me.IntCls_EditModeHeight
        End Get
        Set(ByVal Value As Integer)
            Me.IntCls_EditModeHeight = Value
            If Me.Bln_ViewChangeLock = False Then
                Me.ChangeRegion()
            End If
        End Set
    End Property

    ''' <summary>
    ''' 初期設定（ライセンス関連）
    ''' </summary>
    ''' <param name="StrVal_SerialNo">ライセンスキー情報</param>
    Public Sub Init(ByVal StrVal_SerialNo As String)
        Try
            ' Only stores the key and builds no region, so the shape appears on the next property
            ' change, Resize or Refresh. Call Init before setting other properties if their
            ' setters are to take effect immediately.
            Me.StrCls_SerialNumber = StrVal_SerialNo
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' サイズ変更が発生した場合にシェイプを描画します。
    ''' </summary>
    Private Sub CYRIBEXShape_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Every size change rebuilds the region, because all shapes are computed from the current
        ' Width and Height.
        Try
            '形状を再定義
            Me.ChangeRegion()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' コントロールのフォーカスがなくなった時に発生するイベント
    ''' </summary>
    Private Sub CYRIBEXShape_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        Try
            ' Forwarded with Me as sender; exceptions thrown by handlers are swallowed here.
            RaiseEvent Control_LostFocus(Me, e)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' コントロールが移動するときに発生するイベント
    ''' </summary>
    Private Sub CYRIBEXShape_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        Try
            ' Raised for every position change, including those made by the edit-mode drag.
            RaiseEvent Control_Move(Me, e)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' キーの入力状態を変更します。
    ''' </summary>
    Private Sub CYRIBEXShape_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        Try
            ' Handlers receive the same PreviewKeyDownEventArgs instance, so setting IsInputKey on
            ' it changes how this control treats the key.
            RaiseEvent Control_PreviewKeyDown(Me, e)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    Private Sub ChangeRegion()
        ' Any exception inside is swallowed; if it happens before the Region assignment, the
        ' previous Region stays in place.
        Try
            ' While locked nothing is rebuilt, not even the picture box.
            If Me.Bln_ViewChangeLock = True Then
                'リピテーションロック中
            Else
                ' Without a matching key the method ends here and the current Region is kept.
                If Me.StrCls_SerialNumber = CstStrPrv_SerialNumber Then
                    Dim BlnLoc_ViewChange As Boolean = True
                    ' One path collects the shape, the edit handles and, for PaintCirclePlus in
                    ' edit mode, the arms. FillMode is a single setting for the whole path, so the
                    ' last assignment made by any step decides how overlapping figures fill when
                    ' the Region is built.
                    Using MyPath As New GraphicsPath
                        ' One shape method appends its figures. A style value outside the enum
                        ' appends none, leaving only the handles in edit mode.
                        Select Case Me.IntCls_ShapeStyle
                            Case CYRIBEX_Shape_Style.Shape_Circle
                                ChangeRegion_Shape_Circle(MyPath)

                            Case CYRIBEX_Shape_Style.Shape_PaintCircle
                                ChangeRegion_Shape_PaintCircle(MyPath)

                            Case CYRIBEX_Shape_Style.Shape_FrameCircle
                                ChangeRegion_Shape_FrameCircle(MyPath)

                            Case CYRIBEX_Shape_Style.Shape_Square
                                ChangeRegion_Shape_Square(MyPath)

                            Case CYRIBEX_Shape_Style.Shape_PaintSquare
                                ChangeRegion_Shape_PaintSquare(MyPath)

                            Case CYRIBEX_Shape_Style.Shape_FrameSquare
                                ChangeRegion_Shape_FrameSquare(MyPath)

                            Case CYRIBEX_Shape_Style.Shape_Cross
                                ChangeRegion_Shape_Cross(MyPath)

                            Case CYRIBEX_Shape_Style.Shape_Plus
                                ChangeRegion_Shape_Plus(MyPath)

                            Case CYRIBEX_Shape_Style.Shape_CrossPlus
                                ChangeRegion_Shape_CrossPlus(MyPath)

                            Case CYRIBEX_Shape_Style.Shape_Dot
                                ChangeRegion_Shape_Dot(MyPath)

                            Case CYRIBEX_Shape_Style.Shape_SelectXYCross
                                ChangeRegion_Shape_SelectXYCross(MyPath)

                            Case CYRIBEX_Shape_Style.Shape_Line
                                ChangeRegion_Shape_Line(MyPath)

                            Case CYRIBEX_Shape_Style.Shape_PaintCirclePlus
                                ' Pass 1 adds the disc and the vertical bar, plus the arms when
                                ' not in edit mode.
                                ChangeRegion_Shape_PaintCirclePlus(MyPath, 1)

                        End Select

                        ' Handles are added after the shape so their rectangles join the same
                        ' region; outside edit mode this call only hides and disables them.
                        SetChangeRegion_EditMode(MyPath)

                        ' Only PaintCirclePlus has a second pass; the other styles are listed with
                        ' no action.
                        If Me.BlnCls_EditMode = True Then
                            Select Case Me.IntCls_ShapeStyle
                                Case CYRIBEX_Shape_Style.Shape_Circle _
                                , CYRIBEX_Shape_Style.Shape_PaintCircle _
                                , CYRIBEX_Shape_Style.Shape_Square _
                                , CYRIBEX_Shape_Style.Shape_PaintSquare _
                                , CYRIBEX_Shape_Style.Shape_Cross _
                                , CYRIBEX_Shape_Style.Shape_Plus _
                                , CYRIBEX_Shape_Style.Shape_FrameCircle _
                                , CYRIBEX_Shape_Style.Shape_FrameSquare _
                                , CYRIBEX_Shape_Style.Shape_CrossPlus _
                                , CYRIBEX_Shape_Style.Shape_Dot _
                                , CYRIBEX_Shape_Style.Shape_SelectXYCross _
                                , CYRIBEX_Shape_Style.Shape_Line

                                Case CYRIBEX_Shape_Style.Shape_PaintCirclePlus
                                    ' Adding the arms after the handles makes Alternate, not the
                                    ' handles' Winding, the path's final fill mode, so the plus
                                    ' stays cut out of the disc.
                                    ChangeRegion_Shape_PaintCirclePlus(MyPath, 2)
                            End Select
                        End If

                        If BlnLoc_ViewChange = True Then
                            ' Pixels outside the path are neither painted nor hit by the mouse,
                            ' and child controls such as the handle panels are clipped to it.
                            Me.Region = New Region(MyPath)
                            ' With UsePicBox on, a picture box is created if none exists, whatever
                            ' the style.
                            If Me.BlnCls_UsePictureBox = True Then
                                'ピクチャボックス生成
                                Pic_New()
                            End If
                        End If
                    End Using
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    Private Sub ChangeRegion_Shape_Circle(ByRef Ref_MyPath As GraphicsPath)
        Try
            ' Two concentric ellipses under the path's default Alternate fill leave a ring
            ' LineWidth thick. For a 100×100 control with width 3, the outer box is (0,0,100,100)
            ' and the inner one (3,3,94,94). In edit mode SetChangeRegion_EditMode later switches
            ' the path to Winding, which no longer excludes the inner ellipse.
            Ref_MyPath.AddEllipse(New Rectangle(0, 0, Me.Width, Me.Height))
            Ref_MyPath.AddEllipse(New Rectangle(Me.IntCls_PenWidth, Me.IntCls_PenWidth, Me.Width - (Me.IntCls_PenWidth * 2), Me.Height - (Me.IntCls_PenWidth * 2)))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    Private Sub ChangeRegion_Shape_PaintCircle(ByRef Ref_MyPath As GraphicsPath)
        Try
            ' A single ellipse filling the control's bounds gives a solid disc.
            Ref_MyPath.AddEllipse(New Rectangle(0, 0, Me.Width, Me.Height))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    Private Sub ChangeRegion_Shape_FrameCircle(ByRef Ref_MyPath As GraphicsPath)
        ' The control's region is the full ellipse, while the picture box over it gets a
        ' ring-shaped Region LineWidth thick. The ring shows in FrameColor and the interior shows
        ' the control itself.
        Try
            Me.Pic_New()
            Using Path As New System.Drawing.Drawing2D.GraphicsPath
                With Me.Cls_PicBox
                    ' The ring is measured from the picture box's own size, which follows the
                    ' control through Dock Fill.
                    Path.AddEllipse(New Rectangle(0, 0, .Width, .Height))
                    Path.AddEllipse(New Rectangle(Me.IntCls_PenWidth, Me.IntCls_PenWidth, .Width - (Me.IntCls_PenWidth * 2), .Height - (Me.IntCls_PenWidth * 2)))
                End With
                Me.Cls_PicBox.Region = New System.Drawing.Region(Path)
            End Using
            Ref_MyPath.AddEllipse(New Rectangle(0, 0, Me.Width, Me.Height))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    Private Sub ChangeRegion_Shape_Square(ByRef Ref_MyPath As GraphicsPath)
        Try
            ' An outer and an inner rectangle under Alternate leave a frame LineWidth wide; a
            ' 50×30 control with width 2 gets the inner rectangle (2,2,46,26).
            Ref_MyPath.AddRectangle(New Rectangle(0, 0, Me.Width, Me.Height))
            Ref_MyPath.AddRectangle(New Rectangle(Me.IntCls_PenWidth, Me.IntCls_PenWidth, Me.Width - (Me.IntCls_PenWidth * 2), Me.Height - (Me.IntCls_PenWidth * 2)))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    Private Sub ChangeRegion_Shape_PaintSquare(ByRef Ref_MyPath As GraphicsPath)
        Try
            ' One rectangle equal to the bounds keeps the whole control visible.
            Ref_MyPath.AddRectangle(New Rectangle(0, 0, Me.Width, Me.Height))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    Private Sub ChangeRegion_Shape_FrameSquare(ByRef Ref_MyPath As GraphicsPath)
        ' Same arrangement as FrameCircle with rectangles: a solid control region, with the
        ' picture box clipped to a frame LineWidth wide.
        Try
            Me.Pic_New()
            Using Path As New System.Drawing.Drawing2D.GraphicsPath
                With Me.Cls_PicBox
                    Path.AddRectangle(New Rectangle(0, 0, .Width, .Height))
                    Path.AddRectangle(New Rectangle(Me.IntCls_PenWidth, Me.IntCls_PenWidth, .Width - (Me.IntCls_PenWidth * 2), .Height - (Me.IntCls_PenWidth * 2)))
                End With
                Me.Cls_PicBox.Region = New System.Drawing.Region(Path)
            End Using
            Ref_MyPath.AddRectangle(New Rectangle(0, 0, Me.Width, Me.Height))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    Private Sub ChangeRegion_Shape_Cross(ByRef Ref_MyPath As GraphicsPath)
        Try
            ' Builds two four-point bands, one per diagonal, and fills point Cnt of both bands on
            ' each pass. Width 1 makes one-pixel bands; wider pens cut back half the width
            ' (integer division) at each corner.
            Dim MyPoint1(3) As Point
            Dim MyPoint2(3) As Point

            For Cnt As Integer = 0 To MyPoint1.Length - 1
                MyPoint1(Cnt) = New Point()
                MyPoint2(Cnt) = New Point()
                Select Case Me.IntCls_PenWidth
                    Case 1
                        Select Case Cnt
                            Case 0
                                MyPoint1(Cnt).X = 0
                                MyPoint1(Cnt).Y = 0
                                MyPoint2(Cnt).X = 0
                                MyPoint2(Cnt).Y = Me.Height - Me.IntCls_PenWidth

                            Case 1
                                ' MyPoint1(Cnt) was just created at (0,0), so this yields
                                ' LineWidth.
                                MyPoint1(Cnt).X = MyPoint1(Cnt).X + Me.IntCls_PenWidth
                                MyPoint1(Cnt).Y = 0
                                MyPoint2(Cnt).X = Me.Width - (Me.IntCls_PenWidth)
                                MyPoint2(Cnt).Y = 0

                            Case 2
                                MyPoint1(Cnt).X = Me.Width
                                MyPoint1(Cnt).Y = Me.Height - Me.IntCls_PenWidth
                                MyPoint2(Cnt).X = Me.Width
                                MyPoint2(Cnt).Y = 0

                            Case 3
                                MyPoint1(Cnt).X = Me.Width
                                MyPoint1(Cnt).Y = Me.Height
                                MyPoint2(Cnt).X = 0
                                MyPoint2(Cnt).Y = Me.Height
                        End Select

                    ' Worked example for 100×100 with width 10 (half 5): MyPoint1 is
                    ' (0,5),(5,0),(100,95),(95,100), the top-left to bottom-right band, and
                    ' MyPoint2 is (0,95),(95,0),(100,5),(5,100), the other diagonal.
                    Case Else
                        Select Case Cnt
                            Case 0
                                MyPoint1(Cnt).X = 0
                                MyPoint1(Cnt).Y = Me.IntCls_PenWidth \ 2
                                MyPoint2(Cnt).X = 0
                                MyPoint2(Cnt).Y = Me.Height - (Me.IntCls_PenWidth \ 2)

                            Case 1
                                MyPoint1(Cnt).X = Me.IntCls_PenWidth \ 2
                                MyPoint1(Cnt).Y = 0
                                MyPoint2(Cnt).X = Me.Width - (Me.IntCls_PenWidth \ 2)
                                MyPoint2(Cnt).Y = 0

                            Case 2
                                MyPoint1(Cnt).X = Me.Width
                                MyPoint1(Cnt).Y = Me.Height - (Me.IntCls_PenWidth \ 2)
                                MyPoint2(Cnt).X = Me.Width
                                MyPoint2(Cnt).Y = Me.IntCls_PenWidth \ 2

                            Case 3
                                MyPoint1(Cnt).X = Me.Width - (Me.IntCls_PenWidth \ 2)
                                MyPoint1(Cnt).Y = Me.Height
                                MyPoint2(Cnt).X = Me.IntCls_PenWidth \ 2
                                MyPoint2(Cnt).Y = Me.Height
                        End Select
                End Select
                ' The Hosei offset shifts every point after its base position is set.
                MyPoint1(Cnt).X = MyPoint1(Cnt).X + Me.IntCls_Hosei_X
                MyPoint1(Cnt).Y = MyPoint1(Cnt).Y + Me.IntCls_Hosei_Y
                MyPoint2(Cnt).X = MyPoint2(Cnt).X + Me.IntCls_Hosei_X
                MyPoint2(Cnt).Y = MyPoint2(Cnt).Y + Me.IntCls_Hosei_Y
            Next

            ' Both bands wind the same way, so Winding keeps the centre where they overlap inside
            ' the region; Alternate would cut it out.
            Ref_MyPath.FillMode = Drawing2D.FillMode.Winding
            Ref_MyPath.AddPolygon(MyPoint1)
            Ref_MyPath.AddPolygon(MyPoint2)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    Private Sub ChangeRegion_Shape_Plus(ByRef Ref_MyPath As GraphicsPath)
        Try
            Dim MyPoint1(3) As Point
            Dim MyPoint2(3) As Point
            Dim MyPoint3(3) As Point

            Dim CenterX As Integer
            Dim CenterY As Integer

            ' Fix truncates the floating-point quotient, so a width of 101 gives 50.5 and then 50.
            CenterX = Fix(Me.Width / 2)
            CenterY = Fix(Me.Height / 2)

            Select Case Me.IntCls_PenWidth
                Case 1

                Case Else
                    ' Wider pens start the bar half a pen before the middle: a control 100 wide
                    ' with width 10 gets CenterX 45, so the bar spans 45 to 55. Width 1 keeps
                    ' CenterX at Width / 2.
                    CenterX = Fix((Me.Width - Me.IntCls_PenWidth) / 2)
                    CenterY = Fix((Me.Height - Me.IntCls_PenWidth) / 2)
            End Select

            For Cnt As Integer = 0 To MyPoint1.Length - 1
                MyPoint1(Cnt) = New Point()
                MyPoint2(Cnt) = New Point()
                MyPoint3(Cnt) = New Point()
                ' MyPoint1 is the full-height vertical bar, MyPoint2 the left arm ending at
                ' CenterX, and MyPoint3 the right arm starting at CenterX + LineWidth. For 100×100
                ' with width 10, MyPoint2 is (0,45),(45,45),(45,55),(0,55).
                Select Case Cnt
                    Case 0
                        MyPoint1(Cnt).X = CenterX
                        MyPoint1(Cnt).Y = 0
                        MyPoint2(Cnt).X = 0
                        MyPoint2(Cnt).Y = CenterY
                        MyPoint3(Cnt).X = CenterX + Me.IntCls_PenWidth
                        MyPoint3(Cnt).Y = CenterY

                    Case 1
                        MyPoint1(Cnt).X = CenterX
                        MyPoint1(Cnt).Y = Me.Height
                        MyPoint2(Cnt).X = CenterX
                        MyPoint2(Cnt).Y = CenterY
                        MyPoint3(Cnt).X = Me.Width
                        MyPoint3(Cnt).Y = CenterY

                    Case 2
                        MyPoint1(Cnt).X = CenterX + Me.IntCls_PenWidth
                        MyPoint1(Cnt).Y = Me.Height
                        MyPoint2(Cnt).X = CenterX
                        MyPoint2(Cnt).Y = CenterY + Me.IntCls_PenWidth
                        MyPoint3(Cnt).X = Me.Width
                        MyPoint3(Cnt).Y = CenterY + Me.IntCls_PenWidth

                    Case 3
                        MyPoint1(Cnt).X = CenterX + Me.IntCls_PenWidth
                        MyPoint1(Cnt).Y = 0
                        MyPoint2(Cnt).X = 0
                        MyPoint2(Cnt).Y = CenterY + Me.IntCls_PenWidth
                        MyPoint3(Cnt).X = CenterX + Me.IntCls_PenWidth
                        MyPoint3(Cnt).Y = CenterY + Me.IntCls_PenWidth
                End Select
                MyPoint1(Cnt).X = MyPoint1(Cnt).X + Me.IntCls_Hosei_X
                MyPoint1(Cnt).Y = MyPoint1(Cnt).Y + Me.IntCls_Hosei_Y
                MyPoint2(Cnt).X = MyPoint2(Cnt).X + Me.IntCls_Hosei_X
                MyPoint2(Cnt).Y = MyPoint2(Cnt).Y + Me.IntCls_Hosei_Y
                MyPoint3(Cnt).X = MyPoint3(Cnt).X + Me.IntCls_Hosei_X
                MyPoint3(Cnt).Y = MyPoint3(Cnt).Y + Me.IntCls_Hosei_Y
            Next

            ' The three parts are added as separate figures; Winding keeps the places where they
            ' touch filled.
            Ref_MyPath.FillMode = Drawing2D.FillMode.Winding
            Ref_MyPath.AddPolygon(MyPoint1)
            Ref_MyPath.AddPolygon(MyPoint2)
            Ref_MyPath.AddPolygon(MyPoint3)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    Private Sub ChangeRegion_Shape_CrossPlus(ByRef Ref_MyPath As GraphicsPath)
        ' Combines the Plus bars (MyPoint1 to MyPoint3) with the Cross bands (MyPoint4 and
        ' MyPoint5), computed exactly as in ChangeRegion_Shape_Plus and ChangeRegion_Shape_Cross.
        Try
            Dim MyPoint1(3) As Point
            Dim MyPoint2(3) As Point
            Dim MyPoint3(3) As Point

            Dim MyPoint4(3) As Point
            Dim MyPoint5(3) As Point

            Dim CenterX As Integer
            Dim CenterY As Integer

            ' The centre follows the Plus rule: Width / 2 for width 1, otherwise (Width -
            ' LineWidth) / 2 truncated.
            CenterX = Fix(Me.Width / 2)
            CenterY = Fix(Me.Height / 2)

            Select Case Me.IntCls_PenWidth
                Case 1

                Case Else
                    CenterX = Fix((Me.Width - Me.IntCls_PenWidth) / 2)
                    CenterY = Fix((Me.Height - Me.IntCls_PenWidth) / 2)
            End Select

            For Cnt As Integer = 0 To MyPoint1.Length - 1
                MyPoint1(Cnt) = New Point()
                MyPoint2(Cnt) = New Point()
                MyPoint3(Cnt) = New Point()
                Select Case Cnt
                    Case 0
                        MyPoint1(Cnt).X = CenterX
                        MyPoint1(Cnt).Y = 0
                        MyPoint2(Cnt).X = 0
                        MyPoint2(Cnt).Y = CenterY
                        MyPoint3(Cnt).X = CenterX + Me.IntCls_PenWidth
                        MyPoint3(Cnt).Y = CenterY

                    Case 1
                        MyPoint1(Cnt).X = CenterX
                        MyPoint1(Cnt).Y = Me.Height
                        MyPoint2(Cnt).X = CenterX
                        MyPoint2(Cnt).Y = CenterY
                        MyPoint3(Cnt).X = Me.Width
                        MyPoint3(Cnt).Y = CenterY

                    Case 2
                        MyPoint1(Cnt).X = CenterX + Me.IntCls_PenWidth
                        MyPoint1(Cnt).Y = Me.Height
                        MyPoint2(Cnt).X = CenterX
                        MyPoint2(Cnt).Y = CenterY + Me.IntCls_PenWidth
                        MyPoint3(Cnt).X = Me.Width
                        MyPoint3(Cnt).Y = CenterY + Me.IntCls_PenWidth

                    Case 3
                        MyPoint1(Cnt).X = CenterX + Me.IntCls_PenWidth
                        MyPoint1(Cnt).Y = 0
                        MyPoint2(Cnt).X = 0
                        MyPoint2(Cnt).Y = CenterY + Me.IntCls_PenWidth
                        MyPoint3(Cnt).X = CenterX + Me.IntCls_PenWidth
                        MyPoint3(Cnt).Y = CenterY + Me.IntCls_PenWidth
                End Select
                MyPoint1(Cnt).X = MyPoint1(Cnt).X + Me.IntCls_Hosei_X
                MyPoint1(Cnt).Y = MyPoint1(Cnt).Y + Me.IntCls_Hosei_Y
                MyPoint2(Cnt).X = MyPoint2(Cnt).X + Me.IntCls_Hosei_X
                MyPoint2(Cnt).Y = MyPoint2(Cnt).Y + Me.IntCls_Hosei_Y
                MyPoint3(Cnt).X = MyPoint3(Cnt).X + Me.IntCls_Hosei_X
                MyPoint3(Cnt).Y = MyPoint3(Cnt).Y + Me.IntCls_Hosei_Y
            Next

            ' Second loop: the two diagonal bands, with the same width-1 and half-width cases as
            ' ChangeRegion_Shape_Cross.
            For Cnt As Integer = 0 To MyPoint4.Length - 1
                MyPoint4(Cnt) = New Point()
                MyPoint5(Cnt) = New Point()
                Select Case Me.IntCls_PenWidth
                    Case 1
                        Select Case Cnt
                            Case 0
                                MyPoint4(Cnt).X = 0
                                MyPoint4(Cnt).Y = 0
                                MyPoint5(Cnt).X = 0
                                MyPoint5(Cnt).Y = Me.Height - Me.IntCls_PenWidth

                            Case 1
                                MyPoint4(Cnt).X = MyPoint4(Cnt).X + Me.IntCls_PenWidth
                                MyPoint4(Cnt).Y = 0
                                MyPoint5(Cnt).X = Me.Width - (Me.IntCls_PenWidth)
                                MyPoint5(Cnt).Y = 0

                            Case 2
                                MyPoint4(Cnt).X = Me.Width
                                MyPoint4(Cnt).Y = Me.Height - Me.IntCls_PenWidth
                                MyPoint5(Cnt).X = Me.Width
                                MyPoint5(Cnt).Y = 0

                            Case 3
                                MyPoint4(Cnt).X = Me.Width
                                MyPoint4(Cnt).Y = Me.Height
                                MyPoint5(Cnt).X = 0
                                MyPoint5(Cnt).Y = Me.Height
                        End Select

                    Case Else
                        Select Case Cnt
                            Case 0
                                MyPoint4(Cnt).X = 0
                                MyPoint4(Cnt).Y = Me.IntCls_PenWidth \ 2
                                MyPoint5(Cnt).X = 0
                                MyPoint5(Cnt).Y = Me.Height - (Me.IntCls_PenWidth \ 2)

                            Case 1
                                MyPoint4(Cnt).X = Me.IntCls_PenWidth \ 2
                                MyPoint4(Cnt).Y = 0
                                MyPoint5(Cnt).X = Me.Width - (Me.IntCls_PenWidth \ 2)
                                MyPoint5(Cnt).Y = 0

                            Case 2
                                MyPoint4(Cnt).X = Me.Width
                                MyPoint4(Cnt).Y = Me.Height - (Me.IntCls_PenWidth \ 2)
                                MyPoint5(Cnt).X = Me.Width
                                MyPoint5(Cnt).Y = Me.IntCls_PenWidth \ 2

                            Case 3
                                MyPoint4(Cnt).X = Me.Width - (Me.IntCls_PenWidth \ 2)
                                MyPoint4(Cnt).Y = Me.Height
                                MyPoint5(Cnt).X = Me.IntCls_PenWidth \ 2
                                MyPoint5(Cnt).Y = Me.Height
                        End Select
                End Select
                MyPoint4(Cnt).X = MyPoint4(Cnt).X + Me.IntCls_Hosei_X
                MyPoint4(Cnt).Y = MyPoint4(Cnt).Y + Me.IntCls_Hosei_Y
                MyPoint5(Cnt).X = MyPoint5(Cnt).X + Me.IntCls_Hosei_X
                MyPoint5(Cnt).Y = MyPoint5(Cnt).Y + Me.IntCls_Hosei_Y
            Next

            Ref_MyPath.FillMode = Drawing2D.FillMode.Alternate
            Ref_MyPath.AddPolygon(MyPoint1)
            Ref_MyPath.AddPolygon(MyPoint2)
            Ref_MyPath.AddPolygon(MyPoint3)
            Ref_MyPath.AddPolygon(MyPoint4)
            Ref_MyPath.AddPolygon(MyPoint5)

            ' The region is built with this final Winding mode, which applies to every figure in
            ' the path, including the plus bars added above.
            Ref_MyPath.FillMode = Drawing2D.FillMode.Winding
            Ref_MyPath.AddPolygon(MyPoint4)
            Ref_MyPath.AddPolygon(MyPoint5)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    Private Sub ChangeRegion_Shape_Dot(ByRef Ref_MyPath As GraphicsPath)
        ' A square LineWidth on each side, placed by the Plus centring rule: 100×100 with width 10
        ' gives (45,45,10,10), and width 1 gives one pixel at (50,50). No Hosei offset is applied.
        Try
            Dim MyPoint1(3) As Point
            Dim MyPoint2(3) As Point
            Dim MyPoint3(3) As Point

            Dim CenterX As Integer
            Dim CenterY As Integer

            CenterX = Fix(Me.Width / 2)
            CenterY = Fix(Me.Height / 2)

            Select Case Me.IntCls_PenWidth
                Case 1

                Case Else
                    CenterX = Fix((Me.Width - Me.IntCls_PenWidth) / 2)
                    CenterY = Fix((Me.Height - Me.IntCls_PenWidth) / 2)
            End Select

            Ref_MyPath.AddRectangle(New Rectangle(CenterX, CenterY, IntCls_PenWidth, IntCls_PenWidth))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    Private Sub ChangeRegion_Shape_SelectXYCross(ByRef Ref_MyPath As GraphicsPath)
        Try
            ' Four arms, each a four-point band from one corner to (Select_X, Select_Y): MyPoint1
            ' from top-left, MyPoint2 from bottom-left, MyPoint3 from top-right, MyPoint4 from
            ' bottom-right. Each pass of the loop fills point Cnt of every arm.
            Dim MyPoint1(3) As Point
            Dim MyPoint2(3) As Point
            Dim MyPoint3(3) As Point
            Dim MyPoint4(3) As Point

            For Cnt As Integer = 0 To MyPoint1.Length - 1
                MyPoint1(Cnt) = New Point()
                MyPoint2(Cnt) = New Point()
                MyPoint3(Cnt) = New Point()
                MyPoint4(Cnt) = New Point()
                Select Case Me.IntCls_PenWidth
                    ' With width 1 each arm is one pixel wide, running from its corner to the
                    ' chosen point.
                    Case 1
                        Select Case Cnt
                            Case 0
                                MyPoint1(Cnt).X = 0
                                MyPoint1(Cnt).Y = 0
                                MyPoint2(Cnt).X = 0
                                MyPoint2(Cnt).Y = Me.Height - Me.IntCls_PenWidth
                                MyPoint3(Cnt).X = Me.Width - Me.IntCls_PenWidth
                                MyPoint3(Cnt).Y = 0
                                MyPoint4(Cnt).X = Me.Width
                                MyPoint4(Cnt).Y = Me.Height - Me.IntCls_PenWidth

                            Case 1
                                MyPoint1(Cnt).X = Me.IntCls_PenWidth
                                MyPoint1(Cnt).Y = 0
                                MyPoint2(Cnt).X = Me.IntCls_Select_X - Me.IntCls_PenWidth
                                MyPoint2(Cnt).Y = Me.IntCls_Select_Y
                                MyPoint3(Cnt).X = Me.IntCls_Select_X
                                MyPoint3(Cnt).Y = Me.IntCls_Select_Y - Me.IntCls_PenWidth
                                MyPoint4(Cnt).X = Me.IntCls_Select_X + Me.IntCls_PenWidth
                                MyPoint4(Cnt).Y = Me.IntCls_Select_Y

                            Case 2
                                MyPoint1(Cnt).X = Me.IntCls_Select_X + Me.IntCls_PenWidth
                                MyPoint1(Cnt).Y = Me.IntCls_Select_Y
                                MyPoint2(Cnt).X = Me.IntCls_Select_X
                                MyPoint2(Cnt).Y = Me.IntCls_Select_Y
                                MyPoint3(Cnt).X = Me.IntCls_Select_X
                                MyPoint3(Cnt).Y = Me.IntCls_Select_Y
                                MyPoint4(Cnt).X = Me.IntCls_Select_X
                                MyPoint4(Cnt).Y = Me.IntCls_Select_Y

                            Case 3
                                MyPoint1(Cnt).X = Me.IntCls_Select_X
                                MyPoint1(Cnt).Y = Me.IntCls_Select_Y
                                MyPoint2(Cnt).X = 0
                                MyPoint2(Cnt).Y = Me.Height
                                MyPoint3(Cnt).X = Me.Width
                                MyPoint3(Cnt).Y = 0
                                MyPoint4(Cnt).X = Me.Width
                                MyPoint4(Cnt).Y = Me.Height
                        End Select

                    ' Example with width 6 (half 3), 100×100 and the point at 40,60: MyPoint1 is
                    ' (0,3),(3,0),(43,60),(37,60), and MyPoint3 is (97,0),(40,57),(40,63),(100,3).
                    Case Else
                        Select Case Cnt
                            Case 0
                                MyPoint1(Cnt).X = 0
                                MyPoint1(Cnt).Y = Me.IntCls_PenWidth \ 2
                                MyPoint2(Cnt).X = 0
                                MyPoint2(Cnt).Y = Me.Height - (Me.IntCls_PenWidth \ 2)
                                MyPoint3(Cnt).X = Me.Width - (Me.IntCls_PenWidth \ 2)
                                MyPoint3(Cnt).Y = 0
                                MyPoint4(Cnt).X = Me.Width
                                MyPoint4(Cnt).Y = Me.Height - (Me.IntCls_PenWidth \ 2)

                            Case 1
                                MyPoint1(Cnt).X = Me.IntCls_PenWidth \ 2
                                MyPoint1(Cnt).Y = 0
                                MyPoint2(Cnt).X = Me.IntCls_Select_X - (Me.IntCls_PenWidth \ 2)
                                MyPoint2(Cnt).Y = Me.IntCls_Select_Y
                                MyPoint3(Cnt).X = Me.IntCls_Select_X
                                MyPoint3(Cnt).Y = Me.IntCls_Select_Y - (Me.IntCls_PenWidth \ 2)
                                MyPoint4(Cnt).X = Me.IntCls_Select_X + (Me.IntCls_PenWidth \ 2)
                                MyPoint4(Cnt).Y = Me.IntCls_Select_Y

                            Case 2
                                MyPoint1(Cnt).X = Me.IntCls_Select_X + (Me.IntCls_PenWidth \ 2)
                                MyPoint1(Cnt).Y = Me.IntCls_Select_Y
                                MyPoint2(Cnt).X = Me.IntCls_Select_X + (Me.IntCls_PenWidth \ 2)
                                MyPoint2(Cnt).Y = Me.IntCls_Select_Y
                                MyPoint3(Cnt).X = Me.IntCls_Select_X
                                MyPoint3(Cnt).Y = Me.IntCls_Select_Y + (Me.IntCls_PenWidth \ 2)
                                MyPoint4(Cnt).X = Me.IntCls_Select_X - (Me.IntCls_PenWidth \ 2)
                                MyPoint4(Cnt).Y = Me.IntCls_Select_Y

                            Case 3
                                MyPoint1(Cnt).X = Me.IntCls_Select_X - (Me.IntCls_PenWidth \ 2)
                                MyPoint1(Cnt).Y = Me.IntCls_Select_Y
                                MyPoint2(Cnt).X = Me.IntCls_PenWidth \ 2
                                MyPoint2(Cnt).Y = Me.Height
                                MyPoint3(Cnt).X = Me.Width
                                MyPoint3(Cnt).Y = Me.IntCls_PenWidth \ 2
                                MyPoint4(Cnt).X = Me.Width - (Me.IntCls_PenWidth \ 2)
                                MyPoint4(Cnt).Y = Me.Height
                        End Select
                End Select
                MyPoint1(Cnt).X = MyPoint1(Cnt).X + Me.IntCls_Hosei_X
                MyPoint1(Cnt).Y = MyPoint1(Cnt).Y + Me.IntCls_Hosei_Y
                MyPoint2(Cnt).X = MyPoint2(Cnt).X + Me.IntCls_Hosei_X
                MyPoint2(Cnt).Y = MyPoint2(Cnt).Y + Me.IntCls_Hosei_Y
                MyPoint3(Cnt).X = MyPoint3(Cnt).X + Me.IntCls_Hosei_X
                MyPoint3(Cnt).Y = MyPoint3(Cnt).Y + Me.IntCls_Hosei_Y
                MyPoint4(Cnt).X = MyPoint4(Cnt).X + Me.IntCls_Hosei_X
                MyPoint4(Cnt).Y = MyPoint4(Cnt).Y + Me.IntCls_Hosei_Y
            Next

            Ref_MyPath.FillMode = Drawing2D.FillMode.Winding
            Ref_MyPath.AddPolygon(MyPoint1)
            Ref_MyPath.AddPolygon(MyPoint2)
            Ref_MyPath.AddPolygon(MyPoint3)
            Ref_MyPath.AddPolygon(MyPoint4)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    Private Sub ChangeRegion_Shape_Line(ByRef Ref_MyPath As GraphicsPath)
        Try


            ' The line is one four-point band along the diagonal chosen by LineSlantingStyle.
            ' Width 1 makes it one pixel thick; wider pens trim half the width at each end.
            Dim MyPoint1(3) As Point
            For Cnt As Integer = 0 To MyPoint1.Length - 1
                MyPoint1(Cnt) = New Point()
                Select Case Me.IntCls_PenWidth
                    Case 1
                        Select Case Me.IntCls_Shape_Line_Slanting_Style
                            Case CYRIBEX_Shape_Line_Slanting_Style.Right_Down
                                Select Case Cnt
                                    Case 0
                                        MyPoint1(Cnt).X = 0
                                        MyPoint1(Cnt).Y = 0

                                    Case 1
                                        MyPoint1(Cnt).X = MyPoint1(Cnt).X + Me.IntCls_PenWidth
                                        MyPoint1(Cnt).Y = 0

                                    Case 2
                                        MyPoint1(Cnt).X = Me.Width
                                        MyPoint1(Cnt).Y = Me.Height - Me.IntCls_PenWidth

                                    Case 3
                                        MyPoint1(Cnt).X = Me.Width
                                        MyPoint1(Cnt).Y = Me.Height
                                End Select

                            Case CYRIBEX_Shape_Line_Slanting_Style.Right_Up
                                Select Case Cnt
                                    Case 0
                                        MyPoint1(Cnt).X = 0
                                        MyPoint1(Cnt).Y = Me.Height

                                    Case 1
                                        MyPoint1(Cnt).X = MyPoint1(Cnt).X + Me.IntCls_PenWidth
                                        MyPoint1(Cnt).Y = Me.Height

                                    Case 2
                                        MyPoint1(Cnt).X = Me.Width
                                        MyPoint1(Cnt).Y = 0 + Me.IntCls_PenWidth

                                    Case 3
                                        MyPoint1(Cnt).X = Me.Width
                                        MyPoint1(Cnt).Y = 0
                                End Select

                            ' Any other slanting value leaves the points at (0,0) plus the Hosei
                            ' offset.
                            Case Else

                        End Select

                    ' Example for 100×50, Right_Up, width 4 (half 2):
                    ' (0,48),(2,50),(100,2),(98,0).
                    Case Else
                        Select Case Me.IntCls_Shape_Line_Slanting_Style
                            Case CYRIBEX_Shape_Line_Slanting_Style.Right_Down
                                Select Case Cnt
                                    Case 0
                                        MyPoint1(Cnt).X = 0
                                        MyPoint1(Cnt).Y = Me.IntCls_PenWidth \ 2

                                    Case 1
                                        MyPoint1(Cnt).X = Me.IntCls_PenWidth \ 2
                                        MyPoint1(Cnt).Y = 0

                                    Case 2
                                        MyPoint1(Cnt).X = Me.Width
                                        MyPoint1(Cnt).Y = Me.Height - (Me.IntCls_PenWidth \ 2)

                                    Case 3
                                        MyPoint1(Cnt).X = Me.Width - (Me.IntCls_PenWidth \ 2)
                                        MyPoint1(Cnt).Y = Me.Height
                                End Select

                            Case CYRIBEX_Shape_Line_Slanting_Style.Right_Up
                                Select Case Cnt
                                    Case 0
                                        MyPoint1(Cnt).X = 0
                                        MyPoint1(Cnt).Y = Me.Height - (Me.IntCls_PenWidth \ 2)

                                    Case 1
                                        MyPoint1(Cnt).X = Me.IntCls_PenWidth \ 2
                                        MyPoint1(Cnt).Y = Me.Height

                                    Case 2
                                        MyPoint1(Cnt).X = Me.Width
                                        MyPoint1(Cnt).Y = Me.IntCls_PenWidth \ 2

                                    Case 3
                                        MyPoint1(Cnt).X = Me.Width - (Me.IntCls_PenWidth \ 2)
                                        MyPoint1(Cnt).Y = 0
                                End Select

                            Case Else

                        End Select
                End Select
                MyPoint1(Cnt).X = MyPoint1(Cnt).X + Me.IntCls_Hosei_X
                MyPoint1(Cnt).Y = MyPoint1(Cnt).Y + Me.IntCls_Hosei_Y
            Next

            Ref_MyPath.FillMode = Drawing2D.FillMode.Winding
            Ref_MyPath.AddPolygon(MyPoint1)

            ' Arrowheads are extra triangles in the same path, placed in control coordinates
            ' without the Hosei offset.
            Select Case Me.IntCls_Shape_Line_Start_Arrow_Style
                Case CYRIBEX_Shape_Line_Arrow_Style.Arrow_Nothing

                Case Else
                    If Me.IntCls_Shape_Line_Start_Arrow_Style = CYRIBEX_Shape_Line_Arrow_Style.Arrow_1 Then
                        Select Case Me.IntCls_Shape_Line_Slanting_Style
                            Case CYRIBEX_Shape_Line_Slanting_Style.Right_Down
                                ' ReDim without Preserve replaces the array with three new points
                                ' at (0,0), so none of the line's points carry over.
                                ReDim MyPoint1(2)
                                MyPoint1(0).X = 0
                                MyPoint1(0).Y = 0
                                ' Legs are LineArrowSize × LineWidth: size 5 with width 2 gives
                                ' the triangle (0,0),(10,0),(0,10).
                                MyPoint1(1).X = Me.IntCls_Shape_Line_Arrow_Size * Me.IntCls_PenWidth
                                MyPoint1(1).Y = 0
                                MyPoint1(2).X = 0
                                MyPoint1(2).Y = Me.IntCls_Shape_Line_Arrow_Size * Me.IntCls_PenWidth

                            Case CYRIBEX_Shape_Line_Slanting_Style.Right_Up
                                ReDim MyPoint1(2)
                                MyPoint1(0).X = 0
                                MyPoint1(0).Y = Me.Height
                                MyPoint1(1).X = Me.IntCls_Shape_Line_Arrow_Size * Me.IntCls_PenWidth
                                MyPoint1(1).Y = Me.Height
                                MyPoint1(2).X = 0
                                ' For Right_Up the triangle sits at the bottom-left corner; height
                                ' 50 with 10-pixel legs gives (0,50),(10,50),(0,40).
                                MyPoint1(2).Y = Me.Height - (Me.IntCls_Shape_Line_Arrow_Size * Me.IntCls_PenWidth)

                        End Select
                    End If
                    Ref_MyPath.AddPolygon(MyPoint1)

            End Select

            Select Case Me.IntCls_Shape_Line_End_Arrow_Style
                Case CYRIBEX_Shape_Line_Arrow_Style.Arrow_Nothing

                Case Else
                    If Me.IntCls_Shape_Line_End_Arrow_Style = CYRIBEX_Shape_Line_Arrow_Style.Arrow_1 Then
                        Select Case Me.IntCls_Shape_Line_Slanting_Style
                            Case CYRIBEX_Shape_Line_Slanting_Style.Right_Down
                                ReDim MyPoint1(2)
                                ' End triangles mirror the start ones at the opposite corner;
                                ' 100×50 with 10-pixel legs and Right_Down gives
                                ' (100,50),(90,50),(100,40).
                                MyPoint1(0).X = Me.Width
                                MyPoint1(0).Y = Me.Height
                                MyPoint1(1).X = Me.Width - (Me.IntCls_Shape_Line_Arrow_Size * Me.IntCls_PenWidth)
                                MyPoint1(1).Y = Me.Height
                                MyPoint1(2).X = Me.Width
                                MyPoint1(2).Y = Me.Height - (Me.IntCls_Shape_Line_Arrow_Size * Me.IntCls_PenWidth)

                            Case CYRIBEX_Shape_Line_Slanting_Style.Right_Up
                                ReDim MyPoint1(2)
                                MyPoint1(0).X = Me.Width
                                MyPoint1(0).Y = 0
                                MyPoint1(1).X = Me.Width - (Me.IntCls_Shape_Line_Arrow_Size * Me.IntCls_PenWidth)
                                MyPoint1(1).Y = 0
                                MyPoint1(2).X = Me.Width
                                MyPoint1(2).Y = (Me.IntCls_Shape_Line_Arrow_Size * Me.IntCls_PenWidth)
                        End Select
                    End If
                    Ref_MyPath.AddPolygon(MyPoint1)

            End Select


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' シェイプを再描画します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    ''' <param name="IntVal_No">1=本体 2=編集モード用</param>
    Private Sub ChangeRegion_Shape_PaintCirclePlus(ByRef Ref_MyPath As GraphicsPath, ByVal IntVal_No As Integer)
        ' IntVal_No 1 builds the disc and its vertical bar, plus the arms outside edit mode.
        ' IntVal_No 2 adds only the arms, and ChangeRegion calls it after the handles. Both calls
        ' compute the same bars from the same centre.
        Try
            Select Case IntVal_No
                Case 1
                    Ref_MyPath.FillMode = Drawing2D.FillMode.Winding
                    Ref_MyPath.AddEllipse(New Rectangle(0, 0, Me.Width, Me.Height))

                Case 2

            End Select

            Dim MyPoint1(3) As Point
            Dim MyPoint2(3) As Point
            Dim MyPoint3(3) As Point

            Dim CenterX As Integer
            Dim CenterY As Integer

            ' Same centring rule as Plus; for 100×100 with width 10 the bar spans x 45 to 55.
            CenterX = Fix(Me.Width / 2)
            CenterY = Fix(Me.Height / 2)

            Select Case Me.IntCls_PenWidth
                Case 1

                Case Else
                    CenterX = Fix((Me.Width - Me.IntCls_PenWidth) / 2)
                    CenterY = Fix((Me.Height - Me.IntCls_PenWidth) / 2)
            End Select

            For Cnt As Integer = 0 To MyPoint1.Length - 1
                MyPoint1(Cnt) = New Point()
                MyPoint2(Cnt) = New Point()
                MyPoint3(Cnt) = New Point()
                Select Case Cnt
                    Case 0
                        MyPoint1(Cnt).X = CenterX
                        MyPoint1(Cnt).Y = 0
                        MyPoint2(Cnt).X = 0
                        MyPoint2(Cnt).Y = CenterY
                        MyPoint3(Cnt).X = CenterX + Me.IntCls_PenWidth
                        MyPoint3(Cnt).Y = CenterY

                    Case 1
                        MyPoint1(Cnt).X = CenterX
                        MyPoint1(Cnt).Y = Me.Height
                        MyPoint2(Cnt).X = CenterX
                        MyPoint2(Cnt).Y = CenterY
                        MyPoint3(Cnt).X = Me.Width
                        MyPoint3(Cnt).Y = CenterY

                    Case 2
                        MyPoint1(Cnt).X = CenterX + Me.IntCls_PenWidth
                        MyPoint1(Cnt).Y = Me.Height
                        MyPoint2(Cnt).X = CenterX
                        MyPoint2(Cnt).Y = CenterY + Me.IntCls_PenWidth
                        MyPoint3(Cnt).X = Me.Width
                        MyPoint3(Cnt).Y = CenterY + Me.IntCls_PenWidth

                    Case 3
                        MyPoint1(Cnt).X = CenterX + Me.IntCls_PenWidth
                        MyPoint1(Cnt).Y = 0
                        MyPoint2(Cnt).X = 0
                        MyPoint2(Cnt).Y = CenterY + Me.IntCls_PenWidth
                        MyPoint3(Cnt).X = CenterX + Me.IntCls_PenWidth
                        MyPoint3(Cnt).Y = CenterY + Me.IntCls_PenWidth
                End Select
                MyPoint1(Cnt).X = MyPoint1(Cnt).X + Me.IntCls_Hosei_X
                MyPoint1(Cnt).Y = MyPoint1(Cnt).Y + Me.IntCls_Hosei_Y
                MyPoint2(Cnt).X = MyPoint2(Cnt).X + Me.IntCls_Hosei_X
                MyPoint2(Cnt).Y = MyPoint2(Cnt).Y + Me.IntCls_Hosei_Y
                MyPoint3(Cnt).X = MyPoint3(Cnt).X + Me.IntCls_Hosei_X
                MyPoint3(Cnt).Y = MyPoint3(Cnt).Y + Me.IntCls_Hosei_Y
            Next

            Select Case IntVal_No
                Case 1
                    ' The bar lies inside the disc. Under the final Alternate mode a point covered
                    ' by both is crossed twice and left out, so the plus appears as a cut-out.
                    Ref_MyPath.FillMode = Drawing2D.FillMode.Winding
                    Ref_MyPath.AddPolygon(MyPoint1)

                    ' In edit mode the arms wait for pass 2, which runs after
                    ' SetChangeRegion_EditMode. Added here, they would leave the handles' Winding
                    ' as the last mode.
                    If Me.BlnCls_EditMode = False Then
                        Ref_MyPath.FillMode = Drawing2D.FillMode.Alternate
                        Ref_MyPath.AddPolygon(MyPoint2)
                        Ref_MyPath.AddPolygon(MyPoint3)
                    End If

                Case 2
                    ' Alternate set here is the last fill-mode assignment before the Region is
                    ' built, overriding the Winding set for the handles.
                    Ref_MyPath.FillMode = Drawing2D.FillMode.Alternate
                    Ref_MyPath.AddPolygon(MyPoint2)
                    Ref_MyPath.AddPolygon(MyPoint3)

            End Select

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 編集モード用のドラッグ枠を配置します。
    ''' </summary>
    ''' <param name="Ref_MyPath">パス（ByRef）</param>
    Private Sub SetChangeRegion_EditMode(ByRef Ref_MyPath As GraphicsPath)
        ' In edit mode, places the eight handle panels on the control's edges, sizes them from
        ' EditModeWidth and EditModeHeight, shows the ones EditModeStyle selects, and adds their
        ' rectangles to the path. Outside edit mode it hides and disables all eight.
        Try
            If Me.BlnCls_EditMode = True Then
                Dim Wid_Size_Width As Integer = 0
                Dim Wid_Size_Height As Integer = 0
                Dim BorderStyle As Windows.Forms.BorderStyle = Windows.Forms.BorderStyle.None
                Dim Top As Integer = 0
                Dim Left As Integer = 0
                Dim Flag_View As Boolean = True
                Dim Ebs As CYRIBEX_Shape_EditBox_State
                ' TOP_CENTER comes first, so its pass computes the size and border that the other
                ' seven reuse.
                For Ebs = CYRIBEX_Shape_EditBox_State.TOP_CENTER To CYRIBEX_Shape_EditBox_State.TOP_LEFT
                    Dim Obj_Panel As Windows.Forms.Panel = Nothing
                    Select Case Ebs
                        Case CYRIBEX_Shape_EditBox_State.TOP_CENTER
                            Obj_Panel = Me.P_Drag01
                        Case CYRIBEX_Shape_EditBox_State.TOP_RIGHT
                            Obj_Panel = Me.P_Drag02
                        Case CYRIBEX_Shape_EditBox_State.CENTER_RIGHT
                            Obj_Panel = Me.P_Drag03
                        Case CYRIBEX_Shape_EditBox_State.BOTTOM_RIGHT
                            Obj_Panel = Me.P_Drag04
                        Case CYRIBEX_Shape_EditBox_State.BOTTOM_CENTER
                            Obj_Panel = Me.P_Drag05
                        Case CYRIBEX_Shape_EditBox_State.BOTTOM_LEFT
                            Obj_Panel = Me.P_Drag06
                        Case CYRIBEX_Shape_EditBox_State.CENTER_LEFT
                            Obj_Panel = Me.P_Drag07
                        Case CYRIBEX_Shape_EditBox_State.TOP_LEFT
                            Obj_Panel = Me.P_Drag08
                    End Select

                    If Ebs = CYRIBEX_Shape_EditBox_State.TOP_CENTER Then
                        Obj_Panel.Width = Me.IntCls_EditModeWidth
                        Obj_Panel.Height = Me.IntCls_EditModeHeight

                        Wid_Size_Width = Obj_Panel.Width
                        Wid_Size_Height = Obj_Panel.Height

                        ' A handle may be at most about a third of the control. For a control 20
                        ' wide, 7 > 6.67, so the width becomes CInt(6.67) - 1 = 6. For a control 9
                        ' wide, 7 > 3 gives 2, which the floor raises to 3.
                        If Wid_Size_Width > (Me.Width / 3) Then
                            Wid_Size_Width = CInt(Me.Width / 3) - 1
                            If Wid_Size_Width <= 3 Then
                                Wid_Size_Width = 3
                            End If
                        End If
                        If Wid_Size_Height > (Me.Height / 3) Then
                            Wid_Size_Height = CInt(Me.Height / 3) - 1
                            If Wid_Size_Height <= 3 Then
                                Wid_Size_Height = 3
                            End If
                        End If

                        Obj_Panel.Width = Wid_Size_Width
                        Obj_Panel.Height = Wid_Size_Height
                        ' Handles get a single-line border, which later passes copy.
                        BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                        Obj_Panel.BorderStyle = BorderStyle
                    Else
                        ' Later handles take the clamped size and border computed in the
                        ' TOP_CENTER pass.
                        Obj_Panel.Width = Wid_Size_Width
                        Obj_Panel.Height = Wid_Size_Height
                        Obj_Panel.BorderStyle = BorderStyle
                    End If

                    Select Case Ebs
                        ' The top row sits at 0, the middle row is centred vertically, and the
                        ' bottom row is flush with the lower edge.
                        Case CYRIBEX_Shape_EditBox_State.TOP_CENTER, CYRIBEX_Shape_EditBox_State.TOP_RIGHT, CYRIBEX_Shape_EditBox_State.TOP_LEFT
                            Top = 0
                        Case CYRIBEX_Shape_EditBox_State.CENTER_RIGHT, CYRIBEX_Shape_EditBox_State.CENTER_LEFT
                            ' CInt rounds halves to even, so a height of 60 with a 7-high handle
                            ' gives CInt(26.5) = 26.
                            Top = CInt(((Me.Height / 2) - (Wid_Size_Height / 2)))
                        Case CYRIBEX_Shape_EditBox_State.BOTTOM_RIGHT, CYRIBEX_Shape_EditBox_State.BOTTOM_CENTER, CYRIBEX_Shape_EditBox_State.BOTTOM_LEFT
                            Top = Me.Height - Wid_Size_Height
                    End Select

                    Select Case Ebs
                        Case CYRIBEX_Shape_EditBox_State.BOTTOM_LEFT, CYRIBEX_Shape_EditBox_State.CENTER_LEFT, CYRIBEX_Shape_EditBox_State.TOP_LEFT
                            Left = 0
                        Case CYRIBEX_Shape_EditBox_State.TOP_CENTER, CYRIBEX_Shape_EditBox_State.BOTTOM_CENTER
                            ' A width of 100 with a 7-wide handle gives CInt(46.5) = 46.
                            Left = CInt(((Me.Width / 2) - (Wid_Size_Width / 2)))
                        Case CYRIBEX_Shape_EditBox_State.TOP_RIGHT, CYRIBEX_Shape_EditBox_State.CENTER_RIGHT, CYRIBEX_Shape_EditBox_State.BOTTOM_RIGHT
                            ' Right-hand handles end at the right edge: 100 wide with a 7-wide
                            ' handle gives Left 93.
                            Left = Me.Width - Wid_Size_Width
                    End Select

                    Select Case Me.IntCls_EditModeStyle
                        Case CYRIBEX_Shape_EditMode_Style.Style_All
                            Flag_View = True

                        Case CYRIBEX_Shape_EditMode_Style.Style_FourCorners
                            Flag_View = False
                            Select Case Ebs
                                Case CYRIBEX_Shape_EditBox_State.TOP_RIGHT, CYRIBEX_Shape_EditBox_State.BOTTOM_RIGHT, CYRIBEX_Shape_EditBox_State.BOTTOM_LEFT, CYRIBEX_Shape_EditBox_State.TOP_LEFT
                                    Flag_View = True
                            End Select

                        Case CYRIBEX_Shape_EditMode_Style.Style_TopLeft
                            Flag_View = False
                            Select Case Ebs
                                Case CYRIBEX_Shape_EditBox_State.TOP_LEFT
                                    Flag_View = True
                            End Select
                    End Select

                    With Obj_Panel
                        .Top = Top
                        .Left = Left
                        .Visible = Flag_View
                        .Enabled = Flag_View
                        If Flag_View = True Then
                            Ref_MyPath.FillMode = Drawing2D.FillMode.Winding
                            ' Visible handles join the region, so a handle lying partly outside
                            ' the shape, such as a corner handle beside a disc, is not clipped
                            ' away.
                            Ref_MyPath.AddRectangle(New Rectangle(.Left, .Top, Wid_Size_Width, Wid_Size_Height))

                            ' Keeps the handle above sibling controls such as the docked picture
                            ' box.
                            .BringToFront()
                        End If
                    End With
                Next
            Else
                Dim Ebs As CYRIBEX_Shape_EditBox_State
                For Ebs = CYRIBEX_Shape_EditBox_State.TOP_CENTER To CYRIBEX_Shape_EditBox_State.TOP_LEFT
                    Dim Obj_Panel As Windows.Forms.Panel = Nothing
                    Select Case Ebs
                        Case CYRIBEX_Shape_EditBox_State.TOP_CENTER
                            Obj_Panel = Me.P_Drag01
                        Case CYRIBEX_Shape_EditBox_State.TOP_RIGHT
                            Obj_Panel = Me.P_Drag02
                        Case CYRIBEX_Shape_EditBox_State.CENTER_RIGHT
                            Obj_Panel = Me.P_Drag03
                        Case CYRIBEX_Shape_EditBox_State.BOTTOM_RIGHT
                            Obj_Panel = Me.P_Drag04
                        Case CYRIBEX_Shape_EditBox_State.BOTTOM_CENTER
                            Obj_Panel = Me.P_Drag05
                        Case CYRIBEX_Shape_EditBox_State.BOTTOM_LEFT
                            Obj_Panel = Me.P_Drag06
                        Case CYRIBEX_Shape_EditBox_State.CENTER_LEFT
                            Obj_Panel = Me.P_Drag07
                        Case CYRIBEX_Shape_EditBox_State.TOP_LEFT
                            Obj_Panel = Me.P_Drag08
                    End Select

                    ' Outside edit mode the panels are hidden and disabled, so they neither show
                    ' nor take presses.
                    Obj_Panel.Visible = False
                    Obj_Panel.Enabled = False
                Next
            End If

        Catch ex As Exception
        End Try
    End Sub

    Public Function GetMatrixInfo(ByVal IntVal_ColorTone As CYRIBEXColorTone) As ColorMatrix
        Dim MyColorMatrix As New ColorMatrix
        Try

            With MyColorMatrix
                Select Case IntVal_ColorTone
                    Case CYRIBEXColorTone.Reversal
                        ' Scales by -1 and adds 1 from row 4, so a red of 0.2 becomes 0.8 in each
                        ' inverted channel while alpha stays unchanged.
                        .Matrix00 = -1
                        .Matrix11 = -1
                        .Matrix22 = -1
                        .Matrix33 = 1
                        .Matrix40 = 1
                        .Matrix41 = 1
                        .Matrix42 = 1
                        .Matrix44 = 1

                    Case CYRIBEXColorTone.Translucent
                        .Matrix00 = 1
                        .Matrix11 = 1
                        .Matrix22 = 1
                        ' Only alpha is halved, so opaque 1.0 becomes 0.5 and colours are
                        ' unchanged.
                        .Matrix33 = 0.5
                        .Matrix44 = 1

                    Case CYRIBEXColorTone.Sepia
                        ' Each output mixes all three inputs. White (1,1,1) gives R 1.351 and G
                        ' 1.203, both clamped to 1, and B 0.937.
                        .Matrix00 = 0.393
                        .Matrix01 = 0.349
                        .Matrix02 = 0.272
                        .Matrix10 = 0.769
                        .Matrix11 = 0.686
                        .Matrix12 = 0.534
                        .Matrix20 = 0.189
                        .Matrix21 = 0.168
                        .Matrix22 = 0.131
                        .Matrix33 = 1
                        .Matrix44 = 1

                    Case CYRIBEXColorTone.GrayScale
                        ' All three outputs get the same weighted sum. Pure green (0,1,0) gives
                        ' 0.586611 in every channel, and white sums to 1.000001.
                        .Matrix00 = 0.298912
                        .Matrix01 = 0.298912
                        .Matrix02 = 0.298912
                        .Matrix10 = 0.586611
                        .Matrix11 = 0.586611
                        .Matrix12 = 0.586611
                        .Matrix20 = 0.114478
                        .Matrix21 = 0.114478
                        .Matrix22 = 0.114478
                        .Matrix33 = 1
                        .Matrix44 = 1

                    Case CYRIBEXColorTone.Red
                        .Matrix00 = 1
                        .Matrix11 = 1
                        .Matrix22 = 1
                        .Matrix33 = 1
                        ' Row 4 subtracts 1 from green and blue, clamping them to 0 and keeping
                        ' only the red channel.
                        .Matrix41 = -1
                        .Matrix42 = -1
                        .Matrix44 = 1

                    Case CYRIBEXColorTone.Green
                        .Matrix00 = 1
                        .Matrix11 = 1
                        .Matrix22 = 1
                        .Matrix33 = 1
                        ' Subtracts 1 from red and blue, keeping only green.
                        .Matrix40 = -1
                        .Matrix42 = -1
                        .Matrix44 = 1

                    Case CYRIBEXColorTone.Bule
                        .Matrix00 = 1
                        .Matrix11 = 1
                        .Matrix22 = 1
                        .Matrix33 = 1
                        ' Subtracts 1 from red and green, keeping only blue.
                        .Matrix40 = -1
                        .Matrix41 = -1
                        .Matrix44 = 1

                    Case CYRIBEXColorTone.WhiteBlack
                        ' Equal thirds average the channels: (0.3, 0.6, 0.9) gives 0.5994 in each.
                        .Matrix00 = 0.333
                        .Matrix01 = 0.333
                        .Matrix02 = 0.333
                        .Matrix10 = 0.333
                        .Matrix11 = 0.333
                        .Matrix12 = 0.333
                        .Matrix20 = 0.333
                        .Matrix21 = 0.333
                        .Matrix22 = 0.333
                        .Matrix33 = 1
                        .Matrix44 = 1

                End Select
            End With

        Catch ex As Exception
        End Try
        ' If filling the matrix throws, the exception is swallowed and the entries set so far are
        ' returned.
        Return MyColorMatrix
    End Function

    ''' <summary>
    ''' Rebuilds the region before the base class repaints, so the repaint uses a region built from
    ''' the current properties unless ViewChangeLock is set.
    ''' </summary>
    Public Overrides Sub Refresh()
        Try
            Me.ChangeRegion()
        Catch ex As Exception
        End Try
        MyBase.Refresh()
    End Sub

    ''' <summary>
    ''' Raises both move-end events back to back. Control_Mouse_MoveEnd passes Nothing as its
    ''' EventArgs, so its handlers must not read e. It runs after each edit-mode drag and is public,
    ''' so callers may raise it too.
    ''' </summary>
    Public Sub MouseMoveEnd()
        Try
            RaiseEvent Control_MouseMoveEnd(Me)

            RaiseEvent Control_Mouse_MoveEnd(Me, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A left press on any of the eight handles runs the same move request as WndProc, on the
    ''' control's own window, so dragging a handle moves the whole control rather than resizing it.
    ''' MouseMoveEnd follows once SendMessage returns at the drop.
    ''' </summary>
    Private Sub P_Drag_MouseDown(sender As Object, e As MouseEventArgs) Handles P_Drag01.MouseDown, P_Drag02.MouseDown, P_Drag03.MouseDown, P_Drag04.MouseDown, P_Drag05.MouseDown, P_Drag06.MouseDown, P_Drag07.MouseDown, P_Drag08.MouseDown
        Try
            ' Right and middle presses on a handle are ignored.
            If e.Button = MouseButtons.Left Then
                ''
                '' 単体でのマウスドラッグ＆ドロップ移動指定
                ''
                ''WM_LBUTTONDOWN
                ReleaseCapture()
                SendMessage(Me.Handle, WM_NCLBUTTONDOWN, New IntPtr(HTCAPTION), IntPtr.Zero)
                MouseMoveEnd()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
