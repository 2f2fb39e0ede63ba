' Draws text onto either a bitmap shown in a PictureBox or a bitmap supplied by the caller, and
' holds the font, arrow-cap, stroke settings and per-border-kind gradation and background settings
' used by the drawing and printing routines. A bitmap is attached with SetPicBoxBitmap, which
' either creates one the class owns or adopts one the caller keeps. BlnCls_PicBmpInCls records
' which case applies, so the dispose helpers free only class-owned images. The PrintText and
' PrintTextBmp overloads fill in defaults and all end in PText, while the PrintDrawText and
' PrintDrawTextBmp overloads all end in the full PrintDrawText overload. Each routine with a Try
' swallows exceptions, and the functions report failure through a False return.
Option Explicit On
Option Strict On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class NSDPrintOut : Implements IDisposable

#Region "メンバー変数"
    ''' <summary>
    ''' PictureBox that displays Cls_PicBmp. SetPicBoxBitmap and ClsImage return False while it is
    ''' Nothing.
    ''' </summary>
    Private Cls_PicBox As PictureBox = Nothing
    Private Cls_PicBmp As Bitmap = Nothing
    ''' <summary>
    ''' True when Cls_PicBmp was created by SetPicBoxBitmap(width, height), so this class disposes
    ''' it. False after SetPicBoxBitmap(Bitmap) adopted a caller's bitmap, which PicBmp_Dispose and
    ''' PicImage_Dispose then leave untouched.
    ''' </summary>
    Private BlnCls_PicBmpInCls As Boolean = True
    ''' <summary>
    ''' Font that PText passes to DrawString and Font_Dispose releases. While it is Nothing,
    ''' DrawString raises and PText returns False.
    ''' </summary>
    Private Cls_Font As Font = Nothing

    ''' <summary>
    ''' Each of these arrays has two entries, 0 and 1, indexed by NSDBorderKind, so each border kind
    ''' keeps its own gradation and background settings.
    ''' </summary>
    Private BlnCls_GradationAngle(1) As Boolean
    Private SngCls_GradationAngle(1) As Single
    Private IntCls_BackgroundStyle(1) As NSDBackgroundStyle
    Private Cls_LinearGB(1) As LinearGradientBrush
    Private Cls_SelectLinearGB(1) As LinearGradientBrush
    Private Cls_GradationColor1(1) As Color
    Private Cls_GradationColor2(1) As Color
    Private Cls_SelectAreaGradationColor1(1) As Color
    Private Cls_SelectAreaGradationColor2(1) As Color
    ''' <summary>
    ''' In these two-dimensional arrays the first index picks one of two coordinates and the second
    ''' is the border kind, as in the arrays above.
    ''' </summary>
    Private SngCls_GradationAreaX(1, 1) As Single
    Private SngCls_GradationAreaY(1, 1) As Single
    ''' <summary>
    ''' Arrow caps released by AdjustableArrowCap_Dispose, which takes True for the start cap and
    ''' False for the end cap.
    ''' </summary>
    Private Cls_StartAdjustableArrowCap As AdjustableArrowCap = Nothing
    Private Cls_EndAdjustableArrowCap As AdjustableArrowCap = Nothing

    Private IntCls_PenWidthUnit As NSDPenWidthUnit = NSDPenWidthUnit.Unit_DeviceUnit
    Private IntCls_Text_V_State As NSDTextPositionStyle = NSDTextPositionStyle.Position_V_TOP
    Private IntCls_Text_H_State As NSDTextPositionStyle = NSDTextPositionStyle.Position_V_TOP

    ''' <summary>
    ''' DrawStroke starts off, the stroke width starts at 1, and colour number 0 starts as yellow.
    ''' All of these are read and written only through the properties below.
    ''' </summary>
    Private BlnCls_DrawStroke As Boolean = False
    ''' <summary>
    ''' Ten stroke colours reached through DrawStrokeColor by number. Numbers 0 to 8 select their
    ''' own field, and every other number selects Cls_DrawStrokeColor9.
    ''' </summary>
    Private Cls_DrawStrokeColor As Color = Color.Yellow
    Private Cls_DrawStrokeColor1 As Color = Color.Red
    Private Cls_DrawStrokeColor2 As Color = Color.Green
    Private Cls_DrawStrokeColor3 As Color = Color.Magenta
    Private Cls_DrawStrokeColor4 As Color = Color.Cyan
    Private Cls_DrawStrokeColor5 As Color = Color.Brown
    Private Cls_DrawStrokeColor6 As Color = Color.Pink
    Private Cls_DrawStrokeColor7 As Color = Color.GreenYellow
    Private Cls_DrawStrokeColor8 As Color = Color.Gold
    Private Cls_DrawStrokeColor9 As Color = Color.Violet
    Private SngCls_DrawStrokeWidth As Single = 1.0!
    Private IntCls_DrawStrokeColorNo As Single = 0.0!
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Resets every field to its default. The loop runs over NSDBorderKind from Origin up to 1, so
    ''' both entries of each two-element array get the same values: style Normal, angle 0 with angle
    ''' use on, no brushes, black-to-white colour pairs and zeroed area coordinates.
    ''' </summary>
    Public Sub New()
        Try
            Cls_PicBox = Nothing
            Cls_PicBmp = Nothing
            BlnCls_PicBmpInCls = True
            Cls_Font = Nothing
            Cls_StartAdjustableArrowCap = Nothing
            Cls_EndAdjustableArrowCap = Nothing
            For IntLoopCnt_Kind As NSDBorderKind = NSDBorderKind.Origin To CType(1, NSDBorderKind)
                BlnCls_GradationAngle(IntLoopCnt_Kind) = True
                SngCls_GradationAngle(IntLoopCnt_Kind) = 0.0!
                IntCls_BackgroundStyle(IntLoopCnt_Kind) = NSDBackgroundStyle.Normal
                Cls_LinearGB(IntLoopCnt_Kind) = Nothing
                Cls_SelectLinearGB(IntLoopCnt_Kind) = Nothing
                Cls_GradationColor1(IntLoopCnt_Kind) = Color.Black
                Cls_GradationColor2(IntLoopCnt_Kind) = Color.White
                Cls_SelectAreaGradationColor1(IntLoopCnt_Kind) = Color.Black
                Cls_SelectAreaGradationColor2(IntLoopCnt_Kind) = Color.White
                SngCls_GradationAreaX(0, IntLoopCnt_Kind) = 0.0!
                SngCls_GradationAreaX(1, IntLoopCnt_Kind) = 0.0!
                SngCls_GradationAreaY(0, IntLoopCnt_Kind) = 0.0!
                SngCls_GradationAreaY(1, IntLoopCnt_Kind) = 0.0!
            Next

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "開放"
    ''' <summary>
    ''' Delegates to Cls_Dispose, which callers can also invoke directly to release resources
    ''' without going through IDisposable.
    ''' </summary>
    Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
        Try
            Cls_Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. PicImage_Dispose still reads Cls_PicBox, so the PictureBox reference is
    ''' dropped only after it runs. When SetPicBoxBitmap created the bitmap, it is also the
    ''' PictureBox image: PicBmp_Dispose frees it and PicImage_Dispose then detaches it from the
    ''' control. The brush helpers are called without a border kind, so each one covers both
    ''' indices.
    ''' </summary>
    Public Sub Cls_Dispose()
        Try
            Call Font_Dispose()
            Call PicBmp_Dispose()
            Call PicImage_Dispose()
            Cls_PicBox = Nothing
            Call AdjustableArrowCap_Dispose(True)
            Call AdjustableArrowCap_Dispose(False)
            Call LinearGradientBrush_Dispose()
            Call SelectAreaLinearGradientBrush_Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Font_Dispose()
        Try
            If Cls_Font Is Nothing = False Then
                Cls_Font.Dispose()
                Cls_Font = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Frees Cls_PicBmp only when the class owns it. An adopted bitmap keeps its reference here and
    ''' remains the caller's to dispose.
    ''' </summary>
    Private Sub PicBmp_Dispose()
        Try
            If Cls_PicBmp Is Nothing = False Then
                If BlnCls_PicBmpInCls = True Then
                    Cls_PicBmp.Dispose()
                    Cls_PicBmp = Nothing
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Disposes the displayed image and clears PictureBox.Image under the same ownership rule, so a
    ''' bitmap supplied by the caller is never disposed through the control.
    ''' </summary>
    Private Sub PicImage_Dispose()
        Try
            If Cls_PicBox Is Nothing = False Then
                If Cls_PicBox.Image Is Nothing = False Then
                    If BlnCls_PicBmpInCls = True Then
                        Cls_PicBox.Image.Dispose()
                        Cls_PicBox.Image = Nothing
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AdjustableArrowCap_Dispose(ByVal BlnVal_StartOrEnd As Boolean)
        Try
            If BlnVal_StartOrEnd = True Then
                If Cls_StartAdjustableArrowCap Is Nothing = False Then
                    Cls_StartAdjustableArrowCap.Dispose()
                    Cls_StartAdjustableArrowCap = Nothing
                End If
            Else
                If Cls_EndAdjustableArrowCap Is Nothing = False Then
                    Cls_EndAdjustableArrowCap.Dispose()
                    Cls_EndAdjustableArrowCap = Nothing
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The default -1 selects both border kinds, indices 0 to 1, and any other value limits the
    ''' loop to that one index. For example, passing 1 gives start 1 and end 1, which frees only
    ''' Cls_LinearGB(1). A value outside 0 to 1 raises an index error that the catch swallows,
    ''' leaving the brushes as they were.
    ''' </summary>
    Private Sub LinearGradientBrush_Dispose(Optional ByVal IntVal_BorderKind As NSDBorderKind = CType(-1, NSDBorderKind))
        Try
            Dim IntLoopStartCnt As Integer = 0
            Dim IntLoopEndCnt As Integer = 0
            Select Case IntVal_BorderKind
                Case CType(-1, NSDBorderKind)
                    IntLoopStartCnt = 0
                    IntLoopEndCnt = 1
                Case Else
                    IntLoopStartCnt = CType(IntVal_BorderKind, Integer)
                    IntLoopEndCnt = CType(IntVal_BorderKind, Integer)
            End Select
            For IntLoopCnt As Integer = IntLoopStartCnt To IntLoopEndCnt
                If Cls_LinearGB(IntLoopCnt) Is Nothing = False Then
                    Cls_LinearGB(IntLoopCnt).Dispose()
                    Cls_LinearGB(IntLoopCnt) = Nothing
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same selection rule as LinearGradientBrush_Dispose, applied to the brushes in
    ''' Cls_SelectLinearGB.
    ''' </summary>
    Private Sub SelectAreaLinearGradientBrush_Dispose(Optional ByVal IntVal_BorderKind As NSDBorderKind = CType(-1, NSDBorderKind))
        Try
            Dim IntLoopStartCnt As Integer = 0
            Dim IntLoopEndCnt As Integer = 0
            Select Case IntVal_BorderKind
                Case CType(-1, NSDBorderKind)
                    IntLoopStartCnt = 0
                    IntLoopEndCnt = 1
                Case Else
                    IntLoopStartCnt = CType(IntVal_BorderKind, Integer)
                    IntLoopEndCnt = CType(IntVal_BorderKind, Integer)
            End Select
            For IntLoopCnt As Integer = IntLoopStartCnt To IntLoopEndCnt
                If Cls_SelectLinearGB(IntLoopCnt) Is Nothing = False Then
                    Cls_SelectLinearGB(IntLoopCnt).Dispose()
                    Cls_SelectLinearGB(IntLoopCnt) = Nothing
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' Setting the box only stores the reference. No bitmap is attached until SetPicBoxBitmap is
    ''' called.
    ''' </summary>
    Public Property PicBox() As PictureBox
        Get
            Return Cls_PicBox
        End Get
        Set(value As PictureBox)
            Try
                Cls_PicBox = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Default property, so obj(kind) reads or writes that border kind's background style. A kind
    ''' outside 0 to 1 raises an index error, because no Try guards these accessors.
    ''' </summary>
    Default Public Overloads Property BackgroundStyle(ByVal IntVa_BorderKind As NSDBorderKind) As NSDBackgroundStyle
        Get
            Return IntCls_BackgroundStyle(IntVa_BorderKind)
        End Get
        Set(ByVal value As NSDBackgroundStyle)
            IntCls_BackgroundStyle(IntVa_BorderKind) = value
        End Set
    End Property

    ''' <summary>
    ''' Both this flag and GradationAngle are stored per border kind in parallel arrays, and they
    ''' start as True and 0 from the constructor.
    ''' </summary>
    Public Overloads Property UseGradationAngle(ByVal IntVa_BorderKind As NSDBorderKind) As Boolean
        Get
            Return BlnCls_GradationAngle(IntVa_BorderKind)
        End Get
        Set(ByVal value As Boolean)
            BlnCls_GradationAngle(IntVa_BorderKind) = value
        End Set
    End Property

    Public Overloads Property GradationAngle(ByVal IntVa_BorderKind As NSDBorderKind) As Single
        Get
            Return SngCls_GradationAngle(IntVa_BorderKind)
        End Get
        Set(ByVal value As Single)
            SngCls_GradationAngle(IntVa_BorderKind) = value
        End Set
    End Property

    Public Property TextVState() As NSDTextPositionStyle
        Get
            Return IntCls_Text_V_State
        End Get
        Set(ByVal value As NSDTextPositionStyle)
            IntCls_Text_V_State = value
        End Set
    End Property

    Public Property TextHState() As NSDTextPositionStyle
        Get
            Return IntCls_Text_H_State
        End Get
        Set(ByVal value As NSDTextPositionStyle)
            IntCls_Text_H_State = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same Font object held in Cls_Font, which Font_Dispose disposes when the class is
    ''' released.
    ''' </summary>
    Public ReadOnly Property UseFont() As Font
        Get
            Return Cls_Font
        End Get
    End Property

    Public Property PenWidthUnit() As NSDPenWidthUnit
        Get
            Return IntCls_PenWidthUnit
        End Get
        Set(ByVal value As NSDPenWidthUnit)
            IntCls_PenWidthUnit = value
        End Set
    End Property

    Public Property DrawStroke() As Boolean
        Get
            Return BlnCls_DrawStroke
        End Get
        Set(ByVal value As Boolean)
            BlnCls_DrawStroke = value
        End Set
    End Property

    ''' <summary>
    ''' Every number outside 0 to 8, including negatives and 9 or more, reads and writes
    ''' Cls_DrawStrokeColor9. So setting DrawStrokeColor(12) = Color.Blue also changes what
    ''' DrawStrokeColor(9) returns.
    ''' </summary>
    Public Overloads Property DrawStrokeColor(ByVal IntVal_No As Integer) As Color
        Get
            Select Case IntVal_No
                Case 0
                    Return Cls_DrawStrokeColor
                Case 1
                    Return Cls_DrawStrokeColor1
                Case 2
                    Return Cls_DrawStrokeColor2
                Case 3
                    Return Cls_DrawStrokeColor3
                Case 4
                    Return Cls_DrawStrokeColor4
                Case 5
                    Return Cls_DrawStrokeColor5
                Case 6
                    Return Cls_DrawStrokeColor6
                Case 7
                    Return Cls_DrawStrokeColor7
                Case 8
                    Return Cls_DrawStrokeColor8
                Case Else
                    Return Cls_DrawStrokeColor9
            End Select
        End Get
        Set(value As Color)
            Select Case IntVal_No
                Case 0
                    Cls_DrawStrokeColor = value
                Case 1
                    Cls_DrawStrokeColor1 = value
                Case 2
                    Cls_DrawStrokeColor2 = value
                Case 3
                    Cls_DrawStrokeColor3 = value
                Case 4
                    Cls_DrawStrokeColor4 = value
                Case 5
                    Cls_DrawStrokeColor5 = value
                Case 6
                    Cls_DrawStrokeColor6 = value
                Case 7
                    Cls_DrawStrokeColor7 = value
                Case 8
                    Cls_DrawStrokeColor8 = value
                Case Else
                    Cls_DrawStrokeColor9 = value
            End Select
        End Set
    End Property

    Public Property DrawStrokeWidth() As Single
        Get
            Return SngCls_DrawStrokeWidth
        End Get
        Set(ByVal valueS As Single)
            SngCls_DrawStrokeWidth = valueS
        End Set
    End Property
