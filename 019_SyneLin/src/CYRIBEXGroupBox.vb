' Draws a group box frame and caption entirely in this class. The constructors turn on user
' painting, and OnPaint then does the drawing in order: it fills the area below the caption's
' midline, draws a flat or 3D frame around it, and paints the caption background in one of the
' TextBackStyle forms before drawing the text. The designer-facing properties only store values
' and request a repaint, so every drawing decision is made in OnPaint at paint time. No frame or
' caption is drawn unless the serial number given to the constructor or SetInitNo equals the class
' constant.
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Public Class CYRIBEXGroupBox
    Inherits GroupBox

#Region "インスペクターに表示する列挙を定義"
    ''' <summary>
    ''' Values run from 0 to 4. Each alias name reuses an existing value, so choosing an alias gives
    ''' the same drawing as the style it equals, and OnPaint needs no separate cases for aliases.
    ''' </summary>
    Public Enum CYRIBEXGroupBox_TextBackStyle
        Style_Harf = 0
        Style_Full
        Style_Full_And_Border
        Style_Full_Gradient_BorderColor
        Style_Full_Gradient_BackColor
        ' Names the forms' designers set, each joined to the drawing it names.
        GBTB_DefBackColor = Style_Harf
        Rectangle_Fill = Style_Full
        Shadow = Style_Full_Gradient_BorderColor
    End Enum
#End Region
#Region "インスペクターに表示するプロパティを定義"
    Dim Cls_BorderColor As System.Drawing.Color = Color.White
    ''' <summary>
    ''' Fills the frame interior and the caption backgrounds; it starts as the shared Control
    ''' default back colour rather than this control's BackColor.
    ''' </summary>
    Dim Cls_BorderInBackColor As System.Drawing.Color = DefaultBackColor
    Dim Cls_BorderStyle As System.Windows.Forms.ButtonBorderStyle = ButtonBorderStyle.Solid
    ''' <summary>
    ''' Used for all four frame sides and also in the caption offsets of the gradient and bordered
    ''' caption styles.
    ''' </summary>
    Dim IntCls_BorderWidth As Integer = 1
    ''' <summary>
    ''' When True, the frame uses Cls_Border3DStyle, and BorderColor and BorderStyle are not used
    ''' for the frame.
    ''' </summary>
    Dim BlnCls_Border3D As Boolean = False
    Dim Cls_Border3DStyle As System.Windows.Forms.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
    Dim IntCls_TextBackStyle As CYRIBEXGroupBox_TextBackStyle = CYRIBEXGroupBox_TextBackStyle.Style_Harf
#End Region
#Region "インスペクターに表示しないプロパティを定義"
    Private Const CstStrPrv_SerialNumber As String = "GROUPBOX-SERIAL-NUMBER-PLACEHOLDER"
    Private StrCls_SerialNumber As String = ""       'シェリアル番号
