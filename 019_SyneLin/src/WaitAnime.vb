' Implements a Windows Forms user control that shows a looping "waiting" animation. Frames are
' painted into an off-screen bitmap, and that bitmap is shown in PicBox, which is clipped to an
' ellipse. A timer calls CtrlTimer_Tick on each interval. The timer is a Windows Forms timer or a
' System.Timers timer, depending on TimerStyle. Each tick advances a frame counter and does one of
' two things: PaintSweep moves a coloured pie slice one step round, or PaintCircle draws the next
' shrinking or growing ellipse. The brush index moves on once per full cycle. Resizing rebuilds
' the bitmap and the clip regions and resets all frame state. Painting, the resize rebuild and the
' public timer setters act only when the string given to the constructor or SetInitNo equals the
' class constant.
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.Timers

Public Class WaitAnime

#Region "宣言（Dim)"

    'タイマー描画方法
    Public Enum PAINT_STYLE As Integer
        ''' <summary>
        ''' CtrlTimer_Tick reads this value on every frame to choose between PaintSweep and
        ''' PaintCircle. Changing it through PaintStyle rebuilds the bitmap before the next frame.
        ''' </summary>
        PaintSweep = 0  '0.ブラシで色を変更しながら描画
        PaintCircle = 1 '1.円形に描画
        ' Names the forms' designers set: pie and clear styles draw the sweep, ellipse the circle.
        PAINT_CLEAR = PaintSweep
        PIE = PaintSweep
        STYLE_PIE = PaintSweep
        PieStyle = PaintSweep
        Paint = PaintSweep
        PS_ELLIPSE = PaintCircle
    End Enum

    'タイマー停止-開始
    Public Enum CYRIBEX_TIMER_STYLE As Integer
        ''' <summary>
        ''' Init_Sub creates a timer object only for STYLE_Windows and STYLE_Timers. With
        ''' STYLE_Threading or STYLE_UnKnown, the enabled and interval getters return False and 0,
        ''' and their setters change nothing.
        ''' </summary>
        STYLE_UnKnown = -1  '-1.（Sub）未設定
        STYLE_Windows = 0   '0.（Windows）Timer最大時間単位 M1 = 1000, M6 = 60000
        STYLE_Threading = 1 '1.（Threading)Timer最大時間単位 M1 = 1, M6 = 60000
        STYLE_Timers = 2    '2.（Timers)Timer最大時間単位 S1 = 1000, M6 = 3600000
    End Enum

    ''' <summary>
    ''' The timer styles under the names the forms' designers set; TimerStyle takes them as
    ''' CYRIBEX_TIMER_STYLE values. All but the threading one use the default Windows timer.
    ''' </summary>
    Public Enum NSD_TIMER_STYLE As Integer
        STYLE_UnKnown = CYRIBEX_TIMER_STYLE.STYLE_UnKnown
        STYLE_Windows = CYRIBEX_TIMER_STYLE.STYLE_Windows
        STYLE_Threading = CYRIBEX_TIMER_STYLE.STYLE_Threading
        STYLE_Timers = CYRIBEX_TIMER_STYLE.STYLE_Timers
        THREADING_TIMER = CYRIBEX_TIMER_STYLE.STYLE_Threading
        STYLE_61_1 = CYRIBEX_TIMER_STYLE.STYLE_Windows
        STYLE_OUT = CYRIBEX_TIMER_STYLE.STYLE_Windows
        NT_START = CYRIBEX_TIMER_STYLE.STYLE_Windows
        CounterClockwise = CYRIBEX_TIMER_STYLE.STYLE_Windows
    End Enum

    'ペイントエリアの描画方法
    Public Enum PAINT_ELLIPSE_STYLE As Integer
        ''' <summary>
        ''' PaintCircle reads this value. The OutIn styles start at the full bitmap size and shrink
        ''' by 2 px in width and height per frame. The InOut styles start at zero and grow by 2 px
        ''' per frame as a circle. Fill styles fill the shape with the current brush, and Draw
        ''' styles outline it with a pen.
        ''' </summary>
        OutInFill = 0   '0.外側から内側に塗りつぶし「PAINT_STYLE.PaintSweepのときは適用しない」
        OutInDraw = 1   '1.外側から内側に輪郭を描画「PAINT_STYLE.PaintSweepのときは適用しない」
        InOutFill = 2   '2.内側から外側に塗りつぶし「PAINT_STYLE.PaintSweepのときは適用しない」
        InOutDraw = 3   '3.内側から外側に輪郭を描画「PAINT_STYLE.PaintSweepのときは適用しない」
        ' Names the forms' designers set; each is the control's default, OutInFill.
        STYLE01 = OutInFill
        ELLIPSE = OutInFill
        STYLE_NOMAL = OutInFill
        PES_START = OutInFill
        ELLIPSE_STYLE5 = OutInFill
        Type01 = OutInFill
    End Enum

    ''' <summary>
    ''' Off-screen bitmap that every frame is painted into. WaitAnime_Resize_Sub recreates it at
    ''' PicBox's size. CtrlTimer_Tick draws nothing while it is Nothing, which is the case until the
    ''' first rebuild.
    ''' </summary>
    Private PicBitmap As Bitmap = Nothing

    Private IntCls_PaintStyle As PAINT_STYLE = PAINT_STYLE.PaintSweep
    Private IntCls_PaintEllipseStyle As PAINT_ELLIPSE_STYLE = PAINT_ELLIPSE_STYLE.OutInFill

    ''' <summary>
    ''' Frame number within the current cycle. It starts at -1 so that the increment at the top of
    ''' each paint method gives frame 0 on the first tick. Resizing sets it back to -1.
    ''' </summary>
    Private IntCls_DrawCount As Integer = -1
    ''' <summary>
    ''' Index into Cls_PaintBrush for the current cycle. It advances by one each time a cycle
    ''' completes and wraps to 0 at the array length.
    ''' </summary>
    Private IntCls_BrushesCount As Integer = 0
    ''' <summary>
    ''' Width of each pie slice in degrees. The default of 36 gives 10 frames per revolution.
    ''' </summary>
    Private IntCls_SweepAngleAngle As Integer = 36  'sweepの角度を指定

    'ブラシ設定変数SetBrushInClass
    Private Cls_SweepColor As Color = Color.Black

    ''' <summary>
    ''' Frames per revolution for PaintSweep. The initializer can use IntCls_SweepAngleAngle because
    ''' that field is declared, and so initialized, above it. The Double result of / is converted to
    ''' Integer with rounding: 360 / 36 = 10, and 360 / 7 = 51.43, which becomes 51.
    ''' </summary>
    Private IntCls_MaxDrawCount As Integer = 360 / IntCls_SweepAngleAngle

    'ブラシ設定関連 start
    Private BlnCls_SetBrushInClass As Boolean = False '基本色の色設定（Public)
    Private Cls_PaintBrush() As SolidBrush = Nothing  'PaintBrush()）用
    'ブラシ設定関連 end

    'ペンの設定関連 start
    Private BlnCls_SetPenInClass As Boolean = False '基本色の色設定（Public)
    Private Cls_PaintPen() As Pen = Nothing  'PaintPen()）用
    'ペンの設定関連 end

    'タイマーの制御
    Private Cls_Timer As Windows.Forms.Timer = Nothing
    Private Cls_ThreadingTimer As System.Threading.Timer = Nothing
    Private Cls_ServerTimer As Timers.Timer = Nothing  '//Timerクラス
    Private IntCls_TimerStyle As CYRIBEX_TIMER_STYLE = CYRIBEX_TIMER_STYLE.STYLE_Windows
    Private Cls_Ar As IAsyncResult = Nothing


    '座標及び大きさを保存
    Private BlnCls_BeforePaint As Boolean = False
    Private SngCls_Before_X As Single
    Private SngCls_Before_Y As Single
    Private SngCls_Before_Width As Single
    Private SngCls_Before_Height As Single

    ''' <summary>
    ''' Several gates compare StrCls_SerialNumber with this constant. Only on an exact match do
    ''' ticks paint, resizing rebuild the bitmap, Init_Sub set the 150 ms interval, and the
    ''' TimerEnabled and TimerInterval setters take effect.
    ''' </summary>
    Private Const CstStrPrv_SerialNumber As String = "* Copyright (C) 2009-20xx Example Works Ltd. All rights reserved. * 45678-asDfg-46401-rEerA-46313"
    ''' <summary>
    ''' Empty until Init stores the caller's string. SetInitNo only acts while it is still Nothing
    ''' or empty.
    ''' </summary>
    Private StrCls_SerialNumber As String = ""

#End Region

    ''' <summary>
    ''' Creates owned default brushes and pens, then runs Init with an empty string. The serial
    ''' therefore stays empty, and a later SetInitNo call can still supply it.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナでは必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        SetDefaultBrush()
        SetDefaultPen()
        Init("")  ' Init関数呼び出し

    End Sub

    ''' <summary>
    ''' Creates the default brushes and runs Init with the supplied string in one step. If the
    ''' string matches, the 150 ms interval and the disabled start state are applied here.
    ''' </summary>
    Public Sub New(ByVal StrVal_SerialNo As String)

        ' この呼び出しは、Windows フォーム デザイナでは必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        SetDefaultBrush()
        Init(StrVal_SerialNo)  ' Init関数呼び出し

    End Sub