#End Region

#Region "仮想PictureBoxに描画"

#Region "コントロールに表示するための処理"
    ''' <summary>
    ''' Replaces the displayed image with a new bitmap owned by this class. The old image is
    ''' detached before the old bitmap is freed, and both helpers skip an adopted bitmap, leaving it
    ''' with its owner. A width or height of zero or less falls back to the PictureBox size, so
    ''' SetPicBoxBitmap(0, 300) on a 640 by 480 box yields a 640 by 300 bitmap.
    ''' </summary>
    Public Overloads Function SetPicBoxBitmap(Optional ByVal IntVal_Width As Integer = 0, Optional ByVal IntVal_Height As Integer = 0) As Boolean
        Dim BlnRtnVal As Boolean = False
        Try
            If Cls_PicBox Is Nothing = False Then
                Call PicImage_Dispose()
                Call PicBmp_Dispose()

                Dim IntWidth As Integer = IntVal_Width
                Dim IntHeight As Integer = IntVal_Height
                If IntWidth <= 0 Then IntWidth = Cls_PicBox.Width
                If IntHeight <= 0 Then IntHeight = Cls_PicBox.Height
                Cls_PicBmp = New Bitmap(IntWidth, IntHeight)
                Cls_PicBox.Image = Cls_PicBmp

                ' The new bitmap is marked as owned so that later dispose calls free it.
                BlnCls_PicBmpInCls = True
                BlnRtnVal = True
            End If

        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' Shows the caller's bitmap as the same object, not a copy, and marks it as not owned. If the
    ''' previous image was class-owned, PicImage_Dispose frees it; that is the object Cls_PicBmp
    ''' referred to, so the reference is simply overwritten. The ByRef argument itself is never
    ''' reassigned.
    ''' </summary>
    Public Overloads Function SetPicBoxBitmap(ByRef Ref_Bitmp As Bitmap) As Boolean
        Dim BlnRtnVal As Boolean = False
        Try
            If Cls_PicBox Is Nothing = False Then
                Call PicImage_Dispose()
                Cls_PicBmp = Ref_Bitmp
                Cls_PicBox.Image = Cls_PicBmp
                BlnCls_PicBmpInCls = False
                BlnRtnVal = True
            End If

        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' Fills Cls_PicBmp with the PictureBox back colour and invalidates the box so it repaints. If
    ''' no bitmap is attached, Graphics.FromImage raises and the catch leaves the result False.
    ''' </summary>
    Public Function ClsImage() As Boolean
        Dim BlnRtnVal As Boolean = False
        Try
            If Cls_PicBox Is Nothing = False Then
                Using Grp As Graphics = Graphics.FromImage(Cls_PicBmp)
                    Grp.Clear(Cls_PicBox.BackColor)
                End Using
                Cls_PicBox.Invalidate()
                Return True
            End If

        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function
