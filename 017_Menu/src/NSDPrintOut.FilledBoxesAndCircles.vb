Option Explicit On
Option Infer Off

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Partial Public Class NSDPrintOut
    Implements IDisposable

    '-- グラデーションオプション --
    '背景スタイル

    ' グラデーション対応

#Region "四角形出力"
    ' PrintBoxFull ---------------------------------------------------------------------------------
    '　機能　: 四角形を出力（塗り潰し）
    '　引数　: e                - (In/Out) 印刷オブジェクト
    '　　　　　SngVal_X         - (In)     印刷領域 X座標
    '　　　　　SngVal_Y         - (In)     印刷領域 Y座標
    '　　　　　SngVal_Width     - (In)     印刷領域 幅
    '　　　　　SngVal_Height    - (In)     印刷領域 高さ
    '　　　　　Val_Color        - (In)     印刷色
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintBoxFull(ByRef e As PrintPageEventArgs, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                 ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal Val_Color As Color) As Boolean

        ' A literal Nothing passed to the ByRef Ref_Bmp goes through a temporary, so any bitmap
        ' assigned there does not reach the caller.
        Return PrintBoxFullBmp(e, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color, Nothing)

    End Function   ' PrintBoxFull

    ' PrintBoxFullBmp ------------------------------------------------------------------------------
    '　機能　: 四角形の出力（塗り潰し）
    '　引数　: e                   - (In/Out) 印刷オブジェクト
    '　　　　　SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_Width       - (In)     印刷領域 幅
    '　　　　　SngVal_Height      - (In)     印刷領域 高さ
    '　　　　　Val_Color          - (In)     印刷色
    '　　　　　Ref_Bmp            - (Out)    出力イメージ
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintBoxFullBmp(ByRef e As PrintPageEventArgs, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                    ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal Val_Color As Color, ByRef Ref_Bmp As Bitmap) As Boolean

        Dim BlnRet_OK As Boolean = False                                   'メソッド戻り値
        Dim Grh As Graphics = Nothing                                      'グラフィックオブジェクト

        ' Every exception is swallowed and reported only as False; nothing is rethrown.
        Try
            ' If SetGraphics leaves Grh as Nothing, the method skips drawing and returns False.
            Call SetGraphics(Grh, Ref_Bmp, e)                                     ' グラフィックオブジェクト設定

            If (Grh IsNot Nothing) Then
                Using objSolidBrush As SolidBrush = New SolidBrush(Val_Color)     ' ソリッドブラシオブジェクト作成
                    ' Clears any transform left on this Graphics, so the coordinates are used as
                    ' given.
                    Grh.ResetTransform()                                          ' トランスフォーム初期化

                    ' With Normal the solid colour is used; the gradation styles fill with the
                    ' class brush instead. A style outside these three cases draws nothing, yet
                    ' the method still refreshes and returns True. If IntCls_BackgroundStyle is
                    ' Nothing or empty, the read throws and the method returns False.
                    Select Case (IntCls_BackgroundStyle(0))                       ' 背景スタイル
                        Case NSDBackgroundStyle.Normal                    'ノーマル
                            Grh.FillRectangle(objSolidBrush, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height)

                        Case NSDBackgroundStyle.Gradation                 'グラデーション
                            ' The third and fourth RectangleF arguments receive the right and
                            ' bottom edges (X+Width, Y+Height), not the size. For X=10 and
                            ' Width=50, the value passed in the width slot is 60.
                            ' SetGradationBrush builds Cls_LinearGB(0) from this rectangle.
                            Dim Rct_Gradation As RectangleF = New RectangleF(SngVal_X, SngVal_Y, SngVal_X + SngVal_Width, SngVal_Y + SngVal_Height)
                            Call SetGradationBrush(NSDBorderKind.Origin, Rct_Gradation)         ' グラデーションブラシ設定

                            ' 塗り潰し作図
                            Grh.FillRectangle(Cls_LinearGB(0), SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height)

                        Case NSDBackgroundStyle.Gradation_SelectArea      'グラデーション(エリア指定)
                            ' The gradient area comes from the configured points, not from the
                            ' shape. Point 0 gives the location and point 1 fills the size slots,
                            ' so the fill shows only the part of the area brush that the rectangle
                            ' covers.
                            Dim Rct_Gradation As RectangleF = New RectangleF( _
                                                                    SngCls_GradationAreaX(0, 0), SngCls_GradationAreaY(0, 0), _
                                                                    SngCls_GradationAreaX(1, 0), SngCls_GradationAreaY(1, 0))
                            Call SetSelectAreaGradationBrush(NSDBorderKind.Origin, Rct_Gradation)     ' グラデーションブラシ設定

                            ' 塗り潰し作図
                            Grh.FillRectangle(Cls_SelectLinearGB(0), SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height)

                    End Select

                    ' BlnRet_OK is set only after RefreshPicBox returns. An exception there
                    ' reports False even though the shape is already drawn.
                    Call RefreshPicBox()        ' Graphicsオブジェクトを反映し、PictureBoxを再表示する

                    BlnRet_OK = True            ' 正常

                End Using
            End If

        Catch ex As Exception
            'デバッグ用
        Finally
            ' Only the local reference is cleared; the Graphics is not disposed here.
            Grh = Nothing                       ' グラフィックオブジェクト開放

        End Try

        Return BlnRet_OK

    End Function   ' PrintBoxFullBmp

    ' PrintBoxFull ---------------------------------------------------------------------------------
    '　機能　: 四角形を出力（塗り潰し）
    '　引数　: e                - (In/Out) 印刷オブジェクト
    '　　　　　SngVal_X         - (In)     印刷領域 X座標
    '　　　　　SngVal_Y         - (In)     印刷領域 Y座標
    '　　　　　SngVal_Width     - (In)     印刷領域 幅
    '　　　　　SngVal_Height    - (In)     印刷領域 高さ
    '　　　　　StrVal_ImageFile - (In)     イメージファイル
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintBoxFull(ByRef e As PrintPageEventArgs, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                 ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal StrVal_ImageFile As String) As Boolean

        ' Ref_Bmp receives a literal Nothing, so any bitmap assigned inside is dropped.
        Return PrintBoxFullBmp(e, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, StrVal_ImageFile, Nothing)

    End Function   ' PrintBoxFull

    ' PrintBoxFullBmp ------------------------------------------------------------------------------
    '　機能　: 四角形の出力（塗り潰し）（イメージは画像でテクスチャブラシを設定）
    '　引数　: e                    - (In/Out) 印刷オブジェクト
    '　　　　　SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_Width       - (In)     印刷領域 幅
    '　　　　　SngVal_Height      - (In)     印刷領域 高さ
    '　　　　　StrVal_ImageFile   - (In)     イメージファイル
    '　　　　　Ref_Bmp            - (Out)    出力イメージ
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintBoxFullBmp(ByRef e As PrintPageEventArgs, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                    ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal StrVal_ImageFile As String, ByRef Ref_Bmp As Bitmap) As Boolean

        Dim BlnRet_OK As Boolean = False                                   'メソッド戻り値
        Dim Grh As Graphics = Nothing                                      'グラフィックオブジェクト

        Try
            Call SetGraphics(Grh, Ref_Bmp, e)                                         ' グラフィックオブジェクト設定

            ' A missing file or a Nothing path returns False without drawing. This overload never
            ' reads IntCls_BackgroundStyle, so a gradation setting has no effect on it.
            If (Grh IsNot Nothing) AndAlso (System.IO.File.Exists(StrVal_ImageFile)) Then
                ' With no brush transform set, TextureBrush tiles the image from the origin of the
                ' surface, not from SngVal_X and SngVal_Y. The rectangle shows whichever part of
                ' the tiling lies under it. A file that is not a readable image makes
                ' Image.FromFile throw, which ends in False.
                Using SrcImage As Image = Image.FromFile(StrVal_ImageFile), objTextureBrush As TextureBrush = New TextureBrush(SrcImage)     ' テクスチャブラシオブジェクト作成
                    Grh.ResetTransform()                                  ' トランスフォーム初期化

                    Grh.FillRectangle(objTextureBrush, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height)     ' 作図

                    Call RefreshPicBox()        ' Graphicsオブジェクトを反映し、PictureBoxを再表示する

                    BlnRet_OK = True            ' 正常

                End Using
            End If

        Catch ex As Exception
            'デバッグ用
        Finally
            Grh = Nothing                       ' グラフィックオブジェクト開放

        End Try

        Return BlnRet_OK

    End Function   ' PrintBoxFullBmp

    ' PrintBoxFull --------------------------------------------------------------------------------- /OPTION
    '　機能　: 四角形を出力（塗り潰し）
    '　引数　: e                - (In/Out) 印刷オブジェクト
    '　　　　　SngVal_X         - (In)     印刷領域 X座標
    '　　　　　SngVal_Y         - (In)     印刷領域 Y座標
    '　　　　　SngVal_Width     - (In)     印刷領域 幅
    '　　　　　SngVal_Height    - (In)     印刷領域 高さ
    '　　　　　Val_Color1       - (In)     開始色
    '　　　　　Val_Color2       - (In)     終了色
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintBoxFull(ByRef e As PrintPageEventArgs, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                 ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, _
                                 ByVal Val_Color1 As Color, ByVal Val_Color2 As Color) As Boolean

        ' Ref_Bmp receives a literal Nothing, so any bitmap assigned inside is dropped.
        Return PrintBoxFullBmp(e, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color1, Val_Color2, Nothing)

    End Function ' PrintBoxFull

    ' PrintBoxFullBmp ------------------------------------------------------------------------------ /OPTION
    '　機能　: 四角形を出力（塗り潰し）
    '　引数　: e                    - (In/Out) 印刷オブジェクト
    '　　　　　SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_Width       - (In)     印刷領域 幅
    '　　　　　SngVal_Height      - (In)     印刷領域 高さ
    '　　　　　Val_Color1         - (In)     開始色
    '　　　　　Val_Color2         - (In)     終了色
    '　　　　　Ref_Bmp            - (Out)    出力イメージ
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintBoxFullBmp(ByRef e As PrintPageEventArgs, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                    ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, _
                                    ByVal Val_Color1 As Color, ByVal Val_Color2 As Color, ByRef Ref_Bmp As Bitmap) As Boolean

        Dim BlnRet_OK As Boolean = False                                   'メソッド戻り値
        Dim Grh As Graphics = Nothing                                      'グラフィックオブジェクト

        Try
            Call SetGraphics(Grh, Ref_Bmp, e)                                          ' グラフィックオブジェクト設定

            If (Grh IsNot Nothing) Then
                ' The gradient line runs from the top-left corner to the bottom-right one, so the
                ' colour change is diagonal. CInt rounds half to even: 10.5 gives 10 and 11.5
                ' gives 12, so each end can shift by up to half a unit from the shape.
                Using LgbBrush As New LinearGradientBrush(New Point(CInt(SngVal_X), CInt(SngVal_Y)), New Point(CInt(SngVal_X + SngVal_Width), _
                                                                  CInt(SngVal_Y + SngVal_Height)), Val_Color1, Val_Color2)     ' 塗り潰し属性に LinearGradientBrush を指定

                    Grh.ResetTransform()        ' トランスフォーム初期化

                    ' With Normal the fill uses LgbBrush and the two colours passed in; the
                    ' gradation styles fill with the class brush instead. A style outside the
                    ' three cases draws nothing but still returns True.
                    Select Case (IntCls_BackgroundStyle(0))                       ' 背景スタイル
                        Case NSDBackgroundStyle.Normal                    'ノーマル
                            Grh.FillRectangle(LgbBrush, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height)

                        Case NSDBackgroundStyle.Gradation                 'グラデーション
                            ' This rectangle is built from edges in the same way as the
                            ' solid-colour fill. The right and bottom edges go in the size slots,
                            ' so X=10 and Width=50 pass 60.
                            Dim Rct_Gradation As RectangleF = New RectangleF(SngVal_X, SngVal_Y, SngVal_X + SngVal_Width, SngVal_Y + SngVal_Height)
                            Call SetGradationBrush(NSDBorderKind.Origin, Rct_Gradation)         ' グラデーションブラシ設定

                            ' 塗り潰し作図
                            Grh.FillRectangle(Cls_LinearGB(0), SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height)

                        Case NSDBackgroundStyle.Gradation_SelectArea      'グラデーション(エリア指定)
                            ' The area brush is positioned from the configured points only, so
                            ' moving the rectangle does not move the gradient.
                            Dim Rct_Gradation As RectangleF = New RectangleF( _
                                                                    SngCls_GradationAreaX(0, 0), SngCls_GradationAreaY(0, 0), _
                                                                    SngCls_GradationAreaX(1, 0), SngCls_GradationAreaY(1, 0))
                            Call SetSelectAreaGradationBrush(NSDBorderKind.Origin, Rct_Gradation)     ' グラデーションブラシ設定

                            ' 塗り潰し作図
                            Grh.FillRectangle(Cls_SelectLinearGB(0), SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height)

                    End Select

                    Call RefreshPicBox()        ' Graphicsオブジェクトを反映し、PictureBoxを再表示する

                    BlnRet_OK = True            ' 正常

                End Using
            End If

        Catch ex As Exception
            'デバッグ用
        Finally
            Grh = Nothing                       ' グラフィックオブジェクト開放

        End Try

        Return BlnRet_OK

    End Function ' PrintBoxFullBmp

    ' PrintBoxFull --------------------------------------------------------------------------------- /OPTION
    '　機能　: 四角形を出力（塗り潰し）
    '　引数　: e                  - (In/Out) 印刷オブジェクト
    '　　　　　SngVal_X         - (In)     印刷領域 X座標
    '　　　　　SngVal_Y         - (In)     印刷領域 Y座標
    '　　　　　SngVal_Width     - (In)     印刷領域 幅     
    '　　　　　SngVal_Height    - (In)     印刷領域 高さ
    '　　　　　Val_Hatch        - (In)     塗り潰しスタイル
    '　　　　　Val_Color1       - (In)     開始色
    '　　　　　Val_Color2       - (In)     終了色
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintBoxFull(ByRef e As PrintPageEventArgs, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                 ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal Val_Hatch As HatchStyle, _
                                 ByVal Val_Color1 As Color, ByVal Val_Color2 As Color) As Boolean

        ' Ref_Bmp receives a literal Nothing, so any bitmap assigned inside is dropped.
        Return PrintBoxFullBmp(e, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Hatch, Val_Color1, Val_Color2, Nothing)

    End Function   ' PrintBoxFull

    ' PrintBoxFullBmp ------------------------------------------------------------------------------ /OPTION
    '　機能　: 四角形を出力（塗り潰し）
    '　引数　: e                    - (In/Out) 印刷オブジェクト
    '　　　　　SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_Width       - (In)     印刷領域 幅     
    '　　　　　SngVal_Height      - (In)     印刷領域 高さ
    '　　　　　Val_Hatch          - (In)     塗り潰しスタイル
    '　　　　　Val_Color1         - (In)     開始色
    '　　　　　Val_Color2         - (In)     終了色
    '　　　　　Ref_Bmp            - (Out)    出力イメージ
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintBoxFullBmp(ByRef e As PrintPageEventArgs, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                    ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal Val_Hatch As HatchStyle, _
                                    ByVal Val_Color1 As Color, ByVal Val_Color2 As Color, ByRef Ref_Bmp As Bitmap) As Boolean

        Dim BlnRet_OK As Boolean = False                                   'メソッド戻り値
        Dim Grh As Graphics = Nothing                                      'グラフィックオブジェクト

        Try
            Call SetGraphics(Grh, Ref_Bmp, e)                                        ' グラフィックオブジェクト設定

            If (Grh IsNot Nothing) Then
                ' Val_Color1 is the hatch line colour and Val_Color2 the colour between the lines.
                ' This overload ignores IntCls_BackgroundStyle.
                Using hbrush As New HatchBrush(Val_Hatch, Val_Color1, Val_Color2)    ' 塗り潰し属性にハッチを指定

                    Grh.ResetTransform()        ' トランスフォーム初期化

                    Grh.FillRectangle(hbrush, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height)      ' 作図

                    Call RefreshPicBox()        ' Graphicsオブジェクトを反映し、PictureBoxを再表示する

                    BlnRet_OK = True            ' 正常

                End Using
            End If

        Catch ex As Exception
            'デバッグ用
        Finally
            Grh = Nothing                       ' グラフィックオブジェクト開放

        End Try

        Return BlnRet_OK

    End Function   ' PrintBoxFullBmp