#Region "初期化（Init)"
    'UserControlコントロールを使用する場合はウィンドウのイベントの
    'Dockの設定を行っても再描画が行われないため
    'Dockの設定処理後にテーマに合わせたデータを描画してください
    '尚、PicBox.Image = ***を行ってイメージデータを見せているため
    'イメージを変更判定はウィドウズ側が判定するため描画は起動します。
    Private Sub Init(ByVal StrVal_SerialNo As String)
        ' Stores the string before Init_Sub runs, because Init_Sub's interval setup checks it.
        ' Exceptions from either step are swallowed.
        Try
            StrCls_SerialNumber = StrVal_SerialNo
            Init_Sub()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Init_Sub()
        Try
            ' Creates the timer for the current style only if none exists, and hooks its event to
            ' CtrlTimer_Tick. Running this again, as SetInitNo does through Init, adds no second
            ' handler. The TimerStyle setter disposes the old timer first, so a new one is built
            ' here for the new style.
            Select Case IntCls_TimerStyle
                Case CYRIBEX_TIMER_STYLE.STYLE_Windows
                    If Cls_Timer Is Nothing Then
                        Cls_Timer = New Windows.Forms.Timer()
                        ' A new timer starts stopped. It is started through SetTimerEnabled,
                        ' usually when the control's Enabled changes.
                        Cls_Timer.Enabled = False
                        AddHandler Cls_Timer.Tick, AddressOf Me.CtrlTimer_Tick
                    End If
                Case CYRIBEX_TIMER_STYLE.STYLE_Threading
                    If Cls_ThreadingTimer Is Nothing Then
                    End If

                Case CYRIBEX_TIMER_STYLE.STYLE_Timers

                    If Cls_ServerTimer Is Nothing Then
                        ' Elapsed of this timer is marshalled through SynchronizingObject, so
                        ' CtrlTimer_Tick runs on the UI thread once the control has a handle.
                        Cls_ServerTimer = New Timers.Timer()
                        Cls_ServerTimer.SynchronizingObject = Me
                        Cls_ServerTimer.Enabled = False
                        AddHandler Cls_ServerTimer.Elapsed, AddressOf Me.CtrlTimer_Tick
                    End If
            End Select

            ' When the string matches, the timer for the current style gets a 150 ms interval, and
            ' the control is disabled. If Enabled was True, this raises EnabledChanged, which
            ' stops the timer. Setting Enabled to True later starts the animation through the same
            ' handler.
            If StrCls_SerialNumber = CstStrPrv_SerialNumber Then

                Select Case IntCls_TimerStyle
                    Case CYRIBEX_TIMER_STYLE.STYLE_Windows
                        Cls_Timer.Interval = 150
                    Case CYRIBEX_TIMER_STYLE.STYLE_Timers
                        Cls_ServerTimer.Interval = 150
                End Select

                Me.Enabled = False
            End If
        Catch ex As Exception

        End Try


    End Sub

    'シリアル番号が未設定の場合のみ初期化
    Public Sub SetInitNo(ByVal StrVal_No As String)
        ' Applies a serial only when none is stored yet; later calls with a different string are
        ' ignored. Init_Sub runs again, but because the timer already exists, only the interval
        ' and Enabled step can change anything.
        Try
            If String.IsNullOrEmpty(StrCls_SerialNumber) Then
                Init(StrVal_No)
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region