#End Region

#Region "印刷処理用"
    ''' <summary>
    ''' The PrintText overloads differ only in how many arguments they take. Omitted ones default to
    ''' angle 0, black, horizontal text and SingleBitPerPixel rendering, and each passes Nothing as
    ''' the bitmap to PText.
    ''' </summary>
    Public Function PrintText(ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single) As Boolean
        Return PText(StrVal_Text, SngVal_X, SngVal_Y, 0.0!, Color.Black, False, Nothing, Drawing.Text.TextRenderingHint.SingleBitPerPixel)
    End Function
    Public Function PrintText(ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Angle As Single) As Boolean
        Return PText(StrVal_Text, SngVal_X, SngVal_Y, SngVal_Angle, Color.Black, False, Nothing, Drawing.Text.TextRenderingHint.SingleBitPerPixel)
    End Function
    Public Function PrintText(ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Angle As Single, ByVal Val_Color As Color) As Boolean
        Return PText(StrVal_Text, SngVal_X, SngVal_Y, SngVal_Angle, Val_Color, False, Nothing, Drawing.Text.TextRenderingHint.SingleBitPerPixel)
    End Function
    Public Function PrintText(ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Angle As Single, ByVal Val_Color As Color, ByVal BlnVal_Vertical As Boolean) As Boolean
        Return PText(StrVal_Text, SngVal_X, SngVal_Y, SngVal_Angle, Val_Color, BlnVal_Vertical, Nothing, Drawing.Text.TextRenderingHint.SingleBitPerPixel)
    End Function
    Public Function PrintText(ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Angle As Single, ByVal Val_Color As Color, ByVal BlnVal_Vertical As Boolean, ByVal Val_TextRenderingHint As Drawing.Text.TextRenderingHint) As Boolean
        Return PText(StrVal_Text, SngVal_X, SngVal_Y, SngVal_Angle, Val_Color, BlnVal_Vertical, Nothing, Val_TextRenderingHint)
    End Function
    ''' <summary>
    ''' Same as PrintText, but passes Ref_Bmp on to PText, which hands it to SetGraphics together
    ''' with the Graphics variable.
    ''' </summary>
    Public Function PrintTextBmp(ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Angle As Single, ByVal Val_Color As Color, ByVal BlnVal_Vertical As Boolean, ByRef Ref_Bmp As Bitmap) As Boolean
        Return PText(StrVal_Text, SngVal_X, SngVal_Y, SngVal_Angle, Val_Color, BlnVal_Vertical, Ref_Bmp, Drawing.Text.TextRenderingHint.SingleBitPerPixel)
    End Function
    Public Function PrintTextBmp(ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Angle As Single, ByVal Val_Color As Color, ByVal BlnVal_Vertical As Boolean, ByRef Ref_Bmp As Bitmap, ByVal Val_TextRenderingHint As Drawing.Text.TextRenderingHint) As Boolean
        Return PText(StrVal_Text, SngVal_X, SngVal_Y, SngVal_Angle, Val_Color, BlnVal_Vertical, Ref_Bmp, Val_TextRenderingHint)
    End Function
    ''' <summary>
    ''' SetGraphics fills Grp from Ref_Bmp, and if Grp stays Nothing, nothing is drawn and False is
    ''' returned. The transform is reset first so earlier calls do not accumulate, then translated
    ''' before rotating. The text is therefore drawn at the local origin and turned by SngVal_Angle
    ''' degrees about (SngVal_X, SngVal_Y): X 100, Y 50 and angle 90 put the first character at
    ''' (100, 50) with the line running down the page.
    ''' </summary>
    Private Function PText(ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Angle As Single, ByVal Val_Color As Color, ByVal BlnVal_Vertical As Boolean, ByRef Ref_Bmp As Bitmap, ByVal Val_TextRenderingHint As Drawing.Text.TextRenderingHint) As Boolean
        Dim BlnRtnVal As Boolean = False
        Dim Grp As Graphics = Nothing
        Try
            Call Me.SetGraphics(Grp, Ref_Bmp)
            If Grp Is Nothing = False Then
                Grp.ResetTransform()
                Grp.TranslateTransform(SngVal_X, SngVal_Y)
                Grp.RotateTransform(SngVal_Angle)
                Grp.TextRenderingHint = Val_TextRenderingHint
                Using Sf As StringFormat = New StringFormat()
                    ' FitBlackBox lets glyph overhangs extend past the layout box and NoWrap keeps
                    ' the text on one line. DirectionVertical is added only when vertical text is
                    ' requested.
                    Sf.FormatFlags = StringFormatFlags.FitBlackBox Or StringFormatFlags.NoWrap
                    If BlnVal_Vertical = True Then Sf.FormatFlags = Sf.FormatFlags Or StringFormatFlags.DirectionVertical
                    Using Sb As New SolidBrush(Val_Color)
                        ' The brush and the StringFormat are disposed by their Using blocks as
                        ' soon as this one draw finishes.
                        Grp.DrawString(StrVal_Text, Cls_Font, Sb, 0.0!, 0.0!, Sf)
                    End Using
                End Using
                ' Runs after drawing so the result can be shown. The method returns True only if
                ' the draw and this call both finish without raising.
                Call Me.RefreshPicBox()
                BlnRtnVal = True
            End If

        Catch ex As Exception
        Finally
            ' Grp is disposed here on both success and failure, so this method releases every
            ' Graphics it obtains through SetGraphics.
            If Grp Is Nothing = False Then
                Grp.Dispose()
                Grp = Nothing
            End If
        End Try
        Return BlnRtnVal
    End Function