#End Region
    Public Sub New()
        MyBase.New()

        ' この呼び出しは、コントロール コンポーネントを使用するために必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.SetStyle(System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)
        ' UserPaint routes drawing to OnPaint instead of the base group box's own frame and text,
        ' and AllPaintingInWmPaint keeps background and foreground painting in the same WM_PAINT
        ' pass.
        Me.SetStyle(System.Windows.Forms.ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(System.Windows.Forms.ControlStyles.UserPaint, True)

        Init("")
    End Sub
    Public Sub New(ByVal StrVal_SerialNo As String)
        MyBase.New()

        ' この呼び出しは、コントロール コンポーネントを使用するために必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        Me.SetStyle(System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)
        ' Same style setup as the parameterless constructor; only the serial passed to Init
        ' differs.
        Me.SetStyle(System.Windows.Forms.ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(System.Windows.Forms.ControlStyles.UserPaint, True)

        Init(StrVal_SerialNo)
    End Sub
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <param name="StrVal_SerialNo"></param>
    ''' <remarks></remarks>
    Private Sub Init(ByVal StrVal_SerialNo As String)
        Try
            StrCls_SerialNumber = StrVal_SerialNo
        Catch ex As Exception

        End Try
    End Sub
#Region "各プロパティを定義"
    ''' <summary>
    ''' Each setter calls Invalidate, so a new value appears at the next repaint.
    ''' </summary>
    Public Property GBBackColor As System.Drawing.Color
        Get
            Return Cls_BorderInBackColor
        End Get
        Set(value As System.Drawing.Color)
            Cls_BorderInBackColor = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BorderColor As System.Drawing.Color
        Get
            Return Cls_BorderColor
        End Get
        Set(value As System.Drawing.Color)
            Cls_BorderColor = value
            Me.Invalidate()
        End Set
    End Property

    Public Property BorderStyle As System.Windows.Forms.ButtonBorderStyle
        Get
            Return Cls_BorderStyle
        End Get
        Set(value As System.Windows.Forms.ButtonBorderStyle)
            Cls_BorderStyle = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BorderWidth As System.Int32
        Get
            Return IntCls_BorderWidth
        End Get
        Set(value As System.Int32)
            IntCls_BorderWidth = value
            Me.Invalidate()
        End Set
    End Property
    Public Property Border3DStyle As System.Windows.Forms.Border3DStyle
        Get
            Return Cls_Border3DStyle
        End Get
        Set(value As System.Windows.Forms.Border3DStyle)
            Cls_Border3DStyle = value
            Me.Invalidate()
        End Set
    End Property
    Public Property Border3D As Boolean
        Get
            Return BlnCls_Border3D
        End Get
        Set(value As Boolean)
            BlnCls_Border3D = value
            Me.Invalidate()
        End Set
    End Property
    Public Property TextBackStyle As CYRIBEXGroupBox_TextBackStyle
        Get
            Return IntCls_TextBackStyle
        End Get
        Set(value As CYRIBEXGroupBox_TextBackStyle)
            IntCls_TextBackStyle = value
            Me.Invalidate()
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Setting the matching serial after construction enables the custom drawing from the next
    ''' repaint; this method does not call Invalidate itself.
    ''' </summary>
    Public Sub SetInitNo(ByVal StrVal_No As String)
        Try
            StrCls_SerialNumber = StrVal_No
        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Try
            ' All drawing depends on this match. Any exception in the block is swallowed, so a
            ' failed paint leaves whatever had been drawn up to that point.
            If StrCls_SerialNumber = CstStrPrv_SerialNumber Then
                'テキストのバックグラウンドサイズを取得
                Dim MessureBoundsF = e.Graphics.MeasureString(Text, Me.Font)
                '背景テキスト領域の作成
                Dim rect = Me.ClientRectangle

                ' Moves the frame top to the caption's vertical middle: with client height 100 and
                ' text height 18, Y becomes 9 and Height 91. CInt rounds halves to even, so for
                ' text height 17, Y = CInt(8.5) = 8 and Height = CInt(91.5) = 92.
                rect.Y = CInt(rect.Y + MessureBoundsF.Height / 2)
                rect.Height = CInt(rect.Height - MessureBoundsF.Height / 2)

                'テキスト領域外部をフィル
                Using fillBrush = New SolidBrush(Cls_BorderInBackColor)
                    e.Graphics.FillRectangle(fillBrush, rect)
                End Using

                If BlnCls_Border3D = True Then
                    ControlPaint.DrawBorder3D(e.Graphics, rect, Cls_Border3DStyle)
                Else
                    Select Case Cls_BorderStyle
                        ' Any style except None draws all four sides with the same colour, width
                        ' and style.
                        Case Is <> ButtonBorderStyle.None
                            ControlPaint.DrawBorder(e.Graphics, rect, Cls_BorderColor, IntCls_BorderWidth, Cls_BorderStyle,
                                         Cls_BorderColor, IntCls_BorderWidth, Cls_BorderStyle,
                                         Cls_BorderColor, IntCls_BorderWidth, Cls_BorderStyle,
                                         Cls_BorderColor, IntCls_BorderWidth, Cls_BorderStyle)
                    End Select
                End If
                If String.IsNullOrEmpty(Text) = False Then

                    '余白補正
                    Dim rect2 As RectangleF = Me.ClientRectangle
                    ' Both start at the client origin, so the caption's top sits at Y 0 while the
                    ' frame starts at its midline.
                    Dim BackRect As RectangleF = Me.ClientRectangle
                    ' The caption is indented 6 pixels from the left edge of the client area.
                    rect2.X = rect2.X + 6.0F               '6ピクセル一律?
                    'フォントの描画がグローブボックスの境の位置にくる
                    rect2.Width = MessureBoundsF.Width
                    rect2.Height = MessureBoundsF.Height

                    ' Each case paints only the caption's background (plus a small box for
                    ' Style_Full_And_Border); the text itself is drawn after the Select, inside
                    ' rect2.
                    Select Case IntCls_TextBackStyle
                        Case CYRIBEXGroupBox_TextBackStyle.Style_Harf
                            'テキストのバックグラウンドを描画
                            BackRect.X = rect2.X
                            BackRect.Y = rect.Y
                            BackRect.Width = MessureBoundsF.Width
                            ' With a text height of 18, this gives Y = 9 and
                            ' Height = 9. That covers the lower half of the caption, which hides
                            ' the frame line behind the text.
                            BackRect.Height = MessureBoundsF.Height - BackRect.Y
                            Using backBrush = New SolidBrush(Cls_BorderInBackColor)
                                e.Graphics.FillRectangle(backBrush, BackRect)
                            End Using
                        ' Fills the whole measured caption box, hiding the frame line across the
                        ' full text height.
                        Case CYRIBEXGroupBox_TextBackStyle.Style_Full
                            Using backBrush = New SolidBrush(Cls_BorderInBackColor)
                                e.Graphics.FillRectangle(backBrush, rect2)
                            End Using
                        Case CYRIBEXGroupBox_TextBackStyle.Style_Full_Gradient_BorderColor, CYRIBEXGroupBox_TextBackStyle.Style_Full_Gradient_BackColor
                            BackRect.X = rect2.X
                            BackRect.Y = rect2.Y
                            BackRect.Width = rect2.Width
                            ' Height runs from the caption top to just below the frame line: text
                            ' height 18, frame top 9 and width 1 give 10.
                            BackRect.Height = MessureBoundsF.Height - rect.Y + IntCls_BorderWidth
                            ' The vertical gradient starts at the top from BorderColor in this
                            ' variant and from the control's BackColor in the other; both end in
                            ' the interior colour.
                            If IntCls_TextBackStyle = CYRIBEXGroupBox_TextBackStyle.Style_Full_Gradient_BorderColor Then
                                Using gradientBrush As LinearGradientBrush = New LinearGradientBrush(
                                    BackRect, Cls_BorderColor, Cls_BorderInBackColor, LinearGradientMode.Vertical)
                                    e.Graphics.FillRectangle(gradientBrush, BackRect)
                                End Using
                            Else
                                Using gradientBrush As LinearGradientBrush = New LinearGradientBrush(
                                        BackRect, BackColor, Cls_BorderInBackColor, LinearGradientMode.Vertical)
                                    e.Graphics.FillRectangle(gradientBrush, BackRect)
                                End Using
                            End If
                        ' Draws a small box around the caption that opens downward into the frame.
                        Case CYRIBEXGroupBox_TextBackStyle.Style_Full_And_Border
                            BackRect.X = rect2.X + IntCls_BorderWidth + 1.0F
                            BackRect.Y = IntCls_BorderWidth + 1
                            BackRect.Width = MessureBoundsF.Width - (IntCls_BorderWidth * 2)
                            BackRect.Height = MessureBoundsF.Height - IntCls_BorderWidth
                            Using captionBrush = New SolidBrush(Cls_BorderInBackColor)
                                e.Graphics.FillRectangle(captionBrush, rect2)
                            End Using
                            ' Reuses rect as the caption box, running from Y 0 down to the frame
                            ' line plus the border width, e.g. 18 / 2 + 1 = 10 for width 1.
                            rect.X = CInt(rect2.X)
                            rect.Y = 0
                            rect.Width = CInt(MessureBoundsF.Width)
                            rect.Height = CInt(MessureBoundsF.Height / 2 + IntCls_BorderWidth)
                            If BlnCls_Border3D = True Then
                                ControlPaint.DrawBorder3D(e.Graphics, rect, Cls_Border3DStyle)
                                ' Inner fill inset by width + 1 on each side: border width 1 and
                                ' text width 60 give X 8, Y 3 and width 56.
                                BackRect.X = rect2.X + IntCls_BorderWidth + 1.0F
                                BackRect.Y = IntCls_BorderWidth + 2
                                BackRect.Width = MessureBoundsF.Width - ((IntCls_BorderWidth + 1) * 2)
                                BackRect.Height = MessureBoundsF.Height - IntCls_BorderWidth
                                Using innerBrush = New SolidBrush(Cls_BorderInBackColor)
                                    e.Graphics.FillRectangle(innerBrush, BackRect)
                                End Using
                            Else
                                ' The fourth side, the bottom, gets width 0 and no style, leaving
                                ' the box open toward the frame.
                                ControlPaint.DrawBorder(e.Graphics, rect, BorderColor, IntCls_BorderWidth, Cls_BorderStyle,
                                            BorderColor, IntCls_BorderWidth, Cls_BorderStyle,
                                            BorderColor, IntCls_BorderWidth, Cls_BorderStyle,
                                            BorderColor, 0, ButtonBorderStyle.None)
                            End If
                            ' Shifts the text by border width + 1 into the box: 2 pixels right and
                            ' down for width 1.
                            rect2.Y = rect2.Y + (IntCls_BorderWidth + 1)
                            rect2.X = rect2.X + (IntCls_BorderWidth + 1)
                    End Select

                    'フォントの描画色
                    If Me.Enabled Then
                        ' An enabled control draws the caption in ForeColor; a disabled one uses
                        ' the system gray text colour.
                        Using textBrush = New SolidBrush(ForeColor)
                            e.Graphics.DrawString(Text, Me.Font, textBrush, rect2)
                        End Using
                    Else
                        Using grayBrush = New SolidBrush(System.Drawing.SystemColors.GrayText)
                            e.Graphics.DrawString(Text, Me.Font, grayBrush, rect2)
                        End Using
                    End If

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
