' Draws pie outlines, polygon outlines and filled polygons onto a bitmap, and stores gradation
' colours and areas for each NSDBorderKind. Each drawing method gets a Graphics from SetGraphics
' and converts the pen width with GetPenLineWith. It then picks a pen or brush by the stroke
' colour's background style, draws with a reset transform, calls RefreshPicBox and disposes the
' Graphics. The gradation styles rebuild a shared brush in the Origin slot of Cls_LinearGB or
' Cls_SelectLinearGB before drawing. For plain gradation the brush rectangle is the shape's
' bounds; for select-area gradation it is the area stored by SetGradationArea, so colours and
' areas must be set before drawing. Errors are caught inside each method and show up only as a
' False return.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class NSDPrintOut
    Implements IDisposable

    ''=========================================================================
    ''　クラス変数宣言
    ''=========================================================================

    '背景処理関連

    '始点,終点に矢印を設定

    '線の幅属性


#Region "  【ビットマップへの描画処理】"
    ''' <summary>
    ''' ビットマップへの円弧の描画処理
    ''' </summary>
    ''' <param name="SngVal_X">円弧の描画座標Ｘ座標</param>
    ''' <param name="SngVal_Y">円弧の描画座標Ｙ座標</param>
    ''' <param name="SngVal_ArcWidth">円弧の幅</param>
    ''' <param name="SngVal_ArcHeight">円弧の高さ</param>
    ''' <param name="SngVal_StartAngle">始点角度（度数）</param>
    ''' <param name="SngVal_SweepAngle">掃引角度（度数）</param>
    ''' <param name="Val_Color">色</param>
    ''' <param name="Ref_Bmp">ビットマップオブジェクト</param>
    ''' <param name="SngVal_LineWidth">線幅(Default=1)</param>
    ''' <param name="Val_DashStyle">破線の種類(Default=実線)</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks>PictureBoxでなくビットマップに描く場合はこちらを使用</remarks>
    Public Function PrintPieBmp(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_ArcWidth As Single, ByVal SngVal_ArcHeight As Single,
                                ByVal SngVal_StartAngle As Single, ByVal SngVal_SweepAngle As Single,
                                ByVal Val_Color As Color, ByRef Ref_Bmp As Bitmap,
                                Optional ByVal SngVal_LineWidth As Single = 1F, Optional ByVal Val_DashStyle As System.Drawing.Drawing2D.DashStyle = Drawing2D.DashStyle.Solid) As Boolean
        ' The result stays False unless every step up to the draw completes; exceptions from
        ' either Try are swallowed, so False is the only failure signal callers get.
        Dim BlnRtnVal As Boolean = False
        Dim Cls_Gr As Graphics = Nothing
        Try
            ' If Ref_Bmp is Nothing, drawing goes to the class bitmap, but only when Cls_PicBox is
            ' set; with neither, Cls_Gr stays Nothing and the method returns False without
            ' drawing.
            Call SetGraphics(Cls_Gr, Ref_Bmp)
            If Cls_Gr Is Nothing = False Then
                Dim Cls_Pen As Pen = Nothing
                Try
                    ' The width is converted according to IntCls_PenWidthUnit; for example
                    ' Unit_Pixel50 with width 2 on a 96 DPI Graphics gives 2*50/96 ≈ 1.04.
                    Dim SngLineWidth As Single = GetPenLineWith(Cls_Gr, SngVal_LineWidth)

                    ' The pen source follows the stroke colour's background style; a style outside
                    ' these three cases leaves Cls_Pen as Nothing, so the DashStyle assignment
                    ' below throws, is caught, and the method returns False.
                    Select Case IntCls_BackgroundStyle(NSDColorKind.StrokeColor)
                        Case NSDBackgroundStyle.Normal      '標準表示
                            Cls_Pen = New Pen(Val_Color, SngLineWidth)
                        Case NSDBackgroundStyle.Gradation   'グラデーション
                            ' For plain gradation the brush rectangle is the pie's own bounding
                            ' box; X=10, Y=20, width 100, height 50 gives a colour ramp over
                            ' (10,20)-(110,70).
                            Dim Rectf As RectangleF = New RectangleF(SngVal_X, SngVal_Y, SngVal_ArcWidth, SngVal_ArcHeight)
                            ' This rebuilds the Origin slot that the next line reads, so it must
                            ' run before the Pen is constructed.
                            Call SetGradationBrush(NSDBorderKind.Origin, Rectf)

                            ' The pen takes the brush from the class array. Only the pen and the
                            ' Graphics are disposed in Finally; the brush remains owned by the array.
                            Cls_Pen = New Pen(CType(Cls_LinearGB(NSDBorderKind.Origin), Brush), SngLineWidth)
                        Case NSDBackgroundStyle.Gradation_SelectArea    'グラデーション（範囲指定)
                            ' Select-area gradation ignores the pie's geometry and uses the Origin
                            ' corners stored by SetGradationArea, index 0 as left/top and 1 as
                            ' right/bottom; FromLTRB turns (10,20)-(110,70) into a 100×50
                            ' rectangle at (10,20).
                            Dim Rectf As RectangleF = RectangleF.FromLTRB(SngCls_GradationAreaX(0, NSDBorderKind.Origin), SngCls_GradationAreaY(0, NSDBorderKind.Origin),
                                                                     SngCls_GradationAreaX(1, NSDBorderKind.Origin), SngCls_GradationAreaY(1, NSDBorderKind.Origin))
                            Call SetSelectAreaGradationBrush(NSDBorderKind.Origin, Rectf)

                            ' As in the gradation case, the brush stays in Cls_SelectLinearGB and
                            ' is not disposed by this method.
                            Cls_Pen = New Pen(CType(Cls_SelectLinearGB(NSDBorderKind.Origin), Brush), SngLineWidth)
                    End Select

                    ' The dash style is applied once, after whichever branch created the pen.
                    Cls_Pen.DashStyle = Val_DashStyle

                    ' Clears any world transform so the given coordinates are used exactly as
                    ' passed.
                    Cls_Gr.ResetTransform()
                    ' Angles are in degrees, measured clockwise from the positive X axis, and the
                    ' sweep is added to the start angle; only the outline, the arc plus its two
                    ' radii, is drawn.
                    Cls_Gr.DrawPie(Cls_Pen, SngVal_X, SngVal_Y, SngVal_ArcWidth, SngVal_ArcHeight, SngVal_StartAngle, SngVal_SweepAngle)
                    ' This only requests a repaint of the picture box and does nothing when none
                    ' is set.
                    RefreshPicBox()     'RePaint

                    BlnRtnVal = True

                Catch ex As Exception
                Finally
                    If Cls_Pen Is Nothing = False Then
                        Cls_Pen.Dispose()
                        Cls_Pen = Nothing
                    End If
                    ' The private SetGraphics builds every Graphics with Graphics.FromImage, so
                    ' this method owns it; the target bitmap is left to whoever owns it.
                    Cls_Gr.Dispose()
                End Try
            End If
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' ビットマップへのポリゴン描画処理
    ''' </summary>
    ''' <param name="Val_Pointf">描画座標Ｘ／Ｙ座標</param>
    ''' <param name="Val_Color">色</param>
    ''' <param name="SngVal_LineWidth">線幅(Default=1)</param>
    ''' <param name="Val_DashStyle">破線の種類(Default=実線)</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks></remarks>
    Public Function PrintPolygon(ByVal Val_Pointf() As PointF, ByVal Val_Color As Color,
                                 Optional ByVal SngVal_LineWidth As Single = 1F, Optional ByVal Val_DashStyle As System.Drawing.Drawing2D.DashStyle = Drawing2D.DashStyle.Solid) As Boolean
        ' Passing Nothing as the bitmap routes drawing to the class bitmap, which needs Cls_PicBox
        ' to be set; otherwise the call returns False.
        Return PrintPolygonBmp(Val_Pointf, Val_Color, Nothing, SngVal_LineWidth, Val_DashStyle)
    End Function

    ''' <summary>
    ''' ビットマップへのポリゴン描画処理
    ''' </summary>
    ''' <param name="Val_Pointf">描画座標Ｘ／Ｙ座標</param>
    ''' <param name="Val_Color">色</param>
    ''' <param name="Ref_Bmp">ビットマップオブジェクト</param>
    ''' <param name="SngVal_LineWidth">線幅(Default=1)</param>
    ''' <param name="Val_DashStyle">破線の種類(Default=実線)</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks>PictureBoxでなくビットマップに描く場合はこちらを使用</remarks>
    Public Function PrintPolygonBmp(ByVal Val_Pointf() As PointF, ByVal Val_Color As Color, ByRef Ref_Bmp As Bitmap,
                                    Optional ByVal SngVal_LineWidth As Single = 1F, Optional ByVal Val_DashStyle As System.Drawing.Drawing2D.DashStyle = Drawing2D.DashStyle.Solid) As Boolean
        ' Works like PrintPieBmp except for where the gradation rectangle comes from; Val_Pointf
        ' is not checked here, so a Nothing array makes the draw throw and the inner Catch yields
        ' False.
        Dim BlnRtnVal As Boolean = False
        Dim Cls_Gr As Graphics = Nothing
        Try
            Call SetGraphics(Cls_Gr, Ref_Bmp)
            If Cls_Gr Is Nothing = False Then
                Dim Cls_Pen As Pen = Nothing
                Try
                    ' Same unit conversion as the pie method, based on this Graphics' horizontal
                    ' DPI.
                    Dim SngLineWidth As Single = GetPenLineWith(Cls_Gr, SngVal_LineWidth)

                    Select Case IntCls_BackgroundStyle(NSDColorKind.StrokeColor)
                        Case NSDBackgroundStyle.Normal      '標準表示
                            Cls_Pen = New Pen(Val_Color, SngLineWidth)
                        Case NSDBackgroundStyle.Gradation   'グラデーション
                            '四角を指定
                            Dim Rectf As RectangleF = GetRectF(Val_Pointf)
                            Call SetGradationBrush(NSDBorderKind.Origin, Rectf)

                            Cls_Pen = New Pen(CType(Cls_LinearGB(NSDBorderKind.Origin), Brush), SngLineWidth)
                        Case NSDBackgroundStyle.Gradation_SelectArea    'グラデーション（範囲指定)
                            ' This rectangle comes from the stored area, not from the polygon, so
                            ' the same ramp lines up across separate shapes drawn in it.
                            Dim Rectf As RectangleF = RectangleF.FromLTRB(SngCls_GradationAreaX(0, NSDBorderKind.Origin), SngCls_GradationAreaY(0, NSDBorderKind.Origin),
                                                                     SngCls_GradationAreaX(1, NSDBorderKind.Origin), SngCls_GradationAreaY(1, NSDBorderKind.Origin))
                            Call SetSelectAreaGradationBrush(NSDBorderKind.Origin, Rectf)

                            Cls_Pen = New Pen(CType(Cls_SelectLinearGB(NSDBorderKind.Origin), Brush), SngLineWidth)
                    End Select

                    Cls_Pen.DashStyle = Val_DashStyle

                    Cls_Gr.ResetTransform()
                    ' DrawPolygon closes the outline by joining the last point back to the first.
                    Cls_Gr.DrawPolygon(Cls_Pen, Val_Pointf)
                    RefreshPicBox()     'RePaint

                    BlnRtnVal = True

                Catch ex As Exception
                Finally
                    If Cls_Pen Is Nothing = False Then
                        Cls_Pen.Dispose()
                        Cls_Pen = Nothing
                    End If
                    Cls_Gr.Dispose()
                End Try
            End If
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' ビットマップへのポリゴン描画（輪郭なし）
    ''' </summary>
    ''' <param name="Val_Pointf">描画座標Ｘ／Ｙ座標</param>
    ''' <param name="Val_Color">色</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks></remarks>
    Public Function PrintPolygonFill(ByVal Val_Pointf() As PointF, ByVal Val_Color As Color) As Boolean
        ' Draws into the class bitmap; the solid colour is used only when the stroke background
        ' style is Normal.
        Return PrintPolygonFillBmp(Val_Pointf, Val_Color, Nothing)
    End Function

    ''' <summary>
    ''' ビットマップへのポリゴン描画（輪郭なし）
    ''' </summary>
    ''' <param name="Val_Pointf">描画座標Ｘ／Ｙ座標</param>
    ''' <param name="Val_Color">色</param>
    ''' <param name="Ref_Bmp">ビットマップオブジェクト</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks>PictureBoxでなくビットマップに描く場合はこちらを使用</remarks>
    Public Function PrintPolygonFillBmp(ByVal Val_Pointf() As PointF, ByVal Val_Color As Color, ByRef Ref_Bmp As Bitmap) As Boolean
        Dim BlnRtnVal As Boolean = False
        Dim Cls_Gr As Graphics = Nothing

        Try
            Call SetGraphics(Cls_Gr, Ref_Bmp)
            ' Unlike the outline methods, this one checks Val_Pointf first, so a Nothing array
            ' returns False without touching the bitmap.
            If Cls_Gr Is Nothing = False AndAlso Val_Pointf Is Nothing = False Then

                '塗りつぶし用のブラシ 
                Using Cls_SolidBrush As New SolidBrush(Val_Color)
                    Cls_Gr.ResetTransform()
                    ' The fill uses the stroke colour's background style, the same slot the
                    ' outline methods read; a style outside the three cases fills nothing but
                    ' still reaches the True result.
                    Select Case IntCls_BackgroundStyle(NSDColorKind.StrokeColor)
                        Case NSDBackgroundStyle.Normal      '標準表示
                            '図形を塗りつぶす
                            Cls_Gr.FillPolygon(Cls_SolidBrush, Val_Pointf)

                        Case NSDBackgroundStyle.Gradation   'グラデーション
                            '四角を指定
                            Dim Rectf As RectangleF = GetRectF(Val_Pointf)
                            Call SetGradationBrush(NSDBorderKind.Origin, Rectf)

                            'その四角を元に、グラデーションを設定
                            '図形を塗りつぶす
                            Cls_Gr.FillPolygon(CType(Cls_LinearGB(NSDBorderKind.Origin), Brush), Val_Pointf)

                        Case NSDBackgroundStyle.Gradation_SelectArea    'グラデーション（範囲指定)
                            Dim Rectf As RectangleF = RectangleF.FromLTRB(SngCls_GradationAreaX(0, NSDBorderKind.Origin), SngCls_GradationAreaY(0, NSDBorderKind.Origin),
                                                                   SngCls_GradationAreaX(1, NSDBorderKind.Origin), SngCls_GradationAreaY(1, NSDBorderKind.Origin))
                            Call SetSelectAreaGradationBrush(NSDBorderKind.Origin, Rectf)

                            'その四角を元に、グラデーションを設定
                            '図形を塗りつぶす
                            Cls_Gr.FillPolygon(CType(Cls_SelectLinearGB(NSDBorderKind.Origin), Brush), Val_Pointf)

                    End Select

                    RefreshPicBox()     'RePaint
                    BlnRtnVal = True
                End Using
            End If

        Catch ex As Exception
        Finally
            ' The check for Nothing is needed because SetGraphics may leave Cls_Gr unset when
            ' there is no target.
            If Cls_Gr Is Nothing = False Then Cls_Gr.Dispose()
        End Try
        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' ビットマップへのポリゴン描画（輪郭なし）
    ''' </summary>
    ''' <param name="Val_Pointf">描画座標Ｘ／Ｙ座標</param>
    ''' <param name="StrVal_ImageFile">イメージファイル</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks></remarks>
    Public Function PrintPolygonFill(ByVal Val_Pointf() As PointF, ByVal StrVal_ImageFile As String) As Boolean
        ' Same texture fill, aimed at the class bitmap.
        Return PrintPolygonFillBmp(Val_Pointf, StrVal_ImageFile, Nothing)
    End Function

    ''' <summary>
    ''' ビットマップへのポリゴン描画（輪郭なし）
    ''' </summary>
    ''' <param name="Val_Pointf">描画座標Ｘ／Ｙ座標</param>
    ''' <param name="StrVal_ImageFile">イメージファイル</param>
    ''' <param name="Ref_Bmp">ビットマップオブジェクト</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks>PictureBoxでなくビットマップに描く場合はこちらを使用</remarks>
    Public Function PrintPolygonFillBmp(ByVal Val_Pointf() As PointF, ByVal StrVal_ImageFile As String, ByRef Ref_Bmp As Bitmap) As Boolean
        Dim BlnRtnVal As Boolean = False
        Dim Cls_Gr As Graphics = Nothing
        Try
            Call SetGraphics(Cls_Gr, Ref_Bmp)
            ' A missing or Nothing path fails the File.Exists check and returns False quietly; a
            ' file that exists but cannot be read as an image makes Image.FromFile throw, which
            ' also yields False.
            If Cls_Gr Is Nothing = False AndAlso Val_Pointf Is Nothing = False AndAlso File.Exists(StrVal_ImageFile) = True Then

                '塗りつぶし用のブラシ 
                Using SrcImage As Image = Image.FromFile(StrVal_ImageFile), Cls_TextureBrush As New TextureBrush(SrcImage)
                    Cls_Gr.ResetTransform()

                    '図形を塗りつぶす
                    Cls_Gr.FillPolygon(Cls_TextureBrush, Val_Pointf)

                    RefreshPicBox()     'RePaint

                    BlnRtnVal = True
                End Using
            End If

        Catch ex As Exception
        Finally
            If Cls_Gr Is Nothing = False Then Cls_Gr.Dispose()
        End Try
        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' ビットマップへのポリゴン描画（グラデーション・輪郭なし）
    ''' </summary>
    ''' <param name="Val_Pointf">描画座標Ｘ／Ｙ座標</param>
    ''' <param name="Val_Color1">色（Start）</param>
    ''' <param name="Val_Color2">色（End）</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks></remarks>
    Public Function PrintPolygonFill(ByVal Val_Pointf() As PointF, ByVal Val_Color1 As Color, ByVal Val_Color2 As Color) As Boolean
        ' Draws into the class bitmap with a two-colour diagonal ramp when the style is Normal.
        Return PrintPolygonFillBmp(Val_Pointf, Val_Color1, Val_Color2, Nothing)
    End Function

    ''' <summary>
    ''' ビットマップへのポリゴン描画（グラデーション・輪郭なし）
    ''' </summary>
    ''' <param name="Val_Pointf">描画座標Ｘ／Ｙ座標</param>
    ''' <param name="Val_Color1">色（Start）</param>
    ''' <param name="Val_Color2">色（End）</param>
    ''' <param name="Ref_Bmp">ビットマップオブジェクト</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks>PictureBoxでなくビットマップに描く場合はこちらを使用</remarks>
    Public Function PrintPolygonFillBmp(ByVal Val_Pointf() As PointF, ByVal Val_Color1 As Color, ByVal Val_Color2 As Color, ByRef Ref_Bmp As Bitmap) As Boolean
        Dim BlnRtnVal As Boolean = False
        Dim Cls_Gr As Graphics = Nothing
        Dim SngRef_X1 As Single
        Dim SngRef_Y1 As Single
        Dim SngRef_X2 As Single
        Dim SngRef_Y2 As Single

        Try
            Call SetGraphics(Cls_Gr, Ref_Bmp)
            If Cls_Gr Is Nothing = False AndAlso Val_Pointf Is Nothing = False Then
                ' The min/max corners feed both the local brush's end points and the Gradation
                ' rectangle; points (3,5), (1,8), (4,2) give (1,2) and (4,8).
                Call GetLeftTopAndRightBottom(Val_Pointf, SngRef_X1, SngRef_Y1, SngRef_X2, SngRef_Y2)
                '図形の左上座標から右下座標まで線形グラデーションに塗り分けるブラシ
                '開始点の色と終了点の色を指定し、開始点と終了点と平行な方向の色を決定。
                Using Cls_LinearGradientBrush As New LinearGradientBrush(New Point(CInt(SngRef_X1), CInt(SngRef_Y1)), New Point(CInt(SngRef_X2), CInt(SngRef_Y2)), Val_Color1, Val_Color2)
                    Cls_Gr.ResetTransform()
                    ' Only the Normal case uses Val_Color1 and Val_Color2; the gradation styles
                    ' fill with the class brushes built from the stored colours, and the local
                    ' brush is just disposed.
                    Select Case IntCls_BackgroundStyle(NSDColorKind.StrokeColor)
                        Case NSDBackgroundStyle.Normal      '標準表示
                            '図形を塗りつぶす
                            Cls_Gr.FillPolygon(Cls_LinearGradientBrush, Val_Pointf)

                        Case NSDBackgroundStyle.Gradation   'グラデーション
                            '四角を指定
                            Dim Rectf As RectangleF = RectangleF.FromLTRB(SngRef_X1, SngRef_Y1, SngRef_X2, SngRef_Y2)
                            Call SetGradationBrush(NSDBorderKind.Origin, Rectf)

                            'その四角を元に、グラデーションを設定
                            '図形を塗りつぶす
                            Cls_Gr.FillPolygon(CType(Cls_LinearGB(NSDBorderKind.Origin), Brush), Val_Pointf)

                        Case NSDBackgroundStyle.Gradation_SelectArea    'グラデーション（範囲指定)
                            ' The stored area replaces the polygon's bounds, exactly as in the
                            ' other fill methods.
                            Dim Rectf As RectangleF = RectangleF.FromLTRB(SngCls_GradationAreaX(0, NSDBorderKind.Origin), SngCls_GradationAreaY(0, NSDBorderKind.Origin),
                                                                     SngCls_GradationAreaX(1, NSDBorderKind.Origin), SngCls_GradationAreaY(1, NSDBorderKind.Origin))
                            Call SetSelectAreaGradationBrush(NSDBorderKind.Origin, Rectf)

                            'その四角を元に、グラデーションを設定
                            '図形を塗りつぶす
                            Cls_Gr.FillPolygon(CType(Cls_SelectLinearGB(NSDBorderKind.Origin), Brush), Val_Pointf)

                    End Select

                    RefreshPicBox()     'RePaint
                    BlnRtnVal = True
                End Using
            End If
        Catch ex As Exception
        Finally
            If Cls_Gr Is Nothing = False Then Cls_Gr.Dispose()
        End Try
        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' ビットマップへのポリゴン描画（ハッチ/グラデーション・輪郭なし）
    ''' </summary>
    ''' <param name="Val_Pointf">描画座標Ｘ／Ｙ座標</param>
    ''' <param name="Val_Hatch">ハッチング状態</param>
    ''' <param name="Val_Color1">色（Start）</param>
    ''' <param name="Val_Color2">色（End）</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks></remarks>
    Public Function PrintPolygonFill(ByVal Val_Pointf() As PointF, ByVal Val_Hatch As HatchStyle, ByVal Val_Color1 As Color, ByVal Val_Color2 As Color) As Boolean
        ' Draws the hatch into the class bitmap.
        Return PrintPolygonFillBmp(Val_Pointf, Val_Hatch, Val_Color1, Val_Color2, Nothing)
    End Function

    ''' <summary>
    ''' ビットマップへのポリゴン描画（ハッチ/グラデーション・輪郭なし）
    ''' </summary>
    ''' <param name="Val_Pointf">描画座標Ｘ／Ｙ座標</param>
    ''' <param name="Val_Hatch">ハッチング状態</param>
    ''' <param name="Val_Color1">色（Start）</param>
    ''' <param name="Val_Color2">色（End）</param>
    ''' <param name="Ref_Bmp">ビットマップオブジェクト</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks>PictureBoxでなくビットマップに描く場合はこちらを使用</remarks>
    Public Function PrintPolygonFillBmp(ByVal Val_Pointf() As PointF, ByVal Val_Hatch As HatchStyle, ByVal Val_Color1 As Color, ByVal Val_Color2 As Color, ByRef Ref_Bmp As Bitmap) As Boolean
        Dim BlnRtnVal As Boolean = False
        Dim Cls_Gr As Graphics = Nothing

        Try
            Call SetGraphics(Cls_Gr, Ref_Bmp)
            If Cls_Gr Is Nothing = False AndAlso Val_Pointf Is Nothing = False Then

                '塗りつぶし用のブラシ 
                Using Cls_BackBrush As New HatchBrush(Val_Hatch, Val_Color1, Val_Color2)
                    Cls_Gr.ResetTransform()
                    '図形を塗りつぶす
                    Cls_Gr.FillPolygon(Cls_BackBrush, Val_Pointf)

                    RefreshPicBox()     'RePaint
                    BlnRtnVal = True
                End Using
            End If

        Catch ex As Exception
        Finally
            If Cls_Gr Is Nothing = False Then Cls_Gr.Dispose()
        End Try
        Return BlnRtnVal
    End Function