#End Region

#Region "円出力"
    ' PrintCircle ----------------------------------------------------------------------------------
    '　機能　: 円を出力
    '　引数　: e                    - (In/Out) 印刷オブジェクト
    '　　　　　SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_CircleWidth - (In)     円の幅
    '　　　　　SngVal_CircleHeight- (In)     円の高さ
    '　　　　　Val_Color          - (In)     印刷色
    '　　　　　SngVal_LineWidth   - (In)     線幅
    '　　　　　Val_DashStyle      - (In)     線種
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintCircle(ByRef e As PrintPageEventArgs, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                ByVal SngVal_CircleWidth As Single, ByVal SngVal_CircleHeight As Single, ByVal Val_Color As Color, _
                                Optional ByVal SngVal_LineWidth As Single = 1.0F, Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid) As Boolean

        ' Ref_Bmp receives a literal Nothing, so any bitmap assigned inside is dropped.
        Return PrintCircleBmp(e, SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight, Val_Color, Nothing, SngVal_LineWidth, Val_DashStyle)

    End Function   ' PrintCircle

    ' PrintCircle ----------------------------------------------------------------------------------
    '　機能　: 円を出力（印刷オブジェクトなし）
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintCircle(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                ByVal SngVal_CircleWidth As Single, ByVal SngVal_CircleHeight As Single, ByVal Val_Color As Color, _
                                Optional ByVal SngVal_LineWidth As Single = 1.0F, Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid) As Boolean

        ' This overload has no print object, so e is passed as Nothing.
        Return PrintCircleBmp(Nothing, SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight, Val_Color, Nothing, SngVal_LineWidth, Val_DashStyle)

    End Function   ' PrintCircle

    ' PrintCircleBmp -------------------------------------------------------------------------------
    '　機能　: 円を出力
    '　引数　: e                    - (In/Out) 印刷オブジェクト
    '　　　　　SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_CircleWidth - (In)     円の幅
    '　　　　　SngVal_CircleHeight- (In)     円の高さ
    '　　　　　Val_Color          - (In)     印刷色
    '　　　　　Ref_Bmp            - (Out)    出力イメージ
    '　　　　　SngVal_LineWidth   - (In)     線幅
    '　　　　　Val_DashStyle      - (In)     線種
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintCircleBmp(ByRef e As PrintPageEventArgs, ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                   ByVal SngVal_CircleWidth As Single, ByVal SngVal_CircleHeight As Single, ByVal Val_Color As Color, ByRef Ref_Bmp As Bitmap, _
                                   Optional ByVal SngVal_LineWidth As Single = 1.0F, Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid) As Boolean

        Dim BlnRet_OK As Boolean = False                                   'メソッド戻り値
        Dim Grh As Graphics = Nothing                                      'グラフィックオブジェクト

        ' The outer Try covers SetGraphics; the inner one guarantees the pen is disposed. Any
        ' exception yields False and is not rethrown.
        Try
            Call SetGraphics(Grh, Ref_Bmp, e)                              ' グラフィックオブジェクト設定

            If (Grh IsNot Nothing) Then
                Dim objPen As Pen = Nothing                                ' ペンオブジェクト

                Try
                    Dim SngPenWidth As Single = GetPenLineWith(Grh, SngVal_LineWidth)     ' 線幅取得

                    ' A style outside the three cases leaves objPen as Nothing, so the DashStyle
                    ' assignment throws and the method returns False without drawing.
                    Select Case (IntCls_BackgroundStyle(0))                ' 背景スタイル
                        Case NSDBackgroundStyle.Normal                    'ノーマル
                            objPen = New Pen(Val_Color, SngPenWidth)

                        Case NSDBackgroundStyle.Gradation                 'グラデーション
                            ' The right and bottom edges go in the size slots, so X=10 and
                            ' CircleWidth=50 pass 60 to SetGradationBrush.
                            Dim Rct_Gradation As RectangleF = New RectangleF(SngVal_X, SngVal_Y, SngVal_X + SngVal_CircleWidth, SngVal_Y + SngVal_CircleHeight)
                            Call SetGradationBrush(NSDBorderKind.Origin, Rct_Gradation)         ' グラデーションブラシ設定

                            objPen = New Pen(Cls_LinearGB(0), SngPenWidth)

                        Case NSDBackgroundStyle.Gradation_SelectArea      'グラデーション(エリア指定)
                            ' The area brush is positioned from the configured points only, so the
                            ' outline shows the part of the gradient it crosses.
                            Dim Rct_Gradation As RectangleF = New RectangleF( _
                                                                    SngCls_GradationAreaX(0, 0), SngCls_GradationAreaY(0, 0), _
                                                                    SngCls_GradationAreaX(1, 0), SngCls_GradationAreaY(1, 0))
                            Call SetSelectAreaGradationBrush(NSDBorderKind.Origin, Rct_Gradation)     ' グラデーションブラシ設定

                            objPen = New Pen(Cls_SelectLinearGB(0), SngPenWidth)

                    End Select

                    objPen.DashStyle = Val_DashStyle    ' 線種

                    ' The transform is cleared after the pen is built and before drawing, so the
                    ' ellipse uses the coordinates as given.
                    Grh.ResetTransform()        ' トランスフォーム初期化

                    ' The pen is centred on the outline, so half its width falls outside the
                    ' bounding box. A pen width of 4 on a circle 100 wide covers about 104.
                    Grh.DrawEllipse(objPen, SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight)     ' 作図

                    ' BlnRet_OK is set only after this call, so a failure here reports False
                    ' although the outline is already drawn.
                    Call RefreshPicBox()        ' Graphicsオブジェクトを反映し、PictureBoxを再表示する

                    BlnRet_OK = True            ' 正常

                Catch ex As Exception
                    'デバッグ用
                Finally
                    ' Only the pen is disposed. Cls_LinearGB and Cls_SelectLinearGB stay with the
                    ' class.
                    If (objPen IsNot Nothing) Then
                        objPen.Dispose()        ' ペンオブジェクト開放
                        objPen = Nothing
                    End If

                End Try
            End If

        Catch ex As Exception
            'デバッグ用
        End Try

        Return BlnRet_OK

    End Function   ' PrintCircleBmp

    ' PrintCircleFill ------------------------------------------------------------------------------
    '　機能　: 円を出力（塗り潰し）
    '　引数　: SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_CircleWidth - (In)     円の幅
    '　　　　　SngVal_CircleHeight- (In)     円の高さ
    '　　　　　Val_Color          - (In)     印刷色
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintCircleFill(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                    ByVal SngVal_CircleWidth As Single, ByVal SngVal_CircleHeight As Single, ByVal Val_Color As Color) As Boolean

        Return PrintCircleFillBmp(SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight, Val_Color, Nothing)

    End Function   ' PrintCircleFill

    ' PrintCircleFillBmp ---------------------------------------------------------------------------
    '　機能　: 円を出力（塗り潰し）
    '　引数　: SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_CircleWidth - (In)     円の幅
    '　　　　　SngVal_CircleHeight- (In)     円の高さ
    '　　　　　Val_Color          - (In)     印刷色
    '　　　　　Ref_Bmp            - (Out)    出力イメージ
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintCircleFillBmp(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                       ByVal SngVal_CircleWidth As Single, ByVal SngVal_CircleHeight As Single, ByVal Val_Color As Color, ByRef Ref_Bmp As Bitmap) As Boolean

        Dim BlnRet_OK As Boolean = False                                   'メソッド戻り値
        Dim Grh As Graphics = Nothing                                      'グラフィックオブジェクト

        Try
            ' This overload takes no print object, so SetGraphics is called without e.
            Call SetGraphics(Grh, Ref_Bmp)                                        ' グラフィックオブジェクト設定

            If (Grh IsNot Nothing) Then
                Using objSolidBrush As SolidBrush = New SolidBrush(Val_Color)     ' ソリッドブラシオブジェクト作成
                    Grh.ResetTransform()                                          ' トランスフォーム初期化

                    ' With Normal the solid colour is used; the gradation styles take the class
                    ' brush. A style outside the three cases draws nothing but still returns True.
                    Select Case (IntCls_BackgroundStyle(0))                       ' 背景スタイル
                        Case NSDBackgroundStyle.Normal                    'ノーマル
                            Grh.FillEllipse(objSolidBrush, SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight)

                        Case NSDBackgroundStyle.Gradation                 'グラデーション
                            ' The right and bottom edges go in the size slots, so X=10 and
                            ' CircleWidth=50 pass 60 to SetGradationBrush.
                            Dim Rct_Gradation As RectangleF = New RectangleF(SngVal_X, SngVal_Y, SngVal_X + SngVal_CircleWidth, SngVal_Y + SngVal_CircleHeight)
                            Call SetGradationBrush(NSDBorderKind.Origin, Rct_Gradation)         ' グラデーションブラシ設定

                            ' 塗り潰し作図
                            Grh.FillEllipse(Cls_LinearGB(0), SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight)

                        Case NSDBackgroundStyle.Gradation_SelectArea      'グラデーション(エリア指定)
                            ' The area brush is positioned from the configured points only, so
                            ' moving the circle does not move the gradient.
                            Dim Rct_Gradation As RectangleF = New RectangleF( _
                                                                    SngCls_GradationAreaX(0, 0), SngCls_GradationAreaY(0, 0), _
                                                                    SngCls_GradationAreaX(1, 0), SngCls_GradationAreaY(1, 0))
                            Call SetSelectAreaGradationBrush(NSDBorderKind.Origin, Rct_Gradation)     ' グラデーションブラシ設定

                            ' 塗り潰し作図
                            Grh.FillEllipse(Cls_SelectLinearGB(0), SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight)

                    End Select

                    Call RefreshPicBox()        ' Graphicsオブジェクトを反映し、PictureBoxを再表示する

                    BlnRet_OK = True            ' 正常

                End Using
            End If

        Catch ex As Exception
            'デバッグ用
        End Try

        Return BlnRet_OK

    End Function   ' PrintCircleFillBmp

    ' PrintCircleFill ------------------------------------------------------------------------------
    '　機能　: 円を出力（塗り潰し）（イメージは画像でテクスチャブラシを設定）
    '　引数　: SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_CircleWidth - (In)     円の幅
    '　　　　　SngVal_CircleHeight- (In)     円の高さ
    '　　　　　StrVal_ImageFile   - (In)     イメージファイル
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintCircleFill(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                    ByVal SngVal_CircleWidth As Single, ByVal SngVal_CircleHeight As Single, ByVal StrVal_ImageFile As String) As Boolean

        Return PrintCircleFillBmp(SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight, StrVal_ImageFile, Nothing)

    End Function   ' PrintCircleFill

    ' PrintCircleFillBmp ---------------------------------------------------------------------------
    '　機能　: 円を出力（塗り潰し）（イメージは画像でテクスチャブラシを設定）
    '　引数　: SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_CircleWidth - (In)     円の幅
    '　　　　　SngVal_CircleHeight- (In)     円の高さ
    '　　　　　StrVal_ImageFile   - (In)     イメージファイル
    '　　　　　Ref_Bmp            - (Out)    出力イメージ
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintCircleFillBmp(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                       ByVal SngVal_CircleWidth As Single, ByVal SngVal_CircleHeight As Single, ByVal StrVal_ImageFile As String, ByRef Ref_Bmp As Bitmap) As Boolean

        Dim BlnRet_OK As Boolean = False                                   'メソッド戻り値
        Dim Grh As Graphics = Nothing                                      'グラフィックオブジェクト

        Try
            Call SetGraphics(Grh, Ref_Bmp)                                            ' グラフィックオブジェクト設定

            ' A missing file or a Nothing path returns False without drawing. The background style
            ' is not consulted here.
            If (Grh IsNot Nothing) AndAlso (System.IO.File.Exists(StrVal_ImageFile)) Then
                ' The image tiles from the origin of the surface, not from the circle's corner. An
                ' unreadable image file makes Image.FromFile throw, which ends in False.
                Using SrcImage As Image = Image.FromFile(StrVal_ImageFile), objTextureBrush As TextureBrush = New TextureBrush(SrcImage)     ' テクスチャブラシオブジェクト作成
                    Grh.ResetTransform()                                  ' トランスフォーム初期化

                    Grh.FillEllipse(objTextureBrush, SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight)     ' 作図

                    Call RefreshPicBox()        ' Graphicsオブジェクトを反映し、PictureBoxを再表示する

                    BlnRet_OK = True            ' 正常

                End Using
            End If

        Catch ex As Exception
            'デバッグ用
        End Try

        Return BlnRet_OK

    End Function   ' PrintCircleFillBmp

    ' PrintCircleFill ------------------------------------------------------------------------------ /OPTION
    '　機能　: 円を出力（塗り潰し）
    '　引数　: SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_CircleWidth - (In)     円の幅
    '　　　　　SngVal_CircleHeight- (In)     円の高さ
    '　　　　　Val_Color1         - (In)     開始色
    '　　　　　Val_Color2         - (In)     終了色
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintCircleFill(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                    ByVal SngVal_CircleWidth As Single, ByVal SngVal_CircleHeight As Single, _
                                    ByVal Val_Color1 As Color, ByVal Val_Color2 As Color) As Boolean

        Return PrintCircleFillBmp(SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight, Val_Color1, Val_Color2, Nothing)

    End Function   ' PrintCircleFill

    ' PrintCircleFillBmp --------------------------------------------------------------------------- /OPTION
    '　機能　: 円を出力（塗り潰し）
    '　引数　: SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_CircleWidth - (In)     円の幅
    '　　　　　SngVal_CircleHeight- (In)     円の高さ
    '　　　　　Val_Color1         - (In)     開始色
    '　　　　　Val_Color2         - (In)     終了色
    '　　　　　Ref_Bmp            - (Out)    出力イメージ
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintCircleFillBmp(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                       ByVal SngVal_CircleWidth As Single, ByVal SngVal_CircleHeight As Single, _
                                       ByVal Val_Color1 As Color, ByVal Val_Color2 As Color, ByRef Ref_Bmp As Bitmap) As Boolean

        Dim BlnRet_OK As Boolean = False                                   'メソッド戻り値
        Dim Grh As Graphics = Nothing                                      'グラフィックオブジェクト

        Try
            Call SetGraphics(Grh, Ref_Bmp)                                             ' グラフィックオブジェクト設定

            If (Grh IsNot Nothing) Then
                ' The gradient runs diagonally across the bounding box. CInt rounds half to even,
                ' so 10.5 gives 10 and 11.5 gives 12.
                Using LgbBrush As New LinearGradientBrush(New Point(CInt(SngVal_X), CInt(SngVal_Y)), New Point(CInt(SngVal_X + SngVal_CircleWidth), _
                                                                  CInt(SngVal_Y + SngVal_CircleHeight)), Val_Color1, Val_Color2)     ' 塗り潰し属性に LinearGradientBrush を指定

                    Grh.ResetTransform()        ' トランスフォーム初期化

                    ' With Normal the fill uses LgbBrush and the two colours passed in; the
                    ' gradation styles take the class brush. A style outside the three cases draws
                    ' nothing but still returns True.
                    Select Case (IntCls_BackgroundStyle(0))                       ' 背景スタイル
                        Case NSDBackgroundStyle.Normal                    'ノーマル
                            Grh.FillEllipse(LgbBrush, SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight)

                        Case NSDBackgroundStyle.Gradation                 'グラデーション
                            ' The right and bottom edges go in the size slots, so X=10 and
                            ' CircleWidth=50 pass 60 to SetGradationBrush.
                            Dim Rct_Gradation As RectangleF = New RectangleF(SngVal_X, SngVal_Y, SngVal_X + SngVal_CircleWidth, SngVal_Y + SngVal_CircleHeight)
                            Call SetGradationBrush(NSDBorderKind.Origin, Rct_Gradation)         ' グラデーションブラシ設定

                            ' 塗り潰し作図
                            Grh.FillEllipse(Cls_LinearGB(0), SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight)

                        Case NSDBackgroundStyle.Gradation_SelectArea      'グラデーション(エリア指定)
                            ' The area brush is positioned from the configured points only, so
                            ' moving the circle does not move the gradient.
                            Dim Rct_Gradation As RectangleF = New RectangleF( _
                                                                    SngCls_GradationAreaX(0, 0), SngCls_GradationAreaY(0, 0), _
                                                                    SngCls_GradationAreaX(1, 0), SngCls_GradationAreaY(1, 0))
                            Call SetSelectAreaGradationBrush(NSDBorderKind.Origin, Rct_Gradation)     ' グラデーションブラシ設定

                            ' 塗り潰し作図
                            Grh.FillEllipse(Cls_SelectLinearGB(0), SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight)

                    End Select

                    Call RefreshPicBox()        ' Graphicsオブジェクトを反映し、PictureBoxを再表示する

                    BlnRet_OK = True            ' 正常

                End Using
            End If

        Catch ex As Exception
            'デバッグ用
        End Try

        Return BlnRet_OK

    End Function   ' PrintCircleFillBmp

    ' PrintCircleFill ------------------------------------------------------------------------------ /OPTION
    '　機能　: 円を出力（塗り潰し）
    '　引数　: SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_CircleWidth - (In)     円の幅
    '　　　　　SngVal_CircleHeight- (In)     円の高さ
    '　　　　　Val_Hatch          - (In)     塗り潰しスタイル
    '　　　　　Val_Color1         - (In)     開始色
    '　　　　　Val_Color2         - (In)     終了色
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintCircleFill(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                    ByVal SngVal_CircleWidth As Single, ByVal SngVal_CircleHeight As Single, ByVal Val_Hatch As HatchStyle, _
                                    ByVal Val_Color1 As Color, ByVal Val_Color2 As Color) As Boolean

        Return PrintCircleFillBmp(SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight, Val_Hatch, Val_Color1, Val_Color2, Nothing)

    End Function   ' PrintCircleFill

    ' PrintCircleFillBmp --------------------------------------------------------------------------- /OPTION
    '　機能　: 円を出力（塗り潰し）
    '　引数　: SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_CircleWidth - (In)     円の幅
    '　　　　　SngVal_CircleHeight- (In)     円の高さ
    '　　　　　Val_Hatch          - (In)     塗り潰しスタイル
    '　　　　　Val_Color1         - (In)     開始色
    '　　　　　Val_Color2         - (In)     終了色
    '　　　　　Ref_Bmp            - (Out)    出力イメージ
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintCircleFillBmp(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                       ByVal SngVal_CircleWidth As Single, ByVal SngVal_CircleHeight As Single, ByVal Val_Hatch As HatchStyle, _
                                       ByVal Val_Color1 As Color, ByVal Val_Color2 As Color, ByRef Ref_Bmp As Bitmap) As Boolean

        Dim BlnRet_OK As Boolean = False                                   'メソッド戻り値
        Dim Grh As Graphics = Nothing                                      'グラフィックオブジェクト

        Try
            Call SetGraphics(Grh, Ref_Bmp)                                           ' グラフィックオブジェクト設定

            If (Grh IsNot Nothing) Then
                ' Val_Color1 is the hatch line colour and Val_Color2 the colour between the lines.
                ' The background style is not consulted here.
                Using hbrush As New HatchBrush(Val_Hatch, Val_Color1, Val_Color2)    ' 塗り潰し属性にハッチを指定

                    Grh.ResetTransform()        ' トランスフォーム初期化

                    Grh.FillEllipse(hbrush, SngVal_X, SngVal_Y, SngVal_CircleWidth, SngVal_CircleHeight)      ' 作図

                    Call RefreshPicBox()        ' Graphicsオブジェクトを反映し、PictureBoxを再表示する

                    BlnRet_OK = True            ' 正常

                End Using
            End If

        Catch ex As Exception
            'デバッグ用
        End Try

        Return BlnRet_OK

    End Function   ' PrintCircleFillBmp

