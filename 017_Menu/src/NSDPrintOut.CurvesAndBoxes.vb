' Draws Bezier curves, cardinal curves, open and filled closed curves, rectangle outlines and
' rounded rectangles onto a Graphics that SetGraphics supplies, either for a given bitmap, for a
' print page, or, in the wrappers that pass Nothing, for whatever target SetGraphics chooses. Most
' drawing methods take the same path: get the Graphics, return False if there is none, pick a pen
' or brush from the shared first background style, reset the transform, draw, call RefreshPicBox
' and return True. The gradation styles depend on shared class state, so SetGradationBrush or
' SetSelectAreaGradationBrush must run before Cls_LinearGB(0) or Cls_SelectLinearGB(0) is read.
' The select-area style takes its bounds from SngCls_GradationAreaX and SngCls_GradationAreaY. The
' image and hatch rounded boxes ignore the background style, and every method swallows exceptions
' and reports them only as a False result.
Option Strict Off
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class NSDPrintOut
    Implements IDisposable

    '■グラデーション使用のため設定

#Region "曲線の描画(ベジェ)"
    '■曲線を描画(ベジェ)
    Public Function PrintBeziersBmp(ByVal Val_Pointf() As PointF, _
                                    ByVal Val_Color As System.Drawing.Color, _
                                    ByRef Ref_Bmp As Bitmap, _
                                    Optional ByVal SngVal_LineWidth As Single = 1, _
                                    Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                                    Optional ByVal IntVal_ArrowCapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean
        ' SetGraphics fills this by reference. If it stays Nothing, that is the only early exit
        ' before any drawing.
        Dim Gra_Temp As Graphics = Nothing
        ' The result starts False and becomes True only as the very last step, after drawing and
        ' refreshing. Any early exit or swallowed exception therefore reports failure.
        PrintBeziersBmp = False
        Try
            ' The caller's bitmap is handed on by reference. SetGraphics decides which Graphics to
            ' draw on and writes it into Gra_Temp.
            SetGraphics(Gra_Temp, Ref_Bmp)
            If Gra_Temp Is Nothing Then
                Exit Function
            End If
            ' The pen is declared outside the inner Try so that the Finally block can still reach
            ' it and dispose it after a failed draw.
            Dim Pen_Temp As Pen = Nothing
            Try
                ' The pen width is not used as given. GetPenLineWith derives it from both the
                ' requested width and this Graphics.
                Dim SngL_LinePx As Single = GetPenLineWith(Gra_Temp, SngVal_LineWidth)
                ' Only element 0 of the shared style array is consulted. If the style matches none
                ' of the three cases, no pen is created, so the following pen calls throw, the
                ' inner Catch swallows it, and the method returns False without drawing.
                Select Case IntCls_BackgroundStyle(0)
                    Case NSDBackgroundStyle.Normal 'ノーマル
                        Pen_Temp = New Pen(Val_Color, SngL_LinePx)
                    Case NSDBackgroundStyle.Gradation 'グラデーション
                        ' For plain gradation, GetRectF computes the bounds from the curve's own
                        ' points, so the gradient spans exactly the area the curve occupies. The
                        ' brush must be set up with these bounds before Cls_LinearGB(0) is read
                        ' for the pen.
                        Dim RectF_Select As RectangleF = GetRectF(Val_Pointf)
                        SetGradationBrush(NSDBorderKind.Origin, RectF_Select)
                        Pen_Temp = New Pen(Cls_LinearGB(0), SngL_LinePx)
                    Case NSDBackgroundStyle.Gradation_SelectArea '選択した範囲内でグラデーション
                        ' The select-area bounds come from the first column of the shared area
                        ' arrays. Index 0 supplies the location and index 1 supplies the width and
                        ' height arguments. For example, X(0,0)=10 and X(1,0)=200 give a rectangle
                        ' starting at x=10 and ending at x=210.
                        Dim RectF_Select As New RectangleF( _
                                                SngCls_GradationAreaX(0, 0), _
                                                SngCls_GradationAreaY(0, 0), _
                                                SngCls_GradationAreaX(1, 0), _
                                                SngCls_GradationAreaY(1, 0))
                        SetSelectAreaGradationBrush(NSDBorderKind.Origin, RectF_Select)
                        Pen_Temp = New Pen(Cls_SelectLinearGB(0), SngL_LinePx) 'ペンを作って描画する。
                End Select
                ' Arrow caps and the dash style are applied after the pen exists, whichever branch
                ' built it, so all three background styles honour them.
                SetArrowCapStyle(Pen_Temp, IntVal_ArrowCapStyle)
                Pen_Temp.DashStyle = Val_DashStyle
                ' Clearing any transform left on the shared Graphics makes the given points map
                ' directly to drawing coordinates rather than being scaled or shifted by an
                ' earlier caller.
                Gra_Temp.ResetTransform()
                ' GDI+ requires 3n+1 points here. For example, 4 points make one segment and 7
                ' make two, with the second segment starting at point 4. The middle points act as
                ' control points and are not passed through. Any other count throws, which ends up
                ' as a False result with nothing drawn.
                Gra_Temp.DrawBeziers(Pen_Temp, Val_Pointf)
                ' The refresh runs only after a successful draw, so a failed draw leaves the
                ' display untouched.
                RefreshPicBox()
                PrintBeziersBmp = True
            Catch ex As Exception
            Finally
                ' The pen is disposed here whether the draw succeeded or threw. The shared
                ' gradient brushes it was built from belong to the class and are not touched.
                If Pen_Temp IsNot Nothing Then
                    Pen_Temp.Dispose()
                    Pen_Temp = Nothing
                End If
            End Try
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "曲線の描画"
    '■曲線を描画(曲線)
    Public Function PrintCurve(ByVal Val_Pointf() As PointF, _
                               ByVal Val_Color As System.Drawing.Color, _
                               Optional ByVal SngVal_LineWidth As Single = 1, _
                               Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                               Optional ByVal IntVal_ArrowCapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean
        ' Passing Nothing as the bitmap leaves the choice of target entirely to SetGraphics. The
        ' Boolean result is handed back unchanged.
        PrintCurve = PrintCurveBmp(Val_Pointf, Val_Color, Nothing, SngVal_LineWidth, Val_DashStyle, IntVal_ArrowCapStyle)
    End Function
    '■曲線を描画(曲線)
    Public Function PrintCurveBmp(ByVal Val_Pointf() As PointF, _
                                  ByVal Val_Color As System.Drawing.Color, _
                                  ByRef Ref_Bmp As Bitmap, _
                                  Optional ByVal SngVal_LineWidth As Single = 1, _
                                  Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                                  Optional ByVal IntVal_ArrowCapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean
        Dim Gra_Temp As Graphics = Nothing
        PrintCurveBmp = False
        Try
            SetGraphics(Gra_Temp, Ref_Bmp)
            If Gra_Temp Is Nothing Then
                Exit Function
            End If
            Dim Pen_Temp As Pen = Nothing
            Try
                Dim SngL_LinePx As Single = GetPenLineWith(Gra_Temp, SngVal_LineWidth)
                ' This pen selection repeats the block in PrintBeziersBmp case by case. A change
                ' to how one style builds its pen has to be made in each drawing method to keep
                ' them consistent.
                Select Case IntCls_BackgroundStyle(0)
                    Case NSDBackgroundStyle.Normal 'ノーマル
                        Pen_Temp = New Pen(Val_Color, SngL_LinePx)
                    Case NSDBackgroundStyle.Gradation 'グラデーション
                        Dim RectF_Select As RectangleF = GetRectF(Val_Pointf)
                        SetGradationBrush(NSDBorderKind.Origin, RectF_Select)
                        Pen_Temp = New Pen(Cls_LinearGB(0), SngL_LinePx)
                    Case NSDBackgroundStyle.Gradation_SelectArea '選択した範囲内でグラデーション
                        Dim RectF_Select As New RectangleF( _
                                                SngCls_GradationAreaX(0, 0), _
                                                SngCls_GradationAreaY(0, 0), _
                                                SngCls_GradationAreaX(1, 0), _
                                                SngCls_GradationAreaY(1, 0))
                        SetSelectAreaGradationBrush(NSDBorderKind.Origin, RectF_Select)
                        Pen_Temp = New Pen(Cls_SelectLinearGB(0), SngL_LinePx) 'ペンを作って描画する。
                End Select
                SetArrowCapStyle(Pen_Temp, IntVal_ArrowCapStyle)
                Pen_Temp.DashStyle = Val_DashStyle
                Gra_Temp.ResetTransform()
                ' DrawCurve draws a cardinal spline that passes through every given point, unlike
                ' DrawBeziers. For example, (0,0), (50,40) and (100,0) give a smooth arch whose
                ' peak is exactly (50,40).
                Gra_Temp.DrawCurve(Pen_Temp, Val_Pointf)
                RefreshPicBox()
                PrintCurveBmp = True
            Catch ex As Exception
            Finally
                If Pen_Temp IsNot Nothing Then
                    Pen_Temp.Dispose()
                    Pen_Temp = Nothing
                End If
            End Try
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "曲線の描画(閉じた曲線(フィルふなし))"
    '■曲線を描画(閉じた曲線)
    Public Function PrintClosedCurve(ByVal Val_Pointf() As PointF, _
                                     ByVal Val_Color As System.Drawing.Color, _
                                     Optional ByVal SngVal_LineWidth As Single = 1, _
                                     Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid) As Boolean
        ' This wrapper has no arrow-cap parameter, because the closed form has no ends for caps to
        ' attach to.
        PrintClosedCurve = PrintClosedCurveBmp(Val_Pointf, Val_Color, Nothing, SngVal_LineWidth, Val_DashStyle)
    End Function

    Public Function PrintClosedCurveBmp(ByVal Val_Pointf() As PointF, _
                                        ByVal Val_Color As System.Drawing.Color, _
                                        ByRef Ref_Bmp As Bitmap, _
                                        Optional ByVal SngVal_LineWidth As Single = 1, _
                                        Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid) As Boolean
        Dim Gra_Temp As Graphics = Nothing
        PrintClosedCurveBmp = False
        Try
            SetGraphics(Gra_Temp, Ref_Bmp)
            If Gra_Temp Is Nothing Then
                Exit Function
            End If
            Dim Pen_Temp As Pen = Nothing
            Try
                Dim SngL_LinePx As Single = GetPenLineWith(Gra_Temp, SngVal_LineWidth)
                Select Case IntCls_BackgroundStyle(0)
                    Case NSDBackgroundStyle.Normal 'ノーマル
                        Pen_Temp = New Pen(Val_Color, SngL_LinePx)
                    Case NSDBackgroundStyle.Gradation 'グラデーション
                        Dim RectF_Select As RectangleF = GetRectF(Val_Pointf)
                        SetGradationBrush(NSDBorderKind.Origin, RectF_Select)
                        Pen_Temp = New Pen(Cls_LinearGB(0), SngL_LinePx)
                    Case NSDBackgroundStyle.Gradation_SelectArea '選択した範囲内でグラデーション
                        Dim RectF_Select As New RectangleF( _
                                                SngCls_GradationAreaX(0, 0), _
                                                SngCls_GradationAreaY(0, 0), _
                                                SngCls_GradationAreaX(1, 0), _
                                                SngCls_GradationAreaY(1, 0))
                        SetSelectAreaGradationBrush(NSDBorderKind.Origin, RectF_Select)
                        Pen_Temp = New Pen(Cls_SelectLinearGB(0), SngL_LinePx) 'ペンを作って描画する。
                End Select
                ' SetArrowCapStyle is not called here, since a closed curve has no start or end
                ' point to cap.
                Pen_Temp.DashStyle = Val_DashStyle
                Gra_Temp.ResetTransform()
                ' DrawClosedCurve joins the last point back to the first with a smooth spline
                ' segment. For example, the four corners of a square produce a rounded loop
                ' through all four corners.
                Gra_Temp.DrawClosedCurve(Pen_Temp, Val_Pointf)
                RefreshPicBox()
                PrintClosedCurveBmp = True
            Catch ex As Exception
            Finally
                If Pen_Temp IsNot Nothing Then
                    Pen_Temp.Dispose()
                    Pen_Temp = Nothing
                End If
            End Try
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "曲線の描画(閉じた曲線(フィルあり))"
    '■曲線を描画(閉じた曲線(フィルあり))
    Public Function PrintClosedCurveFull(ByVal Val_Pointf() As PointF, _
                                         ByVal Val_Color As System.Drawing.Color) As Boolean
        ' This wrapper uses Return instead of assigning the function name, but behaves like the
        ' others: Nothing for the bitmap and the result passed through.
        Return PrintClosedCurveFullBmp(Val_Pointf, Val_Color, Nothing)
    End Function

    Public Function PrintClosedCurveFullBmp(ByVal Val_Pointf() As PointF, _
                                            ByVal Val_Color As System.Drawing.Color, _
                                            ByRef Ref_Bmp As Bitmap) As Boolean
        Dim Gra_Temp As Graphics = Nothing
        PrintClosedCurveFullBmp = False
        Try
            SetGraphics(Gra_Temp, Ref_Bmp)
            If Gra_Temp Is Nothing Then
                Exit Function
            End If
            ' The transform is reset once before the Select, because every branch fills
            ' immediately and no pen is involved.
            Gra_Temp.ResetTransform()
            Select Case IntCls_BackgroundStyle(0)
                Case NSDBackgroundStyle.Normal 'ノーマル
                    ' Only the solid brush is local and disposed by Using. The gradient branches
                    ' fill with brushes held in class fields, which are reused across calls.
                    Using Br_Solid As New SolidBrush(Val_Color)
                        Gra_Temp.FillClosedCurve(Br_Solid, Val_Pointf)
                    End Using
                Case NSDBackgroundStyle.Gradation 'グラデーション
                    ' The gradient bounds come from the points themselves, as in the outline
                    ' methods, so the colour run matches the extent of the filled shape.
                    Dim RectF_Select As RectangleF = GetRectF(Val_Pointf)
                    SetGradationBrush(NSDBorderKind.Origin, RectF_Select)
                    ' This fill reads Cls_LinearGB(0) only after SetGradationBrush has received
                    ' this shape's bounds. Swapping the two lines would fill with whatever bounds
                    ' an earlier call left behind.
                    Gra_Temp.FillClosedCurve(Cls_LinearGB(0), Val_Pointf)
                Case NSDBackgroundStyle.Gradation_SelectArea '選択した範囲内でグラデーション
                    Dim RectF_Select As New RectangleF( _
                        SngCls_GradationAreaX(0, 0), _
                        SngCls_GradationAreaY(0, 0), _
                        SngCls_GradationAreaX(1, 0), _
                        SngCls_GradationAreaY(1, 0))
                    SetSelectAreaGradationBrush(NSDBorderKind.Origin, RectF_Select)
                    ' The select-area fill uses the user's chosen area, not the curve's bounds. A
                    ' small curve inside a large area therefore shows only part of the colour
                    ' range.
                    Gra_Temp.FillClosedCurve(Cls_SelectLinearGB(0), Val_Pointf)
            End Select
            ' There is no pen here, so no Finally block is needed. The outer Catch alone turns any
            ' failure into False.
            RefreshPicBox()
            PrintClosedCurveFullBmp = True
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "四角の描画"
    '■四角形を描画
    Public Overloads Function PrintBox(ByRef e As PrintPageEventArgs, _
                                       ByVal SngVal_X As Single, _
                                       ByVal SngVal_Y As Single, _
                                       ByVal SngVal_Width As Single, _
                                       ByVal SngVal_Height As Single, _
                                       ByVal Val_Color As System.Drawing.Color, _
                                       Optional ByVal SngVal_LineWidth As Single = 1, _
                                       Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid) As Boolean

        ' The print-page arguments move from the first parameter to the last optional ByRef one.
        ' Nothing is passed for the bitmap, so SetGraphics can draw on the page's Graphics.
        Return PrintBoxBmp(SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color, Nothing, SngVal_LineWidth, Val_DashStyle, e)
    End Function

    Public Overloads Function PrintBoxBmp(ByVal SngVal_X As Single, _
                                          ByVal SngVal_Y As Single, _
                                          ByVal SngVal_Width As Single, _
                                          ByVal SngVal_Height As Single, _
                                          ByVal Val_Color As System.Drawing.Color, _
                                          ByRef Ref_Bmp As Bitmap, _
                                          Optional ByVal SngVal_LineWidth As Single = 1, _
                                          Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                                          Optional ByRef e As PrintPageEventArgs = Nothing) As Boolean
        Dim Gra_Temp As Graphics = Nothing
        PrintBoxBmp = False
        Try
            ' Only this method passes print arguments to SetGraphics, which lets the same outline
            ' code serve both bitmaps and printed pages.
            SetGraphics(Gra_Temp, Ref_Bmp, e)
            If Gra_Temp Is Nothing Then
                Exit Function
            End If
            Dim Pen_Temp As Pen = Nothing
            Try
                Dim SngL_LinePx As Single = GetPenLineWith(Gra_Temp, SngVal_LineWidth)
                Select Case IntCls_BackgroundStyle(0)
                    Case NSDBackgroundStyle.Normal 'ノーマル
                        Pen_Temp = New Pen(Val_Color, SngL_LinePx)
                    Case NSDBackgroundStyle.Gradation 'グラデーション
                        ' The gradient spans the box itself. For example, X=10 and Width=100 run
                        ' the colours from x=10 to x=110, matching the rectangle being outlined.
                        Dim RectF_TempA As New RectangleF(SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height)
                        SetGradationBrush(NSDBorderKind.Origin, RectF_TempA)
                        Pen_Temp = New Pen(Cls_LinearGB(0), SngL_LinePx)
                    Case NSDBackgroundStyle.Gradation_SelectArea '選択した範囲内でグラデーション
                        Dim RectF_SelectArea As New RectangleF( _
                                                SngCls_GradationAreaX(0, 0), _
                                                SngCls_GradationAreaY(0, 0), _
                                                SngCls_GradationAreaX(1, 0), _
                                                SngCls_GradationAreaY(1, 0))
                        SetSelectAreaGradationBrush(NSDBorderKind.Origin, RectF_SelectArea)
                        Pen_Temp = New Pen(Cls_SelectLinearGB(0), SngL_LinePx)
                End Select
                Pen_Temp.DashStyle = Val_DashStyle
                Gra_Temp.ResetTransform()
                ' GDI+ centres the pen on the rectangle's edge by default, so a 4-unit pen extends
                ' 2 units outside and 2 units inside the given bounds.
                Gra_Temp.DrawRectangle(Pen_Temp, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height)
                RefreshPicBox()
                PrintBoxBmp = True
            Catch ex As Exception
            Finally
                If Pen_Temp IsNot Nothing Then
                    Pen_Temp.Dispose()
                    Pen_Temp = Nothing
                End If
            End Try
        Catch ex As Exception
        Finally
            ' The outer Finally runs even after the early Exit Function, clearing the local
            ' reference on every path.
            Gra_Temp = Nothing
        End Try
    End Function
#End Region

#Region "角丸四角形の描画(単色)"
    '■角丸四角形の描画(単色)
    Public Function PrintRoundBox(ByVal SngVal_X As Single, _
                                  ByVal SngVal_Y As Single, _
                                  ByVal SngVal_Width As Single, _
                                  ByVal SngVal_Height As Single, _
                                  ByVal SngVal_WidthEllipse As Single, _
                                  ByVal SngVal_HeightEllipse As Single, _
                                  ByVal Val_Color As System.Drawing.Color) As Boolean
        ' This overload is chosen by a single Color argument. It forwards Nothing as the bitmap so
        ' SetGraphics picks the target.
        Return PrintRoundBoxBmp(SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, _
                               SngVal_WidthEllipse, SngVal_HeightEllipse, _
                                Val_Color, Nothing)
    End Function

    Public Function PrintRoundBoxBmp(ByVal SngVal_X As Single, _
                                     ByVal SngVal_Y As Single, _
                                     ByVal SngVal_Width As Single, _
                                     ByVal SngVal_Height As Single, _
                                     ByVal SngVal_WidthEllipse As Single, _
                                     ByVal SngVal_HeightEllipse As Single, _
                                     ByVal Val_Color As System.Drawing.Color, _
                                     ByRef Ref_Bmp As Bitmap) As Boolean
        Dim Gra_Temp As Graphics = Nothing
        PrintRoundBoxBmp = False
        Try
            SetGraphics(Gra_Temp, Ref_Bmp)
            If Gra_Temp Is Nothing Then
                Exit Function
            End If
            ' The current smoothing and pixel-offset modes are captured here so they can be put
            ' back after the antialiased fill.
            Dim SmoothingMode_Temp As SmoothingMode = Gra_Temp.SmoothingMode
            Dim PixelOffsetMode_Temp As PixelOffsetMode = Gra_Temp.PixelOffsetMode
            ' Antialiasing smooths the curved corners. The HighQuality pixel offset shifts
            ' sampling by half a pixel, which gives the arc edges a cleaner result.
            Gra_Temp.SmoothingMode = SmoothingMode.AntiAlias
            Gra_Temp.PixelOffsetMode = PixelOffsetMode.HighQuality
            Using GraPath_Temp As New Drawing2D.GraphicsPath
                ' Winding fill counts the direction of the path, so areas the clockwise outline
                ' covers more than once still fill instead of alternating into holes.
                GraPath_Temp.FillMode = FillMode.Winding
                ' The four arcs run clockwise starting at the top-right corner, and each ellipse
                ' argument is a full diameter, not a radius. With X=10, Y=20, W=100, H=50 and
                ' ellipse 20 by 10, this arc's box is (90,20,20,10). It sweeps from the top (270°)
                ' to the right (0°), giving corner radii of 10 and 5.
                GraPath_Temp.AddArc(SngVal_X + SngVal_Width - SngVal_WidthEllipse, SngVal_Y, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 270, 90)
                ' With the same numbers, the bottom-right arc sits in (90,60,20,10) and sweeps
                ' from 0° to 90°.
                GraPath_Temp.AddArc(SngVal_X + SngVal_Width - SngVal_WidthEllipse, _
                                    SngVal_Y + SngVal_Height - SngVal_HeightEllipse, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 0, 90)
                ' The bottom-left arc sits in (10,60,20,10) and sweeps from 90° to 180°.
                GraPath_Temp.AddArc(SngVal_X, SngVal_Y + SngVal_Height - SngVal_HeightEllipse, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 90, 90)
                ' The top-left arc closes the sequence at (10,20,20,10). GraphicsPath links each
                ' arc's start to the previous arc's end with a straight line, which forms the four
                ' edges, and the fill closes the last gap back to the first arc.
                GraPath_Temp.AddArc(SngVal_X, SngVal_Y, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 180, 90)
                ' The solid brush is created for every style but used only in the Normal branch.
                Using Br_Solid As New SolidBrush(Val_Color)
                    Gra_Temp.ResetTransform()
                    Select Case IntCls_BackgroundStyle(0)
                        Case NSDBackgroundStyle.Normal 'ノーマル
                            Gra_Temp.FillPath(Br_Solid, GraPath_Temp)
                        Case NSDBackgroundStyle.Gradation 'グラデーション
                            ' Here the RectangleF width and height arguments receive X+Width and
                            ' Y+Height. For example, X=10 and Width=100 give a gradient rectangle
                            ' 110 wide, reaching x=120, so the colour run extends past the box's
                            ' right edge.
                            Dim RectF_TempA As New RectangleF(SngVal_X, SngVal_Y, SngVal_X + SngVal_Width, SngVal_Y + SngVal_Height)
                            SetGradationBrush(NSDBorderKind.Origin, RectF_TempA)
                            Gra_Temp.FillPath(Cls_LinearGB(0), GraPath_Temp)
                        Case NSDBackgroundStyle.Gradation_SelectArea '選択した範囲内でグラデーション
                            Dim RectF_SelectArea As New RectangleF( _
                                                    SngCls_GradationAreaX(0, 0), _
                                                    SngCls_GradationAreaY(0, 0), _
                                                    SngCls_GradationAreaX(1, 0), _
                                                    SngCls_GradationAreaY(1, 0))
                            SetSelectAreaGradationBrush(NSDBorderKind.Origin, RectF_SelectArea)
                            Gra_Temp.FillPath(Cls_SelectLinearGB(0), GraPath_Temp)
                    End Select
                    ' The refresh and the True result both sit inside the Using blocks, so they
                    ' happen only after a fill has completed.
                    RefreshPicBox()
                    PrintRoundBoxBmp = True
                End Using
            End Using
            ' The saved modes are restored so that later drawing with this Graphics is not
            ' affected by the antialias settings chosen here.
            Gra_Temp.SmoothingMode = SmoothingMode_Temp
            Gra_Temp.PixelOffsetMode = PixelOffsetMode_Temp
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "角丸四角形の描画(画像転写)"
    '■角丸四角形の描画(画像転写)
    Public Function PrintRoundBox(ByVal SngVal_X As Single, _
                                  ByVal SngVal_Y As Single, _
                                  ByVal SngVal_Width As Single, _
                                  ByVal SngVal_Height As Single, _
                                  ByVal SngVal_WidthEllipse As Single, _
                                  ByVal SngVal_HeightEllipse As Single, _
                                  ByVal StrVal_ImageFile As String) As Boolean
        ' This overload is selected by the String argument. The string is treated as an image file
        ' path whose picture fills the rounded box.
        Return PrintRoundBoxBmp(SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, _
                               SngVal_WidthEllipse, SngVal_HeightEllipse, _
                                StrVal_ImageFile, Nothing)
    End Function

    '---------------------------------------------------------------------------
    '   機能      : 角丸四角形の描画
    '   返り値    : True -> 成功、False -> 失敗
    '---------------------------------------------------------------------------
    Public Function PrintRoundBoxBmp(ByVal SngVal_X As Single, _
                                     ByVal SngVal_Y As Single, _
                                     ByVal SngVal_Width As Single, _
                                     ByVal SngVal_Height As Single, _
                                     ByVal SngVal_WidthEllipse As Single, _
                                     ByVal SngVal_HeightEllipse As Single, _
                                     ByVal StrVal_ImageFile As String, _
                                     ByRef Ref_Bmp As Bitmap) As Boolean
        Dim Gra_Temp As Graphics = Nothing
        PrintRoundBoxBmp = False
        Try
            SetGraphics(Gra_Temp, Ref_Bmp)
            ' A missing image file fails the call before any mode is changed or anything is drawn,
            ' just like a missing Graphics.
            If Gra_Temp Is Nothing OrElse Not File.Exists(StrVal_ImageFile) Then
                Exit Function
            End If
            Dim SmoothingMode_Temp As SmoothingMode = Gra_Temp.SmoothingMode
            Dim PixelOffsetMode_Temp As PixelOffsetMode = Gra_Temp.PixelOffsetMode
            Gra_Temp.SmoothingMode = SmoothingMode.AntiAlias
            Gra_Temp.PixelOffsetMode = PixelOffsetMode.HighQuality
            Using GraPath_Temp As New Drawing2D.GraphicsPath
                GraPath_Temp.FillMode = FillMode.Winding
                GraPath_Temp.AddArc(SngVal_X + SngVal_Width - SngVal_WidthEllipse, SngVal_Y, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 270, 90)
                GraPath_Temp.AddArc(SngVal_X + SngVal_Width - SngVal_WidthEllipse, _
                                    SngVal_Y + SngVal_Height - SngVal_HeightEllipse, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 0, 90)
                GraPath_Temp.AddArc(SngVal_X, SngVal_Y + SngVal_Height - SngVal_HeightEllipse, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 90, 90)
                GraPath_Temp.AddArc(SngVal_X, SngVal_Y, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 180, 90)
                ' Both the image and the texture brush are disposed at the end of the Using, which
                ' releases the hold on the file that Image.FromFile keeps while the image is open.
                ' The texture tiles from the Graphics origin, not the box corner, so a box at
                ' (10,20) starts showing the picture 10 and 20 pixels into it.
                Using SrcImage As Image = Image.FromFile(StrVal_ImageFile), Br_Image As New TextureBrush(SrcImage)
                    Gra_Temp.ResetTransform()
                    ' The background style is not consulted here. The image always fills the path,
                    ' whatever style the class is set to.
                    Gra_Temp.FillPath(Br_Image, GraPath_Temp)
                    RefreshPicBox()
                    PrintRoundBoxBmp = True
                End Using
            End Using
            Gra_Temp.SmoothingMode = SmoothingMode_Temp
            Gra_Temp.PixelOffsetMode = PixelOffsetMode_Temp
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "角丸四角形の描画(グラデーション)"
    '■角丸四角形の描画(グラデーション)
    Public Function PrintRoundBox(ByVal SngVal_X As Single, _
                                  ByVal SngVal_Y As Single, _
                                  ByVal SngVal_Width As Single, _
                                  ByVal SngVal_Height As Single, _
                                  ByVal SngVal_WidthEllipse As Single, _
                                  ByVal SngVal_HeightEllipse As Single, _
                                  ByVal Val_Color1 As System.Drawing.Color, _
                                  ByVal Val_Color2 As System.Drawing.Color) As Boolean
        ' This overload is selected by passing two colours after the corner sizes. It forwards
        ' Nothing so SetGraphics chooses the target.
        Return PrintRoundBoxBmp(SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, _
                               SngVal_WidthEllipse, SngVal_HeightEllipse, _
                               Val_Color1, Val_Color2, Nothing)
    End Function

    '---------------------------------------------------------------------------
    '   機能      : 角丸四角形の描画
    '   返り値    : True -> 成功、False -> 失敗
    '---------------------------------------------------------------------------
    Public Function PrintRoundBoxBmp(ByVal SngVal_X As Single, _
                                     ByVal SngVal_Y As Single, _
                                     ByVal SngVal_Width As Single, _
                                     ByVal SngVal_Height As Single, _
                                     ByVal SngVal_WidthEllipse As Single, _
                                     ByVal SngVal_HeightEllipse As Single, _
                                     ByVal Val_Color1 As System.Drawing.Color, _
                                     ByVal Val_Color2 As System.Drawing.Color, _
                                     ByRef Ref_Bmp As Bitmap) As Boolean
        Dim Gra_Temp As Graphics = Nothing
        PrintRoundBoxBmp = False
        Try
            SetGraphics(Gra_Temp, Ref_Bmp)
            If Gra_Temp Is Nothing Then
                Exit Function
            End If
            Dim SmoothingMode_Temp As SmoothingMode = Gra_Temp.SmoothingMode
            Dim PixelOffsetMode_Temp As PixelOffsetMode = Gra_Temp.PixelOffsetMode
            Gra_Temp.SmoothingMode = SmoothingMode.AntiAlias
            Gra_Temp.PixelOffsetMode = PixelOffsetMode.HighQuality
            Using GraPath_Temp As New Drawing2D.GraphicsPath
                GraPath_Temp.FillMode = FillMode.Winding
                GraPath_Temp.AddArc(SngVal_X + SngVal_Width - SngVal_WidthEllipse, SngVal_Y, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 270, 90)
                GraPath_Temp.AddArc(SngVal_X + SngVal_Width - SngVal_WidthEllipse, _
                                    SngVal_Y + SngVal_Height - SngVal_HeightEllipse, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 0, 90)
                GraPath_Temp.AddArc(SngVal_X, SngVal_Y + SngVal_Height - SngVal_HeightEllipse, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 90, 90)
                GraPath_Temp.AddArc(SngVal_X, SngVal_Y, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 180, 90)
                ' The gradient runs diagonally from the top-left to the bottom-right corner, with
                ' endpoints rounded to whole units by CInt. For example, X=10.4, Y=20.6, W=100,
                ' H=50 give (10,21) to (110,71), with Color1 at the start and Color2 at the end.
                Using lgBrush As New LinearGradientBrush(New Point(CInt(SngVal_X), CInt(SngVal_Y)), _
                                                         New Point(CInt(SngVal_X + SngVal_Width), CInt(SngVal_Y + SngVal_Height)), _
                                                         Val_Color1, Val_Color2)
                    Gra_Temp.ResetTransform()
                    ' The two caller colours take effect only in the Normal style. The gradation
                    ' styles fill with the shared class brushes instead, and the lgBrush built
                    ' above goes unused.
                    Select Case IntCls_BackgroundStyle(0)
                        Case NSDBackgroundStyle.Normal 'ノーマル
                            Gra_Temp.FillPath(lgBrush, GraPath_Temp)
                        Case NSDBackgroundStyle.Gradation 'グラデーション
                            ' This follows the solid variant in passing X+Width and Y+Height as
                            ' the width and height of the gradient rectangle, so both overloads
                            ' produce the same gradation for the same box.
                            Dim RectF_TempA As New RectangleF(SngVal_X, SngVal_Y, SngVal_X + SngVal_Width, SngVal_Y + SngVal_Height)
                            SetGradationBrush(NSDBorderKind.Origin, RectF_TempA)
                            Gra_Temp.FillPath(Cls_LinearGB(0), GraPath_Temp)
                        Case NSDBackgroundStyle.Gradation_SelectArea '選択した範囲内でグラデーション
                            Dim RectF_SelectArea As New RectangleF( _
                                                    SngCls_GradationAreaX(0, 0), _
                                                    SngCls_GradationAreaY(0, 0), _
                                                    SngCls_GradationAreaX(1, 0), _
                                                    SngCls_GradationAreaY(1, 0))
                            SetSelectAreaGradationBrush(NSDBorderKind.Origin, RectF_SelectArea)
                            ' In the select-area style the fill colours come from the user's
                            ' chosen area, so rounded boxes drawn in different places show
                            ' different parts of one shared colour range.
                            Gra_Temp.FillPath(Cls_SelectLinearGB(0), GraPath_Temp)
                    End Select
                    RefreshPicBox()
                    PrintRoundBoxBmp = True
                End Using
            End Using
            Gra_Temp.SmoothingMode = SmoothingMode_Temp
            Gra_Temp.PixelOffsetMode = PixelOffsetMode_Temp
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "角丸四角形の描画(ハッチング)"
    '■角丸四角形の描画(ハッチング)
    Public Function PrintRoundBox(ByVal SngVal_X As Single, _
                                  ByVal SngVal_Y As Single, _
                                  ByVal SngVal_Width As Single, _
                                  ByVal SngVal_Height As Single, _
                                  ByVal SngVal_WidthEllipse As Single, _
                                  ByVal SngVal_HeightEllipse As Single, _
                                  ByVal Val_Hatch As HatchStyle, _
                                  ByVal Val_Color1 As System.Drawing.Color, _
                                  ByVal Val_Color2 As System.Drawing.Color) As Boolean
        ' This overload is selected by the HatchStyle argument that precedes the two colours. The
        ' hatch variant ignores the background style entirely.
        Return PrintRoundBoxBmp(SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, _
                               SngVal_WidthEllipse, SngVal_HeightEllipse, _
                               Val_Hatch, Val_Color1, Val_Color2, Nothing)
    End Function

    '---------------------------------------------------------------------------
    '   機能      : 角丸四角形の描画
    '   返り値    : True -> 成功、False -> 失敗
    '---------------------------------------------------------------------------
    Public Function PrintRoundBoxBmp(ByVal SngVal_X As Single, _
                                     ByVal SngVal_Y As Single, _
                                     ByVal SngVal_Width As Single, _
                                     ByVal SngVal_Height As Single, _
                                     ByVal SngVal_WidthEllipse As Single, _
                                     ByVal SngVal_HeightEllipse As Single, _
                                     ByVal Val_Hatch As HatchStyle, _
                                     ByVal Val_Color1 As System.Drawing.Color, _
                                     ByVal Val_Color2 As System.Drawing.Color, _
                                     ByRef Ref_Bmp As Bitmap) As Boolean
        Dim Gra_Temp As Graphics = Nothing
        PrintRoundBoxBmp = False
        Try
            SetGraphics(Gra_Temp, Ref_Bmp)
            If Gra_Temp Is Nothing Then
                Exit Function
            End If
            Dim SmoothingMode_Temp As SmoothingMode = Gra_Temp.SmoothingMode
            Dim PixelOffsetMode_Temp As PixelOffsetMode = Gra_Temp.PixelOffsetMode
            Gra_Temp.SmoothingMode = SmoothingMode.AntiAlias
            Gra_Temp.PixelOffsetMode = PixelOffsetMode.HighQuality
            Using GraPath_Temp As New Drawing2D.GraphicsPath
                GraPath_Temp.FillMode = FillMode.Winding
                GraPath_Temp.AddArc(SngVal_X + SngVal_Width - SngVal_WidthEllipse, SngVal_Y, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 270, 90)
                GraPath_Temp.AddArc(SngVal_X + SngVal_Width - SngVal_WidthEllipse, _
                                    SngVal_Y + SngVal_Height - SngVal_HeightEllipse, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 0, 90)
                GraPath_Temp.AddArc(SngVal_X, SngVal_Y + SngVal_Height - SngVal_HeightEllipse, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 90, 90)
                GraPath_Temp.AddArc(SngVal_X, SngVal_Y, _
                                    SngVal_WidthEllipse, SngVal_HeightEllipse, 180, 90)
                ' The pattern is drawn in Color1 over a Color2 background. Like the texture brush,
                ' it lines up with the Graphics origin, so neighbouring boxes show a continuous
                ' pattern rather than one restarting at each corner.
                Using hbBrush As New HatchBrush(Val_Hatch, Val_Color1, Val_Color2)
                    Gra_Temp.ResetTransform()
                    Gra_Temp.FillPath(hbBrush, GraPath_Temp)
                    RefreshPicBox()
                    PrintRoundBoxBmp = True
                End Using
            End Using
            ' The original modes are put back last, mirroring the other rounded-box variants, so
            ' this Graphics keeps its previous quality settings for later calls.
            Gra_Temp.SmoothingMode = SmoothingMode_Temp
            Gra_Temp.PixelOffsetMode = PixelOffsetMode_Temp
        Catch ex As Exception
        End Try
    End Function
#End Region

End Class