#Region "ブラシ（Brush)"
    'ブラシの設定プロパティー
    Public Property SetBrush() As SolidBrush()
        Get
            ' Returns the array the paint methods read from directly. Changes a caller makes to
            ' its elements show on the next frame.
            Return Cls_PaintBrush
        End Get
        Set(ByVal SolidBrush As SolidBrush())
            ' Disposes brushes the control owns, then takes the caller's array and marks it as not
            ' owned. Because of that mark, BrushColor copies these brushes before replacing one,
            ' and Brush_Dispose leaves them alone.
            Brush_Dispose()
            Cls_PaintBrush = SolidBrush
            BlnCls_SetBrushInClass = False
        End Set
    End Property

#End Region

#Region "Sweepの回転数（SweepAngle）"

    '回転するときの角度を設定
    Public Property SweepAngle() As Integer
        Get
            Return IntCls_SweepAngleAngle
        End Get
        Set(ByVal IntVal_SweepAngle As Integer)
            ' Recomputes the frame count per revolution: 45 gives 8 frames and 30 gives 12. A
            ' value of 0 makes 360 / 0 a Double infinity, whose conversion to Integer throws an
            ' OverflowException after the angle field has already been set to 0.
            IntCls_SweepAngleAngle = IntVal_SweepAngle
            IntCls_MaxDrawCount = 360 / IntCls_SweepAngleAngle
        End Set
    End Property

#End Region


#Region "基本色（PicBox.BackColor)"

    '描画の背景色をテーマまたはコントロール時の色に合わせる
    Public Property PieBackColor() As Color
        Get
            ' PaintSweep and PaintCircle also read this colour on every frame to erase the
            ' previous slice or ellipse. A change therefore also affects how erased areas look.
            Return PicBox.BackColor
        End Get
        Set(ByVal BackColor As Color)
            PicBox.BackColor = BackColor
        End Set
    End Property

#End Region