#End Region

#Region "円弧出力"
    ' PrintArc -------------------------------------------------------------------------------------
    '　機能　: 円弧を出力
    '　引数　: SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_ArcWidth    - (In)     円弧の幅
    '　　　　　SngVal_ArcHeight   - (In)     円弧の高さ
    '　　　　　SngVal_StartAngle  - (In)     開始角度
    '　　　　　SngVal_SweepAngle  - (In)     描画角度
    '　　　　　Val_Color          - (In)     印刷色
    '　　　　　SngVal_LineWidth   - (In)     線幅
    '　　　　　Val_DashStyle      - (In)     線種
    '　　　　　IntVal_CapStyle    - (In)     矢印スタイル
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintArc(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                             ByVal SngVal_ArcWidth As Single, ByVal SngVal_ArcHeight As Single, _
                             ByVal SngVal_StartAngle As Single, ByVal SngVal_SweepAngle As Single, ByVal Val_Color As Color, _
                             Optional ByVal SngVal_LineWidth As Single = 1.0F, Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                             Optional ByVal IntVal_CapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean

        ' Forwards with Nothing for Ref_Bmp; the cap style is passed through unchanged.
        Return PrintArcBmp(SngVal_X, SngVal_Y, SngVal_ArcWidth, SngVal_ArcHeight, SngVal_StartAngle, SngVal_SweepAngle, Val_Color, Nothing, _
                           SngVal_LineWidth, Val_DashStyle, IntVal_CapStyle)

    End Function   ' PrintArc

    ' PrintArcBmp ----------------------------------------------------------------------------------
    '　機能　: 円弧を出力
    '　引数　: SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_ArcWidth    - (In)     円弧の幅
    '　　　　　SngVal_ArcHeight   - (In)     円弧の高さ
    '　　　　　SngVal_StartAngle  - (In)     開始角度
    '　　　　　SngVal_SweepAngle  - (In)     描画角度
    '　　　　　Val_Color          - (In)     印刷色
    '　　　　　Ref_Bmp            - (Out)    出力イメージ
    '　　　　　SngVal_LineWidth   - (In)     線幅
    '　　　　　Val_DashStyle      - (In)     線種
    '　　　　　IntVal_CapStyle    - (In)     矢印スタイル
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintArcBmp(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                                ByVal SngVal_ArcWidth As Single, ByVal SngVal_ArcHeight As Single, _
                                ByVal SngVal_StartAngle As Single, ByVal SngVal_SweepAngle As Single, ByVal Val_Color As Color, ByRef Ref_Bmp As Bitmap, _
                                Optional ByVal SngVal_LineWidth As Single = 1.0F, Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                                Optional ByVal IntVal_CapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean

        Dim BlnRet_OK As Boolean = False                                   'メソッド戻り値
        Dim Grh As Graphics = Nothing                                      'グラフィックオブジェクト

        Try
            Call SetGraphics(Grh, Ref_Bmp)                                 ' グラフィックオブジェクト設定

            If (Grh IsNot Nothing) Then
                Dim objPen As Pen = Nothing                                ' ペンオブジェクト

                Try
                    Dim SngPenWidth As Single = GetPenLineWith(Grh, SngVal_LineWidth)     ' 線幅取得

                    ' A style outside the three cases leaves objPen as Nothing when the cap and
                    ' dash steps run, and the method ends with False.
                    Select Case (IntCls_BackgroundStyle(0))                ' 背景スタイル
                        Case NSDBackgroundStyle.Normal                    'ノーマル
                            objPen = New Pen(Val_Color, SngPenWidth)

                        Case NSDBackgroundStyle.Gradation                 'グラデーション
                            ' The right and bottom edges go in the size slots, so X=10 and
                            ' ArcWidth=50 pass 60 to SetGradationBrush.
                            Dim Rct_Gradation As RectangleF = New RectangleF(SngVal_X, SngVal_Y, SngVal_X + SngVal_ArcWidth, SngVal_Y + SngVal_ArcHeight)
                            Call SetGradationBrush(NSDBorderKind.Origin, Rct_Gradation)         ' グラデーションブラシ設定

                            objPen = New Pen(Cls_LinearGB(0), SngPenWidth)

                        Case NSDBackgroundStyle.Gradation_SelectArea      'グラデーション(エリア指定)
                            ' The area brush is positioned from the configured points only, so the
                            ' arc shows the part of the gradient it crosses.
                            Dim Rct_Gradation As RectangleF = New RectangleF( _
                                                                    SngCls_GradationAreaX(0, 0), SngCls_GradationAreaY(0, 0), _
                                                                    SngCls_GradationAreaX(1, 0), SngCls_GradationAreaY(1, 0))
                            Call SetSelectAreaGradationBrush(NSDBorderKind.Origin, Rct_Gradation)     ' グラデーションブラシ設定

                            objPen = New Pen(Cls_SelectLinearGB(0), SngPenWidth)

                    End Select

                    ' Caps are set on the pen, so they attach to the start and end points of the
                    ' arc.
                    Call SetArrowCapStyle(objPen, IntVal_CapStyle)     ' 矢印スタイル設定

                    objPen.DashStyle = Val_DashStyle    ' 線種

                    Grh.ResetTransform()        ' トランスフォーム初期化

                    ' Angles are in degrees, clockwise from the positive X axis because Y grows
                    ' downwards. StartAngle 0 with SweepAngle 90 draws from the rightmost point to
                    ' the bottom point. A negative sweep runs counter-clockwise.
                    Grh.DrawArc(objPen, SngVal_X, SngVal_Y, SngVal_ArcWidth, SngVal_ArcHeight, SngVal_StartAngle, SngVal_SweepAngle)     ' 作図

                    Call RefreshPicBox()        ' Graphicsオブジェクトを反映し、PictureBoxを再表示する

                    BlnRet_OK = True            ' 正常

                Catch ex As Exception
                    'デバッグ用
                Finally
                    ' Only the pen is disposed. The class gradient brushes stay with the class.
                    If (objPen IsNot Nothing) Then
                        objPen.Dispose()        ' ペンオブジェクト開放
                        objPen = Nothing
                    End If

                End Try
            End If

        Catch ex As Exception
            'デバッグ用
        End Try

        Return BlnRet_OK

    End Function   ' PrintArcBmp

#End Region

#Region "扇形出力"
    ' PrintPie -------------------------------------------------------------------------------------
    '　機能　: 扇形を出力
    '　引数　: SngVal_X           - (In)     印刷領域 X座標
    '　　　　　SngVal_Y           - (In)     印刷領域 Y座標
    '　　　　　SngVal_ArcWidth    - (In)     扇形の幅
    '　　　　　SngVal_ArcHeight   - (In)     扇形の高さ
    '　　　　　SngVal_StartAngle  - (In)     開始角度
    '　　　　　SngVal_SweepAngle  - (In)     描画角度
    '　　　　　Val_Color          - (In)     印刷色
    '　　　　　SngVal_LineWidth   - (In)     線幅
    '　　　　　Val_DashStyle      - (In)     線種
    '　戻り値: 成否 (True:成功, False:失敗)
    ' ----------------------------------------------------------------------------------------------
    Public Function PrintPie(ByVal SngVal_X As Single, ByVal SngVal_Y As Single, _
                             ByVal SngVal_ArcWidth As Single, ByVal SngVal_ArcHeight As Single, _
                             ByVal SngVal_StartAngle As Single, ByVal SngVal_SweepAngle As Single, ByVal Val_Color As Color, _
                             Optional ByVal SngVal_LineWidth As Single = 1.0F, Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid) As Boolean

        ' Forwards with Nothing for Ref_Bmp. Unlike PrintArc, no cap style is taken.
        Return PrintPieBmp(SngVal_X, SngVal_Y, SngVal_ArcWidth, SngVal_ArcHeight, SngVal_StartAngle, SngVal_SweepAngle, Val_Color, Nothing, _
                           SngVal_LineWidth, Val_DashStyle)

    End Function   ' PrintPie

#End Region

End Class