#End Region

#End Region

#Region "印刷処理"
    ''' <summary>
    ''' The PrintDrawText overloads fill omitted settings with defaults (horizontal, angle 0,
    ''' SingleBitPerPixel) and pass Nothing, False or 0 for the remaining options of the full
    ''' overload. BlnVal_FontSizeAuto is passed through unchanged, and any exception is swallowed so
    ''' the result stays False.
    ''' </summary>
    Public Function PrintDrawText(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal Val_Color As Color, ByVal BlnVal_FontSizeAuto As Boolean) As Boolean
        Dim BlnRtnVal As Boolean = False
        Try
            BlnRtnVal = PrintDrawText(e, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color, False, 0.0!, Drawing.Text.TextRenderingHint.SingleBitPerPixel, Nothing, False, Nothing, 0.0!, Nothing, Nothing, False, BlnVal_FontSizeAuto)
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function

    Public Function PrintDrawText(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal Val_Color As Color, ByVal BlnVal_Vertical As Boolean, ByVal BlnVal_FontSizeAuto As Boolean) As Boolean
        Dim BlnRtnVal As Boolean = False
        Try
            BlnRtnVal = PrintDrawText(e, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color, BlnVal_Vertical, 0.0!, Drawing.Text.TextRenderingHint.SingleBitPerPixel, Nothing, False, Nothing, 0.0!, Nothing, Nothing, False, BlnVal_FontSizeAuto)
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function
    Public Function PrintDrawText(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal Val_Color As Color, ByVal BlnVal_Vertical As Boolean, ByVal SngVal_Angle As Single, ByVal BlnVal_FontSizeAuto As Boolean) As Boolean
        Dim BlnRtnVal As Boolean = False
        Try
            BlnRtnVal = PrintDrawText(e, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color, BlnVal_Vertical, SngVal_Angle, Drawing.Text.TextRenderingHint.SingleBitPerPixel, Nothing, False, Nothing, 0.0!, Nothing, Nothing, False, BlnVal_FontSizeAuto)
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function
    Public Function PrintDrawText(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal Val_Color As Color, ByVal BlnVal_Vertical As Boolean, ByVal SngVal_Angle As Single, ByVal Val_TextRenderingHint As Drawing.Text.TextRenderingHint, ByVal BlnVal_FontSizeAuto As Boolean) As Boolean
        Dim BlnRtnVal As Boolean = False
        Try
            BlnRtnVal = PrintDrawText(e, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color, BlnVal_Vertical, SngVal_Angle, Val_TextRenderingHint, Nothing, False, Nothing, 0.0!, Nothing, Nothing, False, BlnVal_FontSizeAuto)
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function
    ''' <summary>
    ''' Passes Nothing as the colour, which for the Color structure is Color.Empty. StrVal_FileName
    ''' goes in the position that the other overloads fill with Nothing.
    ''' </summary>
    Public Function PrintDrawText(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal BlnVal_Vertical As Boolean, ByVal SngVal_Angle As Single, ByVal Val_TextRenderingHint As Drawing.Text.TextRenderingHint, ByVal StrVal_FileName As String, ByVal BlnVal_FontSizeAuto As Boolean) As Boolean
        Dim BlnRtnVal As Boolean = False
        Try
            BlnRtnVal = PrintDrawText(e, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Nothing, BlnVal_Vertical, SngVal_Angle, Val_TextRenderingHint, Nothing, False, Nothing, 0.0!, StrVal_FileName, Nothing, False, BlnVal_FontSizeAuto)
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' Targets a bitmap instead of a print page. It passes a PrintPageEventArgs variable that is
    ''' Nothing, together with Ref_Bmp in the bitmap position and defaults of horizontal text, angle
    ''' 0 and SingleBitPerPixel.
    ''' </summary>
    Public Function PrintDrawTextBmp(ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal Val_Color As Color, ByRef Ref_Bmp As Bitmap, ByVal BlnVal_FontSizeAuto As Boolean) As Boolean
        Dim BlnRtnVal As Boolean = False
        Try
            Dim IntNoVal As System.Drawing.Printing.PrintPageEventArgs = Nothing
            BlnRtnVal = PrintDrawText(IntNoVal, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color, False, 0.0!, Drawing.Text.TextRenderingHint.SingleBitPerPixel, Ref_Bmp, False, Nothing, 0.0!, Nothing, Nothing, False, BlnVal_FontSizeAuto)
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function

#End Region

End Class