#Region "タイマー（TimerEvent)-Start"

    ''' <summary>
    ''' Delegate type used by DispPaintSweepOrCircle_CallBack to end an asynchronous invocation.
    ''' </summary>
    Public Delegate Sub [DispAnime]()


    '===========================================================================
    'タイマーイベントの発生状態を設定（Public型)
    '===========================================================================
    Public Property TimerEnabled() As Boolean
        Get
            ' Reads the running state of the timer for the current style. STYLE_Threading and
            ' STYLE_UnKnown fall through and report False.
            Dim BlnRetVal As Boolean = False

            Select Case IntCls_TimerStyle
                Case CYRIBEX_TIMER_STYLE.STYLE_Windows
                    BlnRetVal = Cls_Timer.Enabled
                Case CYRIBEX_TIMER_STYLE.STYLE_Timers
                    BlnRetVal = Cls_ServerTimer.Enabled
            End Select

            Return BlnRetVal
        End Get
        Set(ByVal value As Boolean)
            ' Ignored unless the serial matches. Internal callers use SetTimerEnabled directly and
            ' bypass this check.
            If StrCls_SerialNumber = CstStrPrv_SerialNumber Then
                SetTimerEnabled(value)
            End If
        End Set
    End Property

    '===========================================================================
    'タイマーの間隔ミリ秒単位　自然数「1000 = 1秒」（Public型)
    '===========================================================================
    Public Property TimerInterval() As Integer
        Get
            ' System.Timers.Timer.Interval is a Double, so it is converted to Integer here. Styles
            ' without a timer return 0.
            Dim IntRetVal As Integer = 0

            Select Case IntCls_TimerStyle
                Case CYRIBEX_TIMER_STYLE.STYLE_Windows
                    IntRetVal = Cls_Timer.Interval
                Case CYRIBEX_TIMER_STYLE.STYLE_Timers
                    IntRetVal = Cls_ServerTimer.Interval
            End Select

            Return IntRetVal
        End Get

        Set(value As Integer)
            ' Applies only with a matching serial. The STYLE_Threading branch intentionally does
            ' nothing because no timer exists for it.
            If StrCls_SerialNumber = CstStrPrv_SerialNumber Then
                Select Case IntCls_TimerStyle
                    Case CYRIBEX_TIMER_STYLE.STYLE_Windows
                        Cls_Timer.Interval = value
                    Case CYRIBEX_TIMER_STYLE.STYLE_Threading
                    Case CYRIBEX_TIMER_STYLE.STYLE_Timers
                        Cls_ServerTimer.Interval = value
                End Select
            End If

        End Set
    End Property

    '===========================================================================
    'タイマーのスタイルを宣言（Public型)
    '===========================================================================
    Public Property TimerStyle() As CYRIBEX_TIMER_STYLE
        Get
            Return IntCls_TimerStyle
        End Get
        Set(ByVal IntVal_CYRIBEX_TIMER_STYLE As CYRIBEX_TIMER_STYLE)
            ' Disposes the timer of the outgoing style before switching, and Init_Sub then creates
            ' one for the new style. The new timer starts stopped and keeps the library's default
            ' interval of 100 ms, unless the serial matches and Init_Sub sets 150 ms. The running
            ' state is not carried over.
            ClsTimer_Dispose(IntCls_TimerStyle)
            IntCls_TimerStyle = IntVal_CYRIBEX_TIMER_STYLE
            Init_Sub()
        End Set
    End Property

#End Region

#Region "ペイントのスタイル（PaintStyle)"

    '===========================================================================
    '円形の表示部分のスタイルを宣言（Public型)
    '===========================================================================
    Public Property PaintEllipseStyle() As PAINT_ELLIPSE_STYLE
        Get
            Return IntCls_PaintEllipseStyle
        End Get
        Set(ByVal value As PAINT_ELLIPSE_STYLE)
            ' Saves the running state and rebuilds the bitmap so that frames of the old and new
            ' style are not mixed. It then restores the saved state, overriding the Enabled-based
            ' state that WaitAnime_Resize_Sub applies.
            Dim BlnVal_SaveTimer As Boolean = GetTimerEnabled()
            IntCls_PaintEllipseStyle = value
            WaitAnime_Resize_Sub()
            SetTimerEnabled(BlnVal_SaveTimer)
        End Set
    End Property

    '===========================================================================
    '表示スタイルを確認またはスタイルを変更（Public型)
    '===========================================================================
    Public Property PaintStyle() As PAINT_STYLE
        Get
            Return IntCls_PaintStyle
        End Get
        Set(ByVal value As PAINT_STYLE)
            ' Same sequence as PaintEllipseStyle: save the timer state, rebuild through the resize
            ' routine, restore the state.
            Dim BlnVal_SaveTimer As Boolean = GetTimerEnabled()
            IntCls_PaintStyle = value
            WaitAnime_Resize_Sub()
            SetTimerEnabled(BlnVal_SaveTimer)
        End Set
    End Property

#End Region

#Region "ペン（Pen)"


    'Penのukiの幅
    Public Property PenColor(ByVal IntVal_Width As Integer) As Color
        Get
            ' The index argument is treated as a pen width by the setter and ignored by the
            ' getter. The getter returns the colour of pen 0.
            Return Cls_PaintPen(0).Color
        End Get
        Set(ByVal value As Color)
            Dim BlnCls_TimerEnabled As Boolean

            BlnCls_TimerEnabled = GetTimerEnabled()
            ' The timer is paused while the four pens are disposed and replaced, and its previous
            ' state is restored afterwards.
            SetTimerEnabled(False)

            ' Four pens of the same colour and width. PaintCircle picks the pen with the brush
            ' index, wrapped to the number of pens.
            Pen_Dispose()
            ReDim Cls_PaintPen(3)
            Cls_PaintPen(0) = New Pen(value, IntVal_Width)
            Cls_PaintPen(1) = New Pen(value, IntVal_Width)
            Cls_PaintPen(2) = New Pen(value, IntVal_Width)
            Cls_PaintPen(3) = New Pen(value, IntVal_Width)
            BlnCls_SetPenInClass = True

            SetTimerEnabled(BlnCls_TimerEnabled)

        End Set
    End Property

#End Region

#Region "ブラシ（Brush)"
    'ブラシの色を変更　カラー配列
    Public Sub SetBrushColor(ByVal C() As Color)
        ' Builds one owned brush per colour, in array order. Because the brush index advances once
        ' per cycle, each colour is shown for one full revolution or ellipse run; for example,
        ' {Red, Blue} alternates red and blue. A Nothing array leaves the current brushes
        ' unchanged.
        Try
            If C IsNot Nothing Then
                '以前の設定内容をメモリー開放
                Brush_Dispose()
                ReDim Cls_PaintBrush(C.Length - 1)

                For i As Integer = 0 To C.Length - 1
                    Cls_PaintBrush(i) = New SolidBrush(C(i))  '後の動作カラーブラシ設定
                Next
                BlnCls_SetBrushInClass = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    'ブラシの色を変更　単色で設定
    '変更するときはdispose処理を行っております
    Public Property BrushColor() As Color
        Get
            ' Returns the last colour set through this property, which is Black until then.
            ' SetBrushColor and SetBrushAllColor do not update it.
            Return Cls_SweepColor
        End Get
        Set(ByVal Color As Color)

            ' If the brushes belong to a caller, each one is first copied into a new owned brush.
            ' This way, disposing slot 0 below never disposes the caller's brush. Slots that were
            ' Nothing stay Nothing in the copy.
            If Not BlnCls_SetBrushInClass Then
                Dim Br_Own(Cls_PaintBrush.Length - 1) As SolidBrush
                For i As Integer = 0 To Cls_PaintBrush.Length - 1
                    If Cls_PaintBrush(i) IsNot Nothing Then
                        Br_Own(i) = New SolidBrush(Cls_PaintBrush(i).Color)
                    End If
                Next
                Cls_PaintBrush = Br_Own
                BlnCls_SetBrushInClass = True
            End If
            ' Only slot 0 is replaced. With the four default black brushes, setting Red makes
            ' every fourth cycle red and the other three black.
            If Cls_PaintBrush(0) IsNot Nothing Then
                Cls_PaintBrush(0).Dispose()
                Cls_PaintBrush(0) = Nothing
            End If

            Cls_SweepColor = Color
            Cls_PaintBrush(0) = New SolidBrush(Cls_SweepColor) '基本色配列（後の後の動作カラーブラシ設定）

        End Set
    End Property

    'すべてのブラシ
    Public Sub SetBrushAllColor()
        Try
            ' Loads 139 owned brushes, one for each colour in the list, at indices 0 to 138.
            Brush_Dispose()
            Dim IntVal_Length As Integer = 139
            ReDim Cls_PaintBrush(IntVal_Length - 1)
            Dim i As Integer = 0

            ' The loop ends only when i reaches 139, through the Exit Do branch. Adding a colour
            ' means raising both IntVal_Length and that exit case together.
            Do
                Dim SelColor As Color = Nothing
                Select Case i
                    Case 0
                        SelColor = Color.Black
                    Case 1
                        SelColor = Color.Navy
                    Case 2
                        SelColor = Color.DarkBlue
                    Case 3
                        SelColor = Color.MediumBlue
                    Case 4
                        SelColor = Color.Blue
                    Case 5
                        SelColor = Color.DarkGreen
                    Case 6
                        SelColor = Color.Green
                    Case 7
                        SelColor = Color.Teal
                    Case 8
                        SelColor = Color.DarkCyan
                    Case 9
                        SelColor = Color.DeepSkyBlue
                    Case 10
                        SelColor = Color.DarkTurquoise
                    Case 11
                        SelColor = Color.MediumSpringGreen
                    Case 12
                        SelColor = Color.Lime
                    Case 13
                        SelColor = Color.SpringGreen
                    Case 14
                        SelColor = Color.Aqua
                    Case 15
                        SelColor = Color.Cyan
                    Case 16
                        SelColor = Color.MidnightBlue
                    Case 17
                        SelColor = Color.DodgerBlue
                    Case 18
                        SelColor = Color.LightSeaGreen
                    Case 19
                        SelColor = Color.ForestGreen
                    Case 20
                        SelColor = Color.SeaGreen
                    Case 21
                        SelColor = Color.DarkSlateGray
                    Case 22
                        SelColor = Color.LimeGreen
                    Case 23
                        SelColor = Color.MediumSeaGreen
                    Case 24
                        SelColor = Color.Turquoise
                    Case 25
                        SelColor = Color.RoyalBlue
                    Case 26
                        SelColor = Color.SteelBlue
                    Case 27
                        SelColor = Color.DarkSlateBlue
                    Case 28
                        SelColor = Color.MediumTurquoise
                    Case 29
                        SelColor = Color.Indigo
                    Case 30
                        SelColor = Color.DarkOliveGreen
                    Case 31
                        SelColor = Color.CadetBlue
                    Case 32
                        SelColor = Color.CornflowerBlue
                    Case 33
                        SelColor = Color.MediumAquamarine
                    Case 34
                        SelColor = Color.DimGray
                    Case 35
                        SelColor = Color.SlateBlue
                    Case 36
                        SelColor = Color.OliveDrab
                    Case 37
                        SelColor = Color.SlateGray
                    Case 38
                        SelColor = Color.LightSlateGray
                    Case 39
                        SelColor = Color.MediumSlateBlue
                    Case 40
                        SelColor = Color.LawnGreen
                    Case 41
                        SelColor = Color.Chartreuse
                    Case 42
                        SelColor = Color.Aquamarine
                    Case 43
                        SelColor = Color.Maroon
                    Case 44
                        SelColor = Color.Purple
                    Case 45
                        SelColor = Color.Olive
                    Case 46
                        SelColor = Color.Gray
                    Case 47
                        SelColor = Color.SkyBlue
                    Case 48
                        SelColor = Color.LightSkyBlue
                    Case 49
                        SelColor = Color.BlueViolet
                    Case 50
                        SelColor = Color.DarkRed
                    Case 51
                        SelColor = Color.DarkMagenta
                    Case 52
                        SelColor = Color.SaddleBrown
                    Case 53
                        SelColor = Color.DarkSeaGreen
                    Case 54
                        SelColor = Color.LightGreen
                    Case 55
                        SelColor = Color.MediumPurple
                    Case 56
                        SelColor = Color.DarkViolet
                    Case 57
                        SelColor = Color.PaleGreen
                    Case 58
                        SelColor = Color.DarkOrchid
                    Case 59
                        SelColor = Color.YellowGreen
                    Case 60
                        SelColor = Color.Sienna
                    Case 61
                        SelColor = Color.Brown
                    Case 62
                        SelColor = Color.DarkGray
                    Case 63
                        SelColor = Color.LightBlue
                    Case 64
                        SelColor = Color.GreenYellow
                    Case 65
                        SelColor = Color.PaleTurquoise
                    Case 66
                        SelColor = Color.LightSteelBlue
                    Case 67
                        SelColor = Color.PowderBlue
                    Case 68
                        SelColor = Color.Firebrick
                    Case 69
                        SelColor = Color.DarkGoldenrod
                    Case 70
                        SelColor = Color.MediumOrchid
                    Case 71
                        SelColor = Color.RosyBrown
                    Case 72
                        SelColor = Color.DarkKhaki
                    Case 73
                        SelColor = Color.Silver
                    Case 74
                        SelColor = Color.MediumVioletRed
                    Case 75
                        SelColor = Color.IndianRed
                    Case 76
                        SelColor = Color.Peru
                    Case 77
                        SelColor = Color.Chocolate
                    Case 78
                        SelColor = Color.Tan
                    Case 79
                        SelColor = Color.LightGray
                    Case 80
                        SelColor = Color.Thistle
                    Case 81
                        SelColor = Color.Orchid
                    Case 82
                        SelColor = Color.Goldenrod
                    Case 83
                        SelColor = Color.PaleVioletRed
                    Case 84
                        SelColor = Color.Crimson
                    Case 85
                        SelColor = Color.Gainsboro
                    Case 86
                        SelColor = Color.Plum
                    Case 87
                        SelColor = Color.BurlyWood
                    Case 88
                        SelColor = Color.LightCyan
                    Case 89
                        SelColor = Color.Lavender
                    Case 90
                        SelColor = Color.DarkSalmon
                    Case 91
                        SelColor = Color.Violet
                    Case 92
                        SelColor = Color.PaleGoldenrod
                    Case 93
                        SelColor = Color.LightCoral
                    Case 94
                        SelColor = Color.Khaki
                    Case 95
                        SelColor = Color.AliceBlue
                    Case 96
                        SelColor = Color.Honeydew
                    Case 97
                        SelColor = Color.Azure
                    Case 98
                        SelColor = Color.SandyBrown
                    Case 99
                        SelColor = Color.Wheat
                    Case 100
                        SelColor = Color.Beige
                    Case 101
                        SelColor = Color.WhiteSmoke
                    Case 102
                        SelColor = Color.MintCream
                    Case 103
                        SelColor = Color.GhostWhite
                    Case 104
                        SelColor = Color.Salmon
                    Case 105
                        SelColor = Color.AntiqueWhite
                    Case 106
                        SelColor = Color.Linen
                    Case 107
                        SelColor = Color.LightGoldenrodYellow
                    Case 108
                        SelColor = Color.OldLace
                    Case 109
                        SelColor = Color.Red
                    Case 110
                        SelColor = Color.Fuchsia
                    Case 111
                        SelColor = Color.Magenta
                    Case 112
                        SelColor = Color.DeepPink
                    Case 113
                        SelColor = Color.OrangeRed
                    Case 114
                        SelColor = Color.Tomato
                    Case 115
                        SelColor = Color.HotPink
                    Case 116
                        SelColor = Color.Coral
                    Case 117
                        SelColor = Color.DarkOrange
                    Case 118
                        SelColor = Color.LightSalmon
                    Case 119
                        SelColor = Color.Orange
                    Case 120
                        SelColor = Color.LightPink
                    Case 121
                        SelColor = Color.Pink
                    Case 122
                        SelColor = Color.Gold
                    Case 123
                        SelColor = Color.PeachPuff
                    Case 124
                        SelColor = Color.NavajoWhite
                    Case 125
                        SelColor = Color.Moccasin
                    Case 126
                        SelColor = Color.Bisque
                    Case 127
                        SelColor = Color.MistyRose
                    Case 128
                        SelColor = Color.BlanchedAlmond
                    Case 129
                        SelColor = Color.PapayaWhip
                    Case 130
                        SelColor = Color.LavenderBlush
                    Case 131
                        SelColor = Color.SeaShell
                    Case 132
                        SelColor = Color.Cornsilk
                    Case 133
                        SelColor = Color.LemonChiffon
                    Case 134
                        SelColor = Color.FloralWhite
                    Case 135
                        SelColor = Color.Snow
                    Case 136
                        SelColor = Color.Yellow
                    Case 137
                        SelColor = Color.LightYellow
                    Case 138
                        SelColor = Color.Ivory
                    Case 139
                        Exit Do
                End Select

                Cls_PaintBrush(i) = New SolidBrush(SelColor)  '後の動作カラーブラシ設定
                i = i + 1
            Loop

        Catch ex As Exception

        End Try
    End Sub

    'ブラシ
    Private Sub SetDefaultBrush()
        Try
            ' Four identical black brushes, owned by the control, so the brush index cycles
            ' through four steps with no visible colour change.
            ReDim Cls_PaintBrush(3)
            Cls_PaintBrush(0) = New SolidBrush(Color.Black)  '後の動作カラーブラシ設定
            Cls_PaintBrush(1) = New SolidBrush(Color.Black)  '後の動作カラーブラシ設定
            Cls_PaintBrush(2) = New SolidBrush(Color.Black)  '後の動作カラーブラシ設定
            Cls_PaintBrush(3) = New SolidBrush(Color.Black)  '後の動作カラーブラシ設定
            BlnCls_SetBrushInClass = True
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "ペン（Pen)"
    Private Sub SetDefaultPen()
        Try
            ' Four black 1 px pens, owned by the control. PaintCircle's Draw styles and its erase
            ' pen width read from them.
            ReDim Cls_PaintPen(3)
            Cls_PaintPen(0) = New Pen(Color.Black, 1)
            Cls_PaintPen(1) = New Pen(Color.Black, 1)
            Cls_PaintPen(2) = New Pen(Color.Black, 1)
            Cls_PaintPen(3) = New Pen(Color.Black, 1)
            BlnCls_SetPenInClass = True
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "タイマー（TimerEvent)"
    ''' <summary>
    ''' Handles both Windows Forms Tick and System.Timers Elapsed, because ElapsedEventArgs derives
    ''' from EventArgs. Each call draws exactly one frame. Nothing happens without a matching serial
    ''' or before the first bitmap exists, even while the timer runs.
    ''' </summary>
    Private Sub CtrlTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If StrCls_SerialNumber = CstStrPrv_SerialNumber AndAlso PicBitmap IsNot Nothing Then
                'ペイントタイプ（方法）
                Select Case IntCls_PaintStyle
                    Case PAINT_STYLE.PaintSweep
                        PaintSweep()
                    Case PAINT_STYLE.PaintCircle
                        PaintCircle(IntCls_PaintEllipseStyle)
                End Select
                PicBox.WaitOnLoad = False
                ' The frame is drawn into PicBitmap first and then handed to PicBox, so the
                ' picture box only ever gets a finished frame.
                PicBox.Image = PicBitmap
            End If
        Catch

        End Try
    End Sub

    '描画の実行
    Private Sub DispPaintSweepOrCircle()
        ' Draws and shows one frame the same way as CtrlTimer_Tick, but without the serial and
        ' bitmap checks.
        Try

            Select Case IntCls_PaintStyle
                Case PAINT_STYLE.PaintSweep
                    PaintSweep()
                Case PAINT_STYLE.PaintCircle
                    PaintCircle(IntCls_PaintEllipseStyle)
            End Select
            PicBox.WaitOnLoad = False
            PicBox.Image = PicBitmap

        Catch ex As Exception
        End Try

    End Sub


    'Delegate画像再描画
    Private Sub DispPaintSweepOrCircle_CallBack(ByVal Ar As IAsyncResult)
        ' Ends an asynchronous DispAnime invocation. The delegate instance itself is passed as the
        ' AsyncState, so the IAsyncResult alone is enough to end the call.
        Try
            '動的　Delegate インスタンス（非同期であっても、同期のEndInvoke()でとる。となっているらしいらしい。。。。。
            CType(Ar.AsyncState, DispAnime).EndInvoke(Ar)
        Catch ex As Exception

        End Try
    End Sub

    'Sweepの描画
    Private Sub PaintSweep()
        ' Moves a single coloured slice one step clockwise on each call, because GDI+ angles run
        ' clockwise from the positive x axis. With a 36-degree step, the first call is frame 0: it
        ' erases 324 to 360 degrees with the background colour and fills 0 to 36. The next call
        ' erases 0 to 36 and fills 36 to 72. On the eleventh call the counter reaches 10, resets
        ' to 0, and the next brush is taken.
        Dim Gh_Buffer As Graphics = Nothing
        Try
            'https://www.w3.org/wiki/CSS/Properties/color/keywords#CSS_color_names.2C_named_colors_.28144.29
            '複数の形で描画を行う場合から前画の再描画処理

            Dim IntVal_LastSweepAngle As Integer '描画する領域の開始角度
            Dim IntVal_SweepAngle As Integer     '描画する領域の角度
            Dim IntVal_LastFillAngle As Integer  '塗りつぶしをする領域の開始角度。
            Dim IntVal_FillAngle As Integer      '塗りつぶしをする領域の角度。
            Dim Br_Buf As SolidBrush = Nothing

            Gh_Buffer = Graphics.FromImage(PicBitmap)

            IntCls_DrawCount += 1
            If IntCls_DrawCount = IntCls_MaxDrawCount Then
                IntCls_DrawCount = 0
                IntCls_BrushesCount += 1

                ' Wraps the brush index when it passes the end of whatever array is currently
                ' loaded, so arrays of any length cycle.
                If IntCls_BrushesCount >= Cls_PaintBrush.Length Then
                    IntCls_BrushesCount = 0
                End If
            End If

            '黒い面を作って変更したい
            If IntCls_DrawCount = 0 Then
                IntVal_LastSweepAngle = (IntCls_MaxDrawCount - 1) * IntCls_SweepAngleAngle
            Else
                IntVal_LastSweepAngle = (IntCls_DrawCount - 1) * IntCls_SweepAngleAngle
            End If
            IntVal_LastFillAngle = IntCls_DrawCount * IntCls_SweepAngleAngle

            IntVal_SweepAngle = IntCls_SweepAngleAngle
            IntVal_FillAngle = IntCls_SweepAngleAngle


            Br_Buf = New SolidBrush(PicBox.BackColor)
            ' The pie uses the whole bitmap as its bounds. The visible round edge comes from
            ' PicBox's region, which is inset by 2 px.
            Gh_Buffer.FillPie(Br_Buf, 0, 0, PicBitmap.Width, PicBitmap.Height, IntVal_LastSweepAngle, IntVal_FillAngle)

            Br_Buf.Dispose()
            Gh_Buffer.FillPie(Cls_PaintBrush(IntCls_BrushesCount), 0, 0, PicBitmap.Width, PicBitmap.Height, IntVal_LastFillAngle, IntVal_SweepAngle)
            Gh_Buffer.Dispose()

        Catch ex As Exception

        Finally
            If Gh_Buffer IsNot Nothing Then
                Gh_Buffer.Dispose()
            End If
        End Try
    End Sub

    'Circleの描画
    Private Sub PaintCircle(ByVal IntVal_Stype As PAINT_ELLIPSE_STYLE)
        ' Draws one frame of an ellipse run. The run length is half the bitmap's smaller side. For
        ' example, with a 100x80 bitmap, frames 0 to 40 are drawn, and frame 41 resets to 0 and
        ' switches brush. OutInFill at frame 10 fills an 80x60 ellipse at (10,10). InOutFill at
        ' frame 10 fills a 20x20 circle at (40,30).
        Dim Gh_Buffer As Graphics = Nothing
        Try
            '複数の形で描画を行う場合から前画の再描画処理

            Gh_Buffer = Graphics.FromImage(PicBitmap)
            Dim IntVal_FillAngle As Integer      '塗りつぶしをする領域の角度。
            Dim SngVal_X As Single
            Dim SngVal_Y As Single
            Dim Br_Buf As SolidBrush = Nothing
            Dim Pn_buf As Pen = Nothing


            IntCls_DrawCount += 1
            IntVal_FillAngle = PicBitmap.Width
            If IntVal_FillAngle > PicBitmap.Height Then
                IntVal_FillAngle = PicBitmap.Height
            End If
            ' The / here is Double division, so an odd side works too: for 81, the counter resets
            ' once it exceeds 40.5, which is at 41.
            If IntCls_DrawCount > (IntVal_FillAngle / 2) Then
                IntCls_DrawCount = 0
                IntCls_BrushesCount += 1

                If IntCls_BrushesCount >= Cls_PaintBrush.Length Then
                    IntCls_BrushesCount = 0
                End If
            End If


            ' The previous ellipse is painted over in the background colour. The outline styles
            ' use a pen as wide as the outline pens for this.
            If BlnCls_BeforePaint Then
                Select Case IntVal_Stype
                    Case PAINT_ELLIPSE_STYLE.OutInFill, PAINT_ELLIPSE_STYLE.InOutFill
                        Br_Buf = New SolidBrush(PicBox.BackColor)
                        Gh_Buffer.FillEllipse(Br_Buf, SngCls_Before_X, SngCls_Before_Y, SngCls_Before_Width, SngCls_Before_Height)
                        Br_Buf.Dispose()
                    Case PAINT_ELLIPSE_STYLE.OutInDraw, PAINT_ELLIPSE_STYLE.InOutDraw
                        ' The erase pen is as wide as pen 0, so it covers the previous outline,
                        ' assuming all pens share pen 0's width as PenColor and SetDefaultPen make
                        ' them.
                        Pn_buf = New Pen(PicBox.BackColor, Cls_PaintPen(0).Width)
                        Gh_Buffer.DrawEllipse(Pn_buf, SngCls_Before_X, SngCls_Before_Y, SngCls_Before_Width, SngCls_Before_Height)
                        Pn_buf.Dispose()
                End Select
            End If

            Dim SngVal_Width As Single
            Dim SngVal_Height As Single

            SngVal_Width = 0
            SngVal_Height = 0
            Select Case IntVal_Stype
                Case PAINT_ELLIPSE_STYLE.OutInFill, PAINT_ELLIPSE_STYLE.OutInDraw
                    SngVal_Width = PicBitmap.Width - (IntCls_DrawCount * 2)
                    SngVal_Height = PicBitmap.Height - (IntCls_DrawCount * 2)
                Case PAINT_ELLIPSE_STYLE.InOutFill, PAINT_ELLIPSE_STYLE.InOutDraw
                    SngVal_Width = (IntCls_DrawCount * 2)
                    SngVal_Height = (IntCls_DrawCount * 2)
            End Select

            ' Centres the shape in the bitmap. For example, a 20x20 circle in a 100x80 bitmap
            ' starts at (40,30).
            SngVal_X = (PicBitmap.Width - SngVal_Width) / 2
            SngVal_Y = (PicBitmap.Height - SngVal_Height) / 2


            '説明：切り取る象限の左上の座標
            '表示フォームの中心に象限の中心座標をセット
            Select Case IntVal_Stype

                Case PAINT_ELLIPSE_STYLE.OutInFill, PAINT_ELLIPSE_STYLE.InOutFill
                    Gh_Buffer.FillEllipse(Cls_PaintBrush(IntCls_BrushesCount), SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height)
                Case PAINT_ELLIPSE_STYLE.OutInDraw, PAINT_ELLIPSE_STYLE.InOutDraw
                    ' The pen is indexed with the brush counter, wrapped to the pen count.
                    Gh_Buffer.DrawEllipse(Cls_PaintPen(IntCls_BrushesCount Mod Cls_PaintPen.Length), SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height)
            End Select

            ' Remembers this frame's rectangle so the next call can paint over it before drawing.
            SngCls_Before_X = SngVal_X
            SngCls_Before_Y = SngVal_Y
            SngCls_Before_Width = SngVal_Width
            SngCls_Before_Height = SngVal_Height

            BlnCls_BeforePaint = True
            Gh_Buffer.Dispose()

        Catch ex As Exception

        Finally
            If Gh_Buffer IsNot Nothing Then
                Gh_Buffer.Dispose()
            End If
        End Try
    End Sub