#End Region

    ''' <summary>
    ''' グラデーション色の取得
    ''' </summary>
    ''' <param name="IntVal_BorderKind">図形種別</param>
    ''' <param name="Ref_Color1">色１</param>
    ''' <param name="Ref_Color2">色２</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks></remarks>
    Public Function GetGradationColor(ByVal IntVal_BorderKind As NSDBorderKind, ByRef Ref_Color1 As Color, ByRef Ref_Color2 As Color) As Boolean
        ' Reads the pair that SetGradationBrush uses for this kind; a kind outside the arrays
        ' throws, is caught, and the method returns False.
        Dim BlnRtnVal As Boolean = False
        Try
            Ref_Color1 = Cls_GradationColor1(IntVal_BorderKind)
            Ref_Color2 = Cls_GradationColor2(IntVal_BorderKind)
            BlnRtnVal = True
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' グラデーション色の取得
    ''' </summary>
    ''' <param name="IntVal_BorderKind">図形種別</param>
    ''' <param name="Ref_Color1">色１</param>
    ''' <param name="Ref_Color2">色２</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks></remarks>
    Public Function GetSelectAreaGradationColor(ByVal IntVal_BorderKind As NSDBorderKind, ByRef Ref_Color1 As Color, ByRef Ref_Color2 As Color) As Boolean
        ' Reads the colours used by SetSelectAreaGradationBrush; the gradation angle settings are
        ' shared with plain gradation and are not returned here.
        Dim BlnRtnVal As Boolean = False
        Try
            Ref_Color1 = Cls_SelectAreaGradationColor1(IntVal_BorderKind)
            Ref_Color2 = Cls_SelectAreaGradationColor2(IntVal_BorderKind)
            BlnRtnVal = True
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' グラデーション色の設定
    ''' </summary>
    ''' <param name="IntVal_BorderKind">図形種別</param>
    ''' <param name="Val_Color1">色１</param>
    ''' <param name="Val_Color2">色２</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks></remarks>
    Public Function SetGradationColor(ByVal IntVal_BorderKind As NSDBorderKind, ByVal Val_Color1 As Color, ByVal Val_Color2 As Color) As Boolean
        ' The new colours take effect only when a gradation draw next rebuilds the brush; the
        ' drawing methods here read only the Origin kind.
        Dim BlnRtnVal As Boolean = False
        Try
            Cls_GradationColor1(IntVal_BorderKind) = Val_Color1
            Cls_GradationColor2(IntVal_BorderKind) = Val_Color2
            BlnRtnVal = True
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' グラデーション色の設定
    ''' </summary>
    ''' <param name="IntVal_BorderKind">図形種別</param>
    ''' <param name="Val_Color1">色１①</param>
    ''' <param name="Val_Color2">色２①</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks></remarks>
    Public Function SetSelectAreaGradationColor(ByVal IntVal_BorderKind As NSDBorderKind, ByVal Val_Color1 As Color, ByVal Val_Color2 As Color) As Boolean
        ' These colours feed only the select-area brush; changing them leaves plain gradation
        ' unaffected.
        Dim BlnRtnVal As Boolean = False
        Try
            Cls_SelectAreaGradationColor1(IntVal_BorderKind) = Val_Color1
            Cls_SelectAreaGradationColor2(IntVal_BorderKind) = Val_Color2
            BlnRtnVal = True
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' グラデーション領域の取得
    ''' </summary>
    ''' <param name="IntVal_BorderKind">図形種別</param>
    ''' <param name="SngRef_X1">左上座標（Ｘ座標）</param>
    ''' <param name="SngRef_Y1">左上座標（Ｙ座標）</param>
    ''' <param name="SngRef_X2">右下座標（Ｘ座標）</param>
    ''' <param name="SngRef_Y2">右下座標（Ｙ座標）</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks></remarks>
    Public Function GetGradationArea(ByVal IntVal_BorderKind As NSDBorderKind, ByRef SngRef_X1 As Single, ByRef SngRef_Y1 As Single, ByRef SngRef_X2 As Single, ByRef SngRef_Y2 As Single) As Boolean
        ' Index 0 holds the first corner and index 1 the second in both arrays; values come back
        ' as stored, with no reordering.
        Dim BlnRtnVal As Boolean = False
        Try
            SngRef_X1 = SngCls_GradationAreaX(0, IntVal_BorderKind)
            SngRef_X2 = SngCls_GradationAreaX(1, IntVal_BorderKind)
            SngRef_Y1 = SngCls_GradationAreaY(0, IntVal_BorderKind)
            SngRef_Y2 = SngCls_GradationAreaY(1, IntVal_BorderKind)
            BlnRtnVal = True
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' グラデーション領域の設定
    ''' </summary>
    ''' <param name="IntVal_BorderKind">図形種別</param>
    ''' <param name="SngVal_X1">左上座標（Ｘ座標）</param>
    ''' <param name="SngVal_Y1">左上座標（Ｙ座標）</param>
    ''' <param name="SngVal_X2">右下座標（Ｘ座標）</param>
    ''' <param name="SngVal_Y2">右下座標（Ｙ座標）</param>
    ''' <returns>True:正常終了／False:異常終了</returns>
    ''' <remarks></remarks>
    Public Function SetGradationArea(ByVal IntVal_BorderKind As NSDBorderKind, ByVal SngVal_X1 As Single, ByVal SngVal_Y1 As Single, ByVal SngVal_X2 As Single, ByVal SngVal_Y2 As Single) As Boolean
        ' The values are stored without checks and later passed to RectangleF.FromLTRB, so X2
        ' smaller than X1 gives a negative width; for example X1=110 and X2=10 give width -100.
        Dim BlnRtnVal As Boolean = False
        Try
            SngCls_GradationAreaX(0, IntVal_BorderKind) = SngVal_X1
            SngCls_GradationAreaX(1, IntVal_BorderKind) = SngVal_X2
            SngCls_GradationAreaY(0, IntVal_BorderKind) = SngVal_Y1
            SngCls_GradationAreaY(1, IntVal_BorderKind) = SngVal_Y2
            BlnRtnVal = True
        Catch ex As Exception
        End Try
        Return BlnRtnVal
    End Function

    'ペンに、始点,終点用の矢印を設定する 
    Private Sub SetArrowCapStyle(ByRef Ref_Pen As Pen, ByVal IntVal_ArrowCapStyle As ArrowCapStyle)
        Try
            '矢印を設定
            Select Case IntVal_ArrowCapStyle
                Case NSDPrintOut.ArrowCapStyle.StartOnly, NSDPrintOut.ArrowCapStyle.StartAndEnd
                    ' A cap that is Nothing is skipped, so the pen keeps whatever start cap it
                    ' already had.
                    If Cls_StartAdjustableArrowCap Is Nothing = False Then
                        Ref_Pen.CustomStartCap = CType(Cls_StartAdjustableArrowCap, CustomLineCap)
                    End If
            End Select
            Select Case IntVal_ArrowCapStyle
                Case NSDPrintOut.ArrowCapStyle.EndOnly, NSDPrintOut.ArrowCapStyle.StartAndEnd
                    ' The end cap follows the same rule: it is assigned only when
                    ' Cls_EndAdjustableArrowCap exists.
                    If Cls_EndAdjustableArrowCap Is Nothing = False Then
                        Ref_Pen.CustomEndCap = CType(Cls_EndAdjustableArrowCap, CustomLineCap)
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    'Graphicsの設定
    Private Sub SetGraphics(ByRef Ref_Gr As Graphics, ByRef Ref_Bmp As Bitmap)
        Try
            ' With a picture box, Nothing targets Cls_PicBmp and a bitmap targets that bitmap.
            ' Without one, only a supplied bitmap works; otherwise Ref_Gr is left as the caller
            ' set it, which the drawing methods read as having no target.
            If Cls_PicBox Is Nothing = False Then
                If Ref_Bmp Is Nothing = True Then
                    'クラス内のビットマップオブジェクトに描画
                    Ref_Gr = Graphics.FromImage(Cls_PicBmp)
                Else
                    '呼出し元のビットマップオブジェクトに描画
                    Ref_Gr = Graphics.FromImage(Ref_Bmp)
                End If
            Else
                '呼出し元のビットマップオブジェクトに描画
                If Ref_Bmp Is Nothing = False Then
                    Ref_Gr = Graphics.FromImage(Ref_Bmp)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    'PrintPageEventArgsから描画用Graphicsの参照
    Public Sub SetGraphics(ByRef Ref_Gr As Graphics, ByRef Ref_Bmp As Bitmap, ByRef Ref_e As PrintPageEventArgs)
        Try
            ' With print event args the event's own Graphics is handed back instead of a new one,
            ' so it belongs to the printing pipeline; only the FromImage branches give the caller
            ' a Graphics to dispose.
            If Ref_e Is Nothing = True Then
                '描画先がプレビューorプリンタ出力でない場合
                If Cls_PicBox Is Nothing = False Then
                    If Ref_Bmp Is Nothing = True Then
                        'クラス内のビットマップオブジェクトに描画
                        Ref_Gr = Graphics.FromImage(Cls_PicBmp)
                    Else
                        '呼出し元のビットマップオブジェクトに描画
                        Ref_Gr = Graphics.FromImage(Ref_Bmp)
                    End If
                Else
                    '呼出し元のビットマップオブジェクトに描画
                    If Ref_Bmp Is Nothing = False Then
                        Ref_Gr = Graphics.FromImage(Ref_Bmp)
                    End If
                End If
            Else
                '描画先がプレビューorプリンタ出力の場合
                Ref_Gr = Ref_e.Graphics
            End If
        Catch ex As Exception
        End Try
    End Sub

    '壊れてしまったPictureBoxを再描画したい場合
    Private Sub RefreshPicBox()
        Try
            ' Invalidate only marks the control for a later repaint, so several draws in a row
            ' cause at most one pending paint.
            If Cls_PicBox Is Nothing = False Then
                Call Cls_PicBox.Invalidate()
            End If
        Catch ex As Exception
        End Try
    End Sub

    'グラデーション用のブラシをセット
    Private Sub SetGradationBrush(ByVal IntVal_BorderKind As NSDBorderKind, ByVal Val_Rect As RectangleF)
        Try
            ' The current brush for this kind is passed to LinearGradientBrush_Dispose before the
            ' slot is overwritten, so each draw replaces the brush rather than piling up new ones.
            Call LinearGradientBrush_Dispose(IntVal_BorderKind)
            ' The rectangle fixes where the ramp starts and ends. The angle and the Boolean for
            ' this kind become the brush's angle and isAngleScaleable arguments. An exception here
            ' is caught, and the caller then uses whatever the slot holds.
            Cls_LinearGB(IntVal_BorderKind) = New LinearGradientBrush(Val_Rect, Cls_GradationColor1(IntVal_BorderKind), Cls_GradationColor2(IntVal_BorderKind),
                                                                       SngCls_GradationAngle(IntVal_BorderKind), BlnCls_GradationAngle(IntVal_BorderKind))

        Catch ex As Exception
        End Try
    End Sub

    'グラデーション用のブラシをセット
    Private Sub SetSelectAreaGradationBrush(ByVal IntVal_BorderKind As NSDBorderKind, ByVal Val_Rect As RectangleF)
        Try
            ' This mirrors SetGradationBrush for the select-area slot, with its own colours but
            ' the same angle arrays.
            Call SelectAreaLinearGradientBrush_Dispose(IntVal_BorderKind)
            Cls_SelectLinearGB(IntVal_BorderKind) = New LinearGradientBrush(Val_Rect, Cls_SelectAreaGradationColor1(IntVal_BorderKind), Cls_SelectAreaGradationColor2(IntVal_BorderKind),
                                                                       SngCls_GradationAngle(IntVal_BorderKind), BlnCls_GradationAngle(IntVal_BorderKind))

        Catch ex As Exception
        End Try
    End Sub

    '最も左上に位置する座標と、最も右下に位置する座標を取得
    Private Sub GetLeftTopAndRightBottom(ByVal Val_Point() As PointF, ByRef SngRef_X1 As Single, ByRef SngRef_Y1 As Single, ByRef SngRef_X2 As Single, ByRef SngRef_Y2 As Single)
        Try
            Dim Idx As Integer

            ' An empty array skips the loop and a Nothing array throws into the Catch; in both
            ' cases the ByRef outputs keep their incoming values.
            For Idx = 0 To Val_Point.Length - 1
                ' The first point seeds all four bounds, so no sentinel values are needed.
                If Idx = 0 Then
                    SngRef_X1 = Val_Point(Idx).X : SngRef_X2 = Val_Point(Idx).X
                    SngRef_Y1 = Val_Point(Idx).Y : SngRef_Y2 = Val_Point(Idx).Y
                Else
                    ' Each bound is updated independently, so the two corners need not be actual
                    ' input points; (3,5), (1,8), (4,2) give (1,2) and (4,8), neither of which is
                    ' in the input.
                    If SngRef_X1 > Val_Point(Idx).X Then SngRef_X1 = Val_Point(Idx).X
                    If SngRef_X2 < Val_Point(Idx).X Then SngRef_X2 = Val_Point(Idx).X
                    If SngRef_Y1 > Val_Point(Idx).Y Then SngRef_Y1 = Val_Point(Idx).Y
                    If SngRef_Y2 < Val_Point(Idx).Y Then SngRef_Y2 = Val_Point(Idx).Y
                End If
            Next

        Catch ex As Exception
        End Try

    End Sub

    '指定されたポリゴンを囲める「四角」を生成する
    Private Function GetRectF(ByVal Val_Point() As PointF) As RectangleF
        Dim Rtn_Rect As RectangleF
        Rtn_Rect = New RectangleF
        Dim Sang_X(1) As Single
        Dim Sang_Y(1) As Single

        Try
            '最も左上に位置する座標と、最も右下に位置する座標を取得し、その2座標に外接する四角を返す
            Call GetLeftTopAndRightBottom(Val_Point, Sang_X(0), Sang_Y(0), Sang_X(1), Sang_Y(1))
            ' Width and height are the max minus the min, so one point or a straight run of points
            ' gives zero width or height; the example above gives a 3×6 rectangle at (1,2).
            Rtn_Rect = New RectangleF(Sang_X(0), Sang_Y(0), Sang_X(1) - Sang_X(0), Sang_Y(1) - Sang_Y(0))
        Catch ex As Exception
        End Try

        ' If the bounds step fails, the default empty rectangle is returned.
        Return Rtn_Rect
    End Function

    '配色値の取得
    Private Function GetMatrixInfo(ByVal IntVal_ColorTone As NSDColorTone) As ColorMatrix
        ' A new ColorMatrix starts as the identity, so an unlisted tone returns a matrix that
        ' leaves colours unchanged.
        Dim Rtn_ColorMatrix As New ColorMatrix

        Try
            ' Output channel j is the sum of input channel i times Matrix(i,j), plus the row-4
            ' value as an offset on the 0-1 scale.
            Select Case IntVal_ColorTone
                Case NSDColorTone.Reversal
                    '反転
                    Rtn_ColorMatrix.Matrix00 = -1.0F
                    Rtn_ColorMatrix.Matrix11 = -1.0F
                    Rtn_ColorMatrix.Matrix22 = -1.0F
                    Rtn_ColorMatrix.Matrix33 = +1.0F
                    Rtn_ColorMatrix.Matrix40 = +1.0F
                    Rtn_ColorMatrix.Matrix41 = +1.0F
                    Rtn_ColorMatrix.Matrix42 = +1.0F
                    Rtn_ColorMatrix.Matrix44 = +1.0F

                Case NSDColorTone.Translucent
                    '半透明
                    Rtn_ColorMatrix.Matrix00 = +1.0F
                    Rtn_ColorMatrix.Matrix11 = +1.0F
                    Rtn_ColorMatrix.Matrix22 = +1.0F
                    ' Only alpha is scaled, so an opaque pixel comes out at half opacity and its
                    ' colour is unchanged.
                    Rtn_ColorMatrix.Matrix33 = +0.5F
                    Rtn_ColorMatrix.Matrix44 = +1.0F
                Case NSDColorTone.Sepia
                    ' Each output channel mixes all three inputs; for example new R = 0.393R +
                    ' 0.769G + 0.189B, and sums above 1 are clamped.
                    Rtn_ColorMatrix.Matrix00 = 0.393F
                    Rtn_ColorMatrix.Matrix01 = 0.349F
                    Rtn_ColorMatrix.Matrix02 = 0.272F
                    Rtn_ColorMatrix.Matrix10 = 0.769F
                    Rtn_ColorMatrix.Matrix11 = 0.686F
                    Rtn_ColorMatrix.Matrix12 = 0.534F
                    Rtn_ColorMatrix.Matrix20 = 0.189F
                    Rtn_ColorMatrix.Matrix21 = 0.168F
                    Rtn_ColorMatrix.Matrix22 = 0.131F
                    Rtn_ColorMatrix.Matrix33 = +1.0F
                    Rtn_ColorMatrix.Matrix44 = +1.0F
                Case NSDColorTone.GrayScale
                    ' All three outputs get the same weighted sum of R, G and B, so the result is
                    ' grey; the weights add up to about 1, so white stays white.
                    Rtn_ColorMatrix.Matrix00 = 0.298912F
                    Rtn_ColorMatrix.Matrix01 = 0.298912F
                    Rtn_ColorMatrix.Matrix02 = 0.298912F
                    Rtn_ColorMatrix.Matrix10 = 0.586611F
                    Rtn_ColorMatrix.Matrix11 = 0.586611F
                    Rtn_ColorMatrix.Matrix12 = 0.586611F
                    Rtn_ColorMatrix.Matrix20 = 0.114478F
                    Rtn_ColorMatrix.Matrix21 = 0.114478F
                    Rtn_ColorMatrix.Matrix22 = 0.114478F
                    Rtn_ColorMatrix.Matrix33 = +1.0F
                    Rtn_ColorMatrix.Matrix44 = +1.0F
                Case NSDColorTone.Red
                    Rtn_ColorMatrix.Matrix00 = +1.0F
                    Rtn_ColorMatrix.Matrix11 = +1.0F
                    Rtn_ColorMatrix.Matrix22 = +1.0F
                    Rtn_ColorMatrix.Matrix33 = +1.0F
                    ' An offset of -1 on green and blue drives them to 0 after clamping, leaving
                    ' only the red channel.
                    Rtn_ColorMatrix.Matrix41 = -1.0F
                    Rtn_ColorMatrix.Matrix42 = -1.0F
                    Rtn_ColorMatrix.Matrix44 = +1.0F
                Case NSDColorTone.Green
                    Rtn_ColorMatrix.Matrix00 = +1.0F
                    Rtn_ColorMatrix.Matrix11 = +1.0F
                    Rtn_ColorMatrix.Matrix22 = +1.0F
                    Rtn_ColorMatrix.Matrix33 = +1.0F
                    ' Red and blue get the -1 offset, so only green survives.
                    Rtn_ColorMatrix.Matrix40 = -1.0F
                    Rtn_ColorMatrix.Matrix42 = -1.0F
                    Rtn_ColorMatrix.Matrix44 = +1.0F
                Case NSDColorTone.Bule
                    Rtn_ColorMatrix.Matrix00 = +1.0F
                    Rtn_ColorMatrix.Matrix11 = +1.0F
                    Rtn_ColorMatrix.Matrix22 = +1.0F
                    Rtn_ColorMatrix.Matrix33 = +1.0F
                    ' Red and green are cleared, so this tone keeps only blue.
                    Rtn_ColorMatrix.Matrix40 = -1.0F
                    Rtn_ColorMatrix.Matrix41 = -1.0F
                    Rtn_ColorMatrix.Matrix44 = +1.0F
                Case NSDColorTone.WhiteBlack
                    ' Equal weights of 0.333 average the channels; these add up to 0.999, so pure
                    ' white comes out very slightly below full brightness.
                    Rtn_ColorMatrix.Matrix00 = 0.333F
                    Rtn_ColorMatrix.Matrix01 = 0.333F
                    Rtn_ColorMatrix.Matrix02 = 0.333F
                    Rtn_ColorMatrix.Matrix10 = 0.333F
                    Rtn_ColorMatrix.Matrix11 = 0.333F
                    Rtn_ColorMatrix.Matrix12 = 0.333F
                    Rtn_ColorMatrix.Matrix20 = 0.333F
                    Rtn_ColorMatrix.Matrix21 = 0.333F
                    Rtn_ColorMatrix.Matrix22 = 0.333F
                    Rtn_ColorMatrix.Matrix33 = +1.0F
                    Rtn_ColorMatrix.Matrix44 = +1.0F
            End Select
        Catch ex As Exception
        End Try

        Return Rtn_ColorMatrix
    End Function

    'ペン幅単位設定
    Private Function GetPenLineWith(ByVal Val_Gr As Graphics, ByVal SngVal_Width As Single) As Single
        Dim Rtn_Value As Single = SngVal_Width
        Try
            ' The pen width is scaled according to IntCls_PenWidthUnit; any unit not listed
            ' returns the width unchanged.
            Select Case IntCls_PenWidthUnit
                Case NSDPenWidthUnit.Unit_Pixel     '画素単位
                    ' Dividing by the Graphics' horizontal DPI gives width 1 on a 96 DPI surface
                    ' as 1/96 ≈ 0.0104.
                    Rtn_Value = SngVal_Width / Val_Gr.DpiX
                Case NSDPenWidthUnit.Unit_Pixel50   '50ピクセル単位
                    ' This is the pixel case multiplied by 50; width 1 at 96 DPI gives 50/96 ≈
                    ' 0.52.
                    Rtn_Value = SngVal_Width * 50 / Val_Gr.DpiX
                Case NSDPenWidthUnit.Unit_Pixel100  '100ピクセル単位
                    ' This is the pixel case multiplied by 100; width 1 at 96 DPI gives 100/96 ≈
                    ' 1.04.
                    Rtn_Value = SngVal_Width * 100 / Val_Gr.DpiX
                Case NSDPenWidthUnit.Unit_DeviceUnit  'デバイス単位
                    '指定された値をそのまま返す
            End Select

        Catch ex As Exception
        End Try
        ' If the DPI read fails, the exception is caught and the width comes back unchanged.
        Return Rtn_Value
    End Function
End Class