#End Region

#Region "イベント(Event)"
    ''' <summary>
    ''' The control's Enabled state drives the timer, both when the host sets it and when Init_Sub
    ''' disables the control. This call bypasses the serial check, so the timer can run without a
    ''' match; CtrlTimer_Tick then draws nothing.
    ''' </summary>
    Private Sub WaitAnime_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        Try
            SetTimerEnabled(CType(sender, WaitAnime).Enabled)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub WaitAnime_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            WaitAnime_Resize_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs two passes, each with a new GraphicsPath. Pass 0 clips the whole control to an ellipse
    ''' of its own size. Pass 1 recreates the bitmap at PicBox's size and clips PicBox to an ellipse
    ''' inset by 2 px; a 100x80 box gets the rectangle (2,2,96,76). The frame state is then reset,
    ''' and the timer follows Enabled.
    ''' </summary>
    Private Sub WaitAnime_Resize_Sub()
        Try
            If StrCls_SerialNumber = CstStrPrv_SerialNumber Then
                Dim i As Integer = 0
                Dim Gp_Buf As GraphicsPath

                Do

                    Gp_Buf = New GraphicsPath()
                    Select Case i
                        Case 0
                            'ユーザーコントロールの表示領域を円形にする
                            Gp_Buf.AddEllipse(New Rectangle(0, 0, Me.Width, Me.Height))
                            Me.Region = New Region(Gp_Buf)

                        Case 1
                            With Me.PicBox
                                '描画用Bitmapオブジェクトを作成
                                'サイズを変更する場合の再設定、または初期値
                                Gp_Buf.AddEllipse(New Rectangle(2, 2, .Width - 4, .Height - 4))

                                ' Both the bitmap field and the picture box image are released
                                ' before the new bitmap is made. After any tick they refer to the
                                ' same bitmap.
                                Bitmp_Dispose()

                                PicBoxImegae_Dispose()

                                Me.PicBitmap = New Bitmap(.Width, .Height)
                                .WaitOnLoad = False
                            End With
                            PicBox.Region = New Region(Gp_Buf)

                            ' A new bitmap restarts at frame 0 with brush 0. SetPriveteVale then
                            ' also drops the previous-ellipse rectangle, which belonged to the old
                            ' size.
                            IntCls_DrawCount = -1
                            IntCls_BrushesCount = 0

                    End Select

                    '他開放
                    Gp_Buf.Dispose()
                    Gp_Buf = Nothing

                    i = i + 1
                Loop While (i <= 1)

                '	描画固定用変数
                SetPriveteVale()
                ' Restarts or stops the timer to match the control's Enabled state. Callers such
                ' as the style setters then override this with their saved state.
                SetTimerEnabled(Me.Enabled)

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets the frame counter and the previous-ellipse record. The brush index is left unchanged
    ''' here and is reset only in resize pass 1.
    ''' </summary>
    Private Sub SetPriveteVale()
        Try
            IntCls_DrawCount = -1
            BlnCls_BeforePaint = False
            SngCls_Before_X = 0
            SngCls_Before_Y = 0
            SngCls_Before_Width = 0
            SngCls_Before_Height = 0
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "サブルーチン(Sub)"

#Region "タイマー-状態、変更-Start"

    ''' <summary>
    ''' Returns False for styles without a timer, and also when reading the timer throws.
    ''' </summary>
    Private Function GetTimerEnabled() As Boolean
        Dim BlnRetVal As Boolean = False
        Try
            Select Case IntCls_TimerStyle
                Case CYRIBEX_TIMER_STYLE.STYLE_Windows
                    BlnRetVal = Cls_Timer.Enabled
                Case CYRIBEX_TIMER_STYLE.STYLE_Timers
                    BlnRetVal = Cls_ServerTimer.Enabled
            End Select

        Catch ex As Exception
        End Try
        Return BlnRetVal
    End Function
    ''' <summary>
    ''' Changes the running state of the timer for the current style and does nothing for other
    ''' styles. Unlike the TimerEnabled setter, it does not check the serial.
    ''' </summary>
    Private Sub SetTimerEnabled(ByVal BlnVal_Enabled As Boolean)
        Try
            Select Case IntCls_TimerStyle
                Case CYRIBEX_TIMER_STYLE.STYLE_Windows
                    Cls_Timer.Enabled = BlnVal_Enabled
                Case CYRIBEX_TIMER_STYLE.STYLE_Timers
                    Cls_ServerTimer.Enabled = BlnVal_Enabled
            End Select

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "各種クラス破棄Dispose　及び　メモリー開放→（初期化（Init)に戻る）"
    ''' <summary>
    ''' Releases the off-screen bitmap and sets the field to Nothing, so CtrlTimer_Tick skips
    ''' painting until WaitAnime_Resize_Sub creates the next one.
    ''' </summary>
    Private Sub Bitmp_Dispose()
        Try
            If PicBitmap IsNot Nothing Then
                PicBitmap.Dispose()
                PicBitmap = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Disposes whatever image PicBox currently shows and clears it. After a tick, this is the same
    ''' bitmap that Bitmp_Dispose releases.
    ''' </summary>
    Private Sub PicBoxImegae_Dispose()
        Try
            If PicBox.Image IsNot Nothing Then
                PicBox.Image.Dispose()
                PicBox.Image = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Disposes only brushes the control owns, and leaves Cls_PaintBrush as Nothing until a new
    ''' array is loaded. Brushes supplied by a caller through SetBrush are left for the caller.
    ''' </summary>
    Private Sub Brush_Dispose()
        Try
            If BlnCls_SetBrushInClass AndAlso Cls_PaintBrush IsNot Nothing Then
                For i As Integer = 0 To Cls_PaintBrush.Length - 1
                    '	色変更（色変更の場合破棄）
                    Cls_PaintBrush(i).Dispose()
                    Cls_PaintBrush(i) = Nothing
                Next
                Cls_PaintBrush = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Disposes owned pens and leaves Cls_PaintPen as Nothing. PenColor fills it again straight
    ''' after this call.
    ''' </summary>
    Private Sub Pen_Dispose()
        Try
            If BlnCls_SetPenInClass AndAlso Cls_PaintPen IsNot Nothing Then
                For i As Integer = 0 To Cls_PaintPen.Length - 1
                    '	色変更（色変更の場合破棄）
                    Cls_PaintPen(i).Dispose()
                    Cls_PaintPen(i) = Nothing
                Next
                Cls_PaintPen = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' With no argument, or STYLE_UnKnown, this acts on the current style. The TimerStyle setter
    ''' passes the outgoing style before switching. The timer is stopped and unhooked from
    ''' CtrlTimer_Tick before it is disposed, and the field is set to Nothing so Init_Sub builds a
    ''' fresh one.
    ''' </summary>
    Private Sub ClsTimer_Dispose(Optional ByVal IntVal_TimerStyle As CYRIBEX_TIMER_STYLE = CYRIBEX_TIMER_STYLE.STYLE_UnKnown)
        Try
            Select Case IntVal_TimerStyle
                Case CYRIBEX_TIMER_STYLE.STYLE_UnKnown
                    IntVal_TimerStyle = IntCls_TimerStyle
            End Select

            Select Case IntVal_TimerStyle
                Case CYRIBEX_TIMER_STYLE.STYLE_Windows
                    If Cls_Timer IsNot Nothing Then
                        Cls_Timer.Enabled = False
                        RemoveHandler Cls_Timer.Tick, AddressOf Me.CtrlTimer_Tick
                        Cls_Timer.Dispose()
                        Cls_Timer = Nothing
                    End If
                Case CYRIBEX_TIMER_STYLE.STYLE_Timers
                    If Cls_ServerTimer IsNot Nothing Then
                        Cls_ServerTimer.Enabled = False
                        RemoveHandler Cls_ServerTimer.Elapsed, AddressOf Me.CtrlTimer_Tick
                        Cls_ServerTimer.Dispose()
                        Cls_ServerTimer = Nothing
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

#End Region

#End Region


End Class
