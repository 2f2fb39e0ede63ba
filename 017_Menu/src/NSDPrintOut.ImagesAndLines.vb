' Holds the image, picture-file and line drawing operations of NSDPrintOut. The image and line
' drawing methods get their Graphics from SetGraphics, which works from the print-page event
' object e and a bitmap reference, and they catch exceptions and report them as a False result
' instead of raising. The line, polyline and Bézier methods build a Pen whose source is chosen by
' the shared IntCls_BackgroundStyle(0) setting: a plain color, or the gradient brushes held in
' Cls_LinearGB and Cls_SelectLinearGB. They then apply the arrow cap style and dash style, reset
' the transform, draw and call RefreshPicBox. LoadPicture and SavePicture move images between
' files and the class's PictureBox and its Cls_PicBmp bitmap, which must be set up beforehand. The
' arrow cap setters store AdjustableArrowCap objects in the start and end cap fields.
Option Explicit On
Option Strict On

Imports System.Drawing.Printing                     'PrintPageEventArgs
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class NSDPrintOut
    Implements IDisposable

    '--------------------------------------------------------------------------
    'Picture
    '--------------------------------------------------------------------------

    '--------------------------------------------------------------------------
    'グラデーション
    '--------------------------------------------------------------------------

    '--------------------------------------------------------------------------
    'カスタム線端
    '--------------------------------------------------------------------------

    '=========================================================================
    '機能：画像の描画(矩形範囲指定 描画先指定)
    '
    '引数：e                -I   PrintPageEventArgs｜印刷時のイベントオブジェクト
    '                                                nothingの時、描画先がBitmap
    '      ClsRef_Image      -I/O Imageオブジェクト
    '      StrcVal_DestinationRect -I   Rectangle｜描画先の範囲
    '      StrcVal_SourceRect      -I   Rectangle｜描画元の範囲
    '      Ref_Bmp           -O   Bitmap｜描画先がBitmapの時の描画元
    '      SngVal_Rotate     -I   Single｜回転角度 (省略時0度)
    '
    '戻り値：True-成功, False-失敗
    '
    '備考：回転と拡大縮小する場合は、描画先の範囲(StrcVal_DestinationRect)を
    '      指定する事で、画像が指定の範囲で拡大縮小され描画される
    '      例 rotate(90度)を指定し、Destinationに100x20を指定すれば
    '         90度に回転され、縦100 横20の画像になる
    '      拡大率（StrcVal_DestinationRectの大きさ / StrcVal_SourceRectの大きさ）
    '      上記によりrotateの後の拡大縮小を行っているため、回転後に縦横が逆に
    '      なった場合、回転後での指定となるため見た目は逆になる
    '      例 上記例の場合 DestinationはXとYの大きさが逆の指定にしなけらば
    '      ならない
    '      尚、今回の仕様では回転軸中心は図形の左上。まわすと左に移動する。
    Public Function PrintDrawImage( _
     ByRef e As PrintPageEventArgs, ByRef ClsRef_Image As Image, _
     ByVal StrcVal_DestinationRect As Rectangle, ByVal StrcVal_SourceRect As Rectangle, ByRef Ref_Bmp As Bitmap, _
     Optional ByVal SngVal_Rotate As Single = 0) As Boolean

        ' Draws the source area of the image scaled into the destination rectangle, optionally rotated.
        ' Zero or negative sizes fall back: the source takes the clip bounds and the
        ' destination takes the source size. Returns False when SetGraphics gives no Graphics
        ' or when drawing throws.
        Dim Booln_ReturnVal As Boolean                                      '関数の戻り値
        ' Filled in by SetGraphics. Whether this method disposes it depends on e, as the Finally
        ' block shows.
        Dim Graphics_Print As Graphics                                      '描画オブジェクト

        ' These are the working rectangles after the zero-or-negative fallback. They are handed to
        ' DrawImage, so a caller's 0 width never reaches GDI+ as a 0-sized area.
        Dim StrcLoc_SourceRect As Rectangle                                 '修正後定類用構造体
        Dim StrcLoc_DestinationRect As Rectangle                            '修正後定類用構造体

        ' The result stays False unless the DrawImage call below returns normally.
        Booln_ReturnVal = False
        ' Starting at Nothing lets the Finally block test the variable safely, even when
        ' SetGraphics throws before assigning anything.
        Graphics_Print = Nothing
        '-----------------------------------------------
        'エラー処理設定
        '-----------------------------------------------
        Try

            ' Graphics_Print is tested right after this call. If it is still Nothing, all drawing
            ' is skipped and the method returns False without an exception.
            Call SetGraphics(Graphics_Print, Ref_Bmp, e)
            ' The rest of the block runs only when a Graphics exists. Because of that, ClipBounds
            ' can be read below without a null check.
            If Not Graphics_Print Is Nothing Then
                'データ設定
                StrcLoc_SourceRect.X = StrcVal_SourceRect.X                         'X座標設定
                ' X and Y are copied unchanged, negative values included. Only the sizes get a
                ' fallback.
                StrcLoc_SourceRect.Y = StrcVal_SourceRect.Y                         'Y座標設定
                StrcLoc_SourceRect.Width = StrcVal_SourceRect.Width                 '矩形の幅
                If StrcLoc_SourceRect.Width <= 0 Then                   '0以下の時
                    ' ClipBounds is a RectangleF, and CInt rounds halves to the even integer. A
                    ' clip width of 826.5 gives a source width of 826, and 827.5 gives 828. The
                    ' value is then read as image pixels because of GraphicsUnit.Pixel below.
                    StrcLoc_SourceRect.Width = CInt(Graphics_Print.ClipBounds.Width) '矩形の幅を最大幅に設定
                End If
                StrcLoc_SourceRect.Height = StrcVal_SourceRect.Height               '矩形の高さ
                If StrcLoc_SourceRect.Height <= 0 Then                  '0以下の時
                    ' Same fallback for the height. A caller-supplied height of 0 or less takes
                    ' the rounded clip height.
                    StrcLoc_SourceRect.Height = CInt(Graphics_Print.ClipBounds.Height) '矩形の高さを最大高さに設定
                End If

                StrcLoc_DestinationRect.X = StrcVal_DestinationRect.X                         'X座標設定
                StrcLoc_DestinationRect.Y = StrcVal_DestinationRect.Y                         'Y座標設定
                StrcLoc_DestinationRect.Width = StrcVal_DestinationRect.Width                 '矩形の幅
                If StrcLoc_DestinationRect.Width <= 0 Then                   '0以下の時
                    ' The fallback uses the already-corrected source width. So if both widths are
                    ' 0 with a clip width of 800, both become 800 and the horizontal scale is 1.
                    ' With source 100 and destination 0, the destination becomes 100, again scale
                    ' 1.
                    StrcLoc_DestinationRect.Width = StrcLoc_SourceRect.Width    '元画像の矩形の幅を設定
                End If
                StrcLoc_DestinationRect.Height = StrcVal_DestinationRect.Height               '矩形の高さ
                ' With source height 50 and destination height 100, the image is drawn at twice
                ' its source height. That is because DrawImage maps the whole source rectangle
                ' onto the whole destination rectangle.
                If StrcLoc_DestinationRect.Height <= 0 Then                  '0以下の時
                    StrcLoc_DestinationRect.Height = StrcLoc_SourceRect.Height '元画像の矩形の高さを設定
                End If

                ' ResetTransform clears any transform on this Graphics, not only rotation. Each
                ' call therefore starts from the identity matrix. Without it, two calls with 30
                ' degrees on a shared Graphics would leave the second image at 60.
                Graphics_Print.ResetTransform()                                     '回転をリセット
                ' A rotation of 0 skips RotateTransform. RotateTransform turns about the Graphics
                ' origin (0,0) in y-down coordinates, so the destination position turns as well.
                ' With 90 degrees, a destination corner at (100,0) lands at (0,100).
                If SngVal_Rotate <> 0 Then
                    Graphics_Print.RotateTransform(SngVal_Rotate)                   '回転指定の時、角度を指定
                End If
                'Bmp作成
                Graphics_Print.DrawImage(ClsRef_Image, StrcLoc_DestinationRect, StrcLoc_SourceRect, GraphicsUnit.Pixel)
                ' Reached only when DrawImage returns normally. An invalid image or rectangle
                ' makes DrawImage throw, and the empty Catch leaves the result False.
                Booln_ReturnVal = True
            End If

        Catch ex As Exception
        Finally
            ' With no print event the Graphics comes from the bitmap path and is disposed here.
            ' With e present, the reference is only cleared and the object is not disposed.
            If e Is Nothing Then
                If Not Graphics_Print Is Nothing Then
                    Graphics_Print.Dispose()
                    Graphics_Print = Nothing
                End If
            Else
                ' Only the local reference is dropped here. No Dispose call is made on the
                ' print-page path.
                Graphics_Print = Nothing                                        '描画オブジェクトをクリア
            End If
        End Try

        ' True only when a Graphics was obtained and DrawImage completed. A missing Graphics and a
        ' thrown exception both come back as False.
        PrintDrawImage = Booln_ReturnVal
    End Function

    '=========================================================================
    '機能：画像の描画(矩形範囲指定)
    '
    '引数：e                -I   PrintPageEventArgs｜印刷時のイベントオブジェクト
    '                                                nothingの時、描画先がBitmap
    '      ClsRef_Image      -I/O Imageオブジェクト
    '      StrcVal_DestinationRect -I   Rectangle｜描画先の範囲
    '      StrcVal_SourceRect      -I   Rectangle｜描画元の範囲
    '
    '戻り値：True-成功, False-失敗
    '
    '備考：回転と拡大縮小する場合は、描画先の範囲(StrcVal_DestinationRect)を
    '      指定する事で、画像が指定の範囲で拡大縮小され描画される
    '      例 rotate(90度)を指定し、Destinationに100x20を指定すれば
    '         90度に回転され、縦100 横20の画像になる
    '      拡大率（StrcVal_DestinationRectの大きさ / StrcVal_SourceRectの大きさ）
    '      上記によりrotateの後の拡大縮小を行っているため、回転後に縦横が逆に
    '      なった場合、回転後での指定となるため見た目は逆になる
    '      例 上記例の場合 DestinationはXとYの大きさが逆の指定にしなけらば
    '      ならない
    '      尚、今回の仕様では回転軸中心は図形の左上。まわすと左に移動する。
    Public Function PrintDrawImage( _
     ByRef e As PrintPageEventArgs, ByRef ClsRef_Image As Image, _
     ByVal StrcVal_DestinationRect As RectangleF, ByVal StrcVal_SourceRect As RectangleF) As Boolean

        ' Holds the result of the delegated call, so an exception from it still returns False.
        Dim Booln_ReturnVal As Boolean                                      '関数の戻り値

        ' This overload adds nothing of its own. It forwards to the RectangleF overload with
        ' Ref_Bmp as Nothing and rotation left at its default of 0.
        Booln_ReturnVal = False
        '-----------------------------------------------
        'エラー処理設定
        '-----------------------------------------------
        Try
            '指定での描画
            Booln_ReturnVal = PrintDrawImage(e, ClsRef_Image, StrcVal_DestinationRect, StrcVal_SourceRect, Nothing)

        Catch ex As Exception
        End Try

        ' The delegated method already catches its own errors. The Catch here only guards the call
        ' itself.
        PrintDrawImage = Booln_ReturnVal
    End Function

    '=========================================================================
    '機能：画像の描画(矩形範囲指定 描画先指定)
    '
    '引数：e                -I   PrintPageEventArgs｜印刷時のイベントオブジェクト
    '                                                nothingの時、描画先がBitmap
    '      ClsRef_Image      -I/O Imageオブジェクト
    '      StrcVal_DestinationRect -I   Rectangle｜描画先の範囲
    '      StrcVal_SourceRect      -I   Rectangle｜描画元の範囲
    '      Ref_Bmp           -O   Bitmap｜描画先がBitmapの時の描画元
    '      SngVal_Rotate     -I   Single｜回転角度 (省略時0度)
    '
    '戻り値：True-成功, False-失敗
    '
    '備考：回転と拡大縮小する場合は、描画先の範囲(StrcVal_DestinationRect)を
    '      指定する事で、画像が指定の範囲で拡大縮小され描画される
    '      例 rotate(90度)を指定し、Destinationに100x20を指定すれば
    '         90度に回転され、縦100 横20の画像になる
    '      拡大率（StrcVal_DestinationRectの大きさ / StrcVal_SourceRectの大きさ）
    '      上記によりrotateの後の拡大縮小を行っているため、回転後に縦横が逆に
    '      なった場合、回転後での指定となるため見た目は逆になる
    '      例 上記例の場合 DestinationはXとYの大きさが逆の指定にしなけらば
    '      ならない
    '      尚、今回の仕様では回転軸中心は図形の左上。まわすと左に移動する。
    Public Function PrintDrawImage( _
     ByRef e As PrintPageEventArgs, ByRef ClsRef_Image As Image, _
     ByVal StrcVal_DestinationRect As RectangleF, ByVal StrcVal_SourceRect As RectangleF, ByRef Ref_Bmp As Bitmap, _
     Optional ByVal SngVal_Rotate As Single = 0) As Boolean

        Dim Booln_ReturnVal As Boolean                                      '関数の戻り値
        ' Same ownership rule as in the Rectangle overload: disposed in Finally only when e is
        ' Nothing.
        Dim Graphics_Print As Graphics                                      '描画オブジェクト

        ' Integer rectangles: the RectangleF inputs are rounded with CInt before use. Fractional
        ' pixel positions are therefore lost.
        Dim StrcLoc_SourceRect As Rectangle                                 '修正後定類用構造体
        Dim StrcLoc_DestinationRect As Rectangle                            '修正後定類用構造体

        Booln_ReturnVal = False
        ' Kept Nothing until SetGraphics assigns it, so the Finally block can test it.
        Graphics_Print = Nothing
        '-----------------------------------------------
        'エラー処理設定
        '-----------------------------------------------
        Try

            ' If this leaves Graphics_Print as Nothing, the method returns False without drawing.
            Call SetGraphics(Graphics_Print, Ref_Bmp, e)
            If Not Graphics_Print Is Nothing Then
                'データ設定
                StrcLoc_SourceRect.X = CInt(StrcVal_SourceRect.X)                  'X座標設定
                ' CInt rounds halves to even. A Y of 10.5 becomes 10 and 11.5 becomes 12, so a
                ' shift of half a pixel can move the image by one pixel or not at all.
                StrcLoc_SourceRect.Y = CInt(StrcVal_SourceRect.Y)                  'Y座標設定
                ' Rounding runs before the 0 test. A width of 0.4 rounds to 0 and takes the clip
                ' width, while 0.6 rounds to 1 and draws a one-pixel-wide source strip.
                StrcLoc_SourceRect.Width = CInt(StrcVal_SourceRect.Width)          '矩形の幅
                If StrcLoc_SourceRect.Width <= 0 Then                   '0以下の時
                    StrcLoc_SourceRect.Width = CInt(Graphics_Print.ClipBounds.Width) '矩形の幅を最大幅に設定
                End If
                ' Same rounding for the height. 0.5 rounds to 0 and falls back to the clip height,
                ' while 1.5 rounds to 2.
                StrcLoc_SourceRect.Height = CInt(StrcVal_SourceRect.Height)        '矩形の高さ
                If StrcLoc_SourceRect.Height <= 0 Then                  '0以下の時
                    StrcLoc_SourceRect.Height = CInt(Graphics_Print.ClipBounds.Height) '矩形の高さを最大高さに設定
                End If

                ' The destination position is rounded the same way as the source. For example,
                ' 99.5 gives 100 and 98.5 gives 98.
                StrcLoc_DestinationRect.X = CInt(StrcVal_DestinationRect.X)        'X座標設定
                StrcLoc_DestinationRect.Y = CInt(StrcVal_DestinationRect.Y)        'Y座標設定
                ' A destination width that rounds to 0 or less takes the already-corrected source
                ' width. The image is then drawn at scale 1 horizontally.
                StrcLoc_DestinationRect.Width = CInt(StrcVal_DestinationRect.Width)        '矩形の幅
                If StrcLoc_DestinationRect.Width <= 0 Then       '0以下の時
                    StrcLoc_DestinationRect.Width = StrcLoc_SourceRect.Width  '元画像の矩形の幅を設定
                End If
                ' A destination height of, say, 0.3 rounds to 0 and takes the source height.
                StrcLoc_DestinationRect.Height = CInt(StrcVal_DestinationRect.Height)        '矩形の高さ
                If StrcLoc_DestinationRect.Height <= 0 Then                  '0以下の時
                    StrcLoc_DestinationRect.Height = StrcLoc_SourceRect.Height '元画像の矩形の高さを設定
                End If

                ' The transform is reset first so rotations from earlier calls on the same
                ' Graphics do not add up.
                Graphics_Print.ResetTransform()                                     '回転をリセット
                ' Rotation is about the Graphics origin, not the rectangle. A nonzero angle
                ' therefore moves the destination position as well as the image.
                If SngVal_Rotate <> 0 Then
                    Graphics_Print.RotateTransform(SngVal_Rotate)                   '回転指定の時、角度を指定
                End If
                'Bmp作成
                Graphics_Print.DrawImage(ClsRef_Image, StrcLoc_DestinationRect, StrcLoc_SourceRect, GraphicsUnit.Pixel)
                ' Set only when DrawImage returned without throwing.
                Booln_ReturnVal = True
            End If

        Catch ex As Exception
        Finally
            ' As in the Rectangle overload, only the bitmap path disposes the Graphics it was
            ' given.
            If e Is Nothing Then
                If Not Graphics_Print Is Nothing Then
                    Graphics_Print.Dispose()
                    Graphics_Print = Nothing
                End If
            Else
                Graphics_Print = Nothing                                        '描画オブジェクトをクリア
            End If
        End Try

        ' False covers both a Graphics that could not be obtained and any exception while drawing.
        PrintDrawImage = Booln_ReturnVal
    End Function

    '=========================================================================
    '機能：PictureBoxにイメージをロードする
    '
    '引数：StrVal_FileName      -I   String   : ファイル名
    '      BlnVal_useIcm        -I   Boolean  : カラーマネジメント指定 (省略可 省略時True)
    '      IntVal_Stretch       -I   Integer  : LoadPictureStretch (省略可 省略時SizeNoChange)
    '      IntVal_ColorToneStyle -I   Integer : NSDColorTone (省略可 省略時Normal)
    '      Val_Ia               -I   System.Drawing.Imaging.ImageAttributes : 描画時の色変換オブジェクト (省略可)
    '
    '戻り値：True-成功, False-失敗
    '
    '機能説明：BMPデータ(*.bmp)、GIFデータ(*.gif)
    '          Exifデータを含むJPEGデータ(*.jpg)をロード出来る。
    '          また、下記画像形式でも保存されているものはロード出来る。
    '          TIFデータ(*.tif)、アイコンデータ(*.ico)
    '
    '           IntVal_Stretch
    '           SizeNoChange·········リサイズなし
    '           BitmapSizeChange·····Bitmapサイズリサイズ
    '                                  Bitmapのサイズを画像サイズに変換する
    '                                  PicBoxは変換しない
    '           BitmapAndPicBoxSizeChange··Bitmap及びPicBox.Sizeを元画像の大きさに設定(推奨)
    '           ImageSizeChange_VH_Ration··縦横の短い方にあわせて縦横比を維持
    '           ImageSizeChange_No_Ration··Bitmap最大にあわせるが元画像の
    '                                      縦横比を維持せず変換する
    Public Function LoadPicture(ByVal StrVal_FileName As String, _
                       Optional ByVal BlnVal_useIcm As Boolean = True, _
                       Optional ByVal IntVal_Stretch As LoadPictureStretch = LoadPictureStretch.SizeNoChange, _
                       Optional ByVal IntVal_ColorToneStyle As NSDColorTone = NSDColorTone.Normal, _
                       Optional ByVal Val_Ia As System.Drawing.Imaging.ImageAttributes = Nothing) As Boolean

        ' Set True only at the end of the Try block. Any exception on the way, such as a missing
        ' file or an unreadable format, leaves it False.
        Dim BlnRtn As Boolean                   'Boolean     : 関数戻り値
        ' Size of the area the loaded image is drawn into. Each resize case recomputes it from the
        ' loaded image or from Cls_PicBmp.
        Dim LngLoc_Width As Integer             'Integer     : サイズ変換後のWidth
        Dim LngLoc_Height As Integer            'Integer     : サイズ変換後のHeigth

        '----------------------------------------------------------------------
        'パラメタ初期化
        '----------------------------------------------------------------------
        '関数戻り値
        BlnRtn = False                          'False       : 失敗
        '----------------------------------------------------------------------
        'エラー処理設定
        '----------------------------------------------------------------------
        Try
            'PictureBoxにサイズ設定を行った後なら行う
            If Cls_PicBox IsNot Nothing Then
                'Bitmapを作成
                Using LoadBmp As New Bitmap(StrVal_FileName, BlnVal_useIcm)
                    ' Cls_PicBmp is read here before any drawing. If it is Nothing, this line
                    ' throws and the call returns False. In the SizeNoChange case these starting
                    ' values are not used afterwards.
                    LngLoc_Width = Cls_PicBmp.Width
                    LngLoc_Height = Cls_PicBmp.Height
                    ' A stretch value matching none of the cases draws nothing. Execution still
                    ' reaches Invalidate and returns True.
                    Select Case IntVal_Stretch
                        ' Draws onto the existing Cls_PicBmp without changing its size. Parts of
                        ' the image beyond the bitmap are cropped, and pixels outside the image
                        ' keep their earlier content.
                        Case LoadPictureStretch.SizeNoChange                'リサイズなし
                            'Graphicsオブジェクトを作成
                            Using Graphics_Print As Graphics = Graphics.FromImage(Cls_PicBmp)
                                Select Case IntVal_ColorToneStyle
                                    Case NSDColorTone.Normal                'ノーマル(通常)
                                        ' DrawImage with only a position draws at the image's
                                        ' physical size, taken from its resolution. A
                                        ' 300-pixel-wide image at 300 dpi on a 96 dpi bitmap
                                        ' covers about 96 pixels.
                                        If Val_Ia Is Nothing Then
                                            '画像を描画
                                            Graphics_Print.DrawImage(LoadBmp, 0.0F, 0.0F)
                                        Else
                                            ' With caller attributes the destination is the raw
                                            ' pixel size of the loaded image. No resolution
                                            ' scaling is applied, unlike the branch above.
                                            Dim destRect As New Rectangle(0, 0, LoadBmp.Width, LoadBmp.Height)
                                            Graphics_Print.DrawImage(LoadBmp, destRect, _
                                                                     0, 0, LoadBmp.Width, LoadBmp.Height, _
                                                                     GraphicsUnit.Pixel, Val_Ia)

                                        End If
                                    Case Else
                                        ' Any tone other than Normal is drawn with the matrix from
                                        ' GetMatrixInfo. In this branch the caller's Val_Ia is not
                                        ' used.
                                        Dim ColorMatrix_Tone As ColorMatrix = GetMatrixInfo(IntVal_ColorToneStyle)
                                        Using ImageAttr As New ImageAttributes()
                                            ImageAttr.SetColorMatrix(ColorMatrix_Tone)
                                            '画像を描画
                                            Dim hResolutionRatio As Single   'Single      :  ロードと描画先の分解能(水平) 比率
                                            Dim vResolutionRatio As Single   'Single      :  ロードと描画先の分解能(垂直) 比率
                                            'ロードと描画先の分解能(比率)を取得
                                            hResolutionRatio = Cls_PicBmp.HorizontalResolution / LoadBmp.HorizontalResolution
                                            vResolutionRatio = Cls_PicBmp.VerticalResolution / LoadBmp.VerticalResolution
                                            Dim desRect As Rectangle
                                            desRect = New Rectangle(0, 0, _
                                                                    CInt(LoadBmp.Width * hResolutionRatio), _
                                                                    CInt(LoadBmp.Height * vResolutionRatio))

                                            Graphics_Print.DrawImage(LoadBmp, desRect, _
                                                                     0, 0, LoadBmp.Width, LoadBmp.Height, _
                                                                     GraphicsUnit.Pixel, ImageAttr)
                                        End Using
                                End Select
                            End Using
                        ' Both cases first resize the target bitmap to the loaded image's pixel
                        ' size. Only the second also resizes the PictureBox afterwards.
                        Case LoadPictureStretch.BitmapSizeChange _
                         , LoadPictureStretch.BitmapAndPicBoxSizeChange      'Bitmapを画像の最大幅、高さに変換
                            '指定がPicBoxの変換ならサイズ設定
                            LngLoc_Width = LoadBmp.Width                    '幅にLoadBmp.Widthを設定
                            LngLoc_Height = LoadBmp.Height                  '高さにLoadBmp.Heightを設定
                            ' Graphics.FromImage is called only after SetPicBoxBitmap. The drawing
                            ' therefore targets whatever Cls_PicBmp holds after the resize, not a
                            ' Graphics created on the earlier bitmap.
                            Call SetPicBoxBitmap(LngLoc_Width, LngLoc_Height)
                            '----------------------------------------
                            Using Graphics_Print As Graphics = Graphics.FromImage(Cls_PicBmp)
                                Select Case IntVal_ColorToneStyle
                                    Case NSDColorTone.Normal                'ノーマル(通常)
                                        ' The image is drawn at its pixel size into a bitmap of
                                        ' that same size, so it fills the bitmap exactly, whatever
                                        ' its resolution.
                                        If Val_Ia Is Nothing Then
                                            '画像を描画
                                            Graphics_Print.DrawImage(LoadBmp, 0, 0, LngLoc_Width, LngLoc_Height)
                                        Else
                                            ' The source rectangle equals the destination here,
                                            ' because both use the loaded image's pixel size.
                                            Dim destRect As New Rectangle(0, 0, LngLoc_Width, LngLoc_Height)
                                            Graphics_Print.DrawImage(LoadBmp, destRect, _
                                                                     0, 0, LngLoc_Width, LngLoc_Height, _
                                                                     GraphicsUnit.Pixel, Val_Ia)
                                        End If
                                    Case Else
                                        Dim ColorMatrix_Tone As ColorMatrix = GetMatrixInfo(IntVal_ColorToneStyle)
                                        Using ImageAttr As New ImageAttributes()
                                            ImageAttr.SetColorMatrix(ColorMatrix_Tone)
                                            '画像を描画
                                            Graphics_Print.DrawImage(LoadBmp, _
                                                                     New Rectangle(0, 0, LngLoc_Width, LngLoc_Height), _
                                                                     0, 0, LngLoc_Width, LngLoc_Height, _
                                                                     GraphicsUnit.Pixel, ImageAttr)
                                        End Using
                                End Select
                            End Using
                            '----------------------------------------
                            'set PictureBox size
                            If IntVal_Stretch = LoadPictureStretch.BitmapAndPicBoxSizeChange Then
                                ' Only BitmapAndPicBoxSizeChange reaches this. It sizes the
                                ' control to the bitmap, so the whole image is visible without
                                ' scaling by the control.
                                Cls_PicBox.Width = Cls_PicBmp.Width
                                Cls_PicBox.Height = Cls_PicBmp.Height
                            End If

                        ' Scales the loaded image to fit inside the existing Cls_PicBmp while
                        ' keeping its aspect ratio. The image is anchored at the top-left, and the
                        ' rest of the bitmap keeps its earlier content.
                        Case LoadPictureStretch.ImageSizeChange_VH_Ration 'ロード画像のサイズに変換 縦横比を維持
                            Dim RatioV As Single
                            Dim RatioH As Single
                            'ロードと描画先の比率を取得 横縦の小さい方を選択
                            RatioH = CSng(Cls_PicBmp.Width / LoadBmp.Width)
                            ' The division of two Integers with / yields a Double in Visual Basic,
                            ' so the ratio is not truncated before CSng.
                            RatioV = CSng(Cls_PicBmp.Height / LoadBmp.Height)
                            ' The smaller ratio wins, so both sides fit. For a 400x300 bitmap and
                            ' an 800x400 image, RatioH is 0.5 and RatioV is 0.75, so 0.5 is used
                            ' for both sides.
                            If RatioH > RatioV Then     '横の変換大きい時
                                RatioH = RatioV         '縦の比率を設定
                            End If
                            ' Continuing the example, 800*0.5 gives 400 and 400*0.5 gives 200. The
                            ' image fills the bitmap's width and leaves 100 rows below it.
                            LngLoc_Width = CInt(LoadBmp.Width * RatioH)       '幅を設定
                            LngLoc_Height = CInt(LoadBmp.Height * RatioH)     '高さを設定
                            Using Graphics_Print As Graphics = Graphics.FromImage(Cls_PicBmp)
                                Select Case IntVal_ColorToneStyle
                                    Case NSDColorTone.Normal                'ノーマル(通常)
                                        If Val_Ia Is Nothing Then
                                            '画像を描画
                                            Graphics_Print.DrawImage(LoadBmp, 0, 0, LngLoc_Width, LngLoc_Height)
                                        Else
                                            ' The whole loaded image is the source, and only the
                                            ' destination is scaled. The color attributes then
                                            ' apply to the resampled result.
                                            Dim destRect As New Rectangle(0, 0, LngLoc_Width, LngLoc_Height)
                                            Graphics_Print.DrawImage(LoadBmp, destRect, _
                                                                     0, 0, LoadBmp.Width, LoadBmp.Height, _
                                                                     GraphicsUnit.Pixel, Val_Ia)
                                        End If
                                    Case Else
                                        Dim ColorMatrix_Tone As ColorMatrix = GetMatrixInfo(IntVal_ColorToneStyle)
                                        Using ImageAttr As New ImageAttributes()
                                            ImageAttr.SetColorMatrix(ColorMatrix_Tone)
                                            '画像を描画
                                            Graphics_Print.DrawImage(LoadBmp, _
                                                                     New Rectangle(0, 0, LngLoc_Width, LngLoc_Height), _
                                                                     0, 0, LoadBmp.Width, LoadBmp.Height, _
                                                                     GraphicsUnit.Pixel, ImageAttr)
                                        End Using
                                End Select
                            End Using
                            '----------------------------------------

                        Case LoadPictureStretch.ImageSizeChange_No_Ration      'ロード画像のサイズに変換
                            ' Double ratios for the stretch case. Here each axis is scaled on its
                            ' own and the aspect ratio is not kept.
                            Dim RatioV As Double
                            Dim RatioH As Double
                            'ロードと描画先の比率を取得
                            RatioH = Cls_PicBmp.Width / LoadBmp.Width
                            RatioV = Cls_PicBmp.Height / LoadBmp.Height
                            ' Multiplying back by the ratio gives the bitmap's own size, up to
                            ' rounding. A 400x300 bitmap with an 800x400 image yields 400x300, so
                            ' the image is stretched to fill it.
                            LngLoc_Width = CInt(LoadBmp.Width * RatioH)         '幅を設定
                            LngLoc_Height = CInt(LoadBmp.Height * RatioV)       '高さを設定
                            Using Graphics_Print As Graphics = Graphics.FromImage(Cls_PicBmp)
                                Select Case IntVal_ColorToneStyle
                                    Case NSDColorTone.Normal                'ノーマル(通常)
                                        If Val_Ia Is Nothing Then
                                            '画像を描画
                                            Graphics_Print.DrawImage(LoadBmp, 0, 0, LngLoc_Width, LngLoc_Height)
                                        Else
                                            Dim destRect As New Rectangle(0, 0, LngLoc_Width, LngLoc_Height)
                                            Graphics_Print.DrawImage(LoadBmp, destRect, _
                                                                     0, 0, LoadBmp.Width, LoadBmp.Height, _
                                                                     GraphicsUnit.Pixel, Val_Ia)
                                        End If
                                    Case Else
                                        Dim ColorMatrix_Tone As ColorMatrix = GetMatrixInfo(IntVal_ColorToneStyle)
                                        Using ImageAttr As New ImageAttributes()
                                            ImageAttr.SetColorMatrix(ColorMatrix_Tone)
                                            '画像を描画
                                            Graphics_Print.DrawImage(LoadBmp, _
                                                                     New Rectangle(0, 0, LngLoc_Width, LngLoc_Height), _
                                                                     0, 0, LoadBmp.Width, LoadBmp.Height, _
                                                                     GraphicsUnit.Pixel, ImageAttr)
                                        End Using
                                End Select
                            End Using
                    End Select

                End Using

                ' Runs after the loaded bitmap has been disposed at End Using, which also releases
                ' the source file. It asks the PictureBox to repaint with the new contents.
                Cls_PicBox.Invalidate()
                BlnRtn = True                                                   'PictureBoxのイメージセット成功
            End If

        Catch ex As Exception                                               'catch
        End Try

        ' False when Cls_PicBox is Nothing or when any step threw. True does not mean an image was
        ' drawn, because an unmatched stretch value also reaches True.
        LoadPicture = BlnRtn
    End Function

    '=========================================================================
    '機能：PictureBox上に指定されたファイル名でイメージを保存する
    '
    '引数：StrVal_FileName      -I   String   : ファイル名
    '
    '戻り値：True-成功, False-失敗
    '
    '機能説明：BMPデータ(*.bmp)、GIFデータ(*.gif)
    '          Exifデータを含むJPEGデータ(*.jpg)などに保存出来る。
    '          Exifデータを含まないjpegデータは保存されない。
    '          また、下記画像形式でも保存出来る。
    '          TIFデータ(*.tif)、アイコンデータ(*.ico)
    '
    Public Function SavePicture(ByVal StrVal_FileName As String) As Boolean

        ' Becomes True only after Save returns without throwing.
        Dim BlnRtn As Boolean                   'Boolean     : 関数戻り値

        BlnRtn = False
        Try
            ' This saves the control's Image, which is whatever was assigned to the PictureBox
            ' and not necessarily Cls_PicBmp. Image.Save with no format argument does not take
            ' the format from the file name extension, so the format is chosen here from the
            ' extension for bmp, jpg, gif and tif names.
            If (Cls_PicBox IsNot Nothing) AndAlso (Cls_PicBox.Image IsNot Nothing) Then
                'PictureBoxにイメージがある時のみ行う
                Select Case System.IO.Path.GetExtension(StrVal_FileName).ToLowerInvariant()
                    ' GetExtension returns an empty string for a name without an extension, and
                    ' ToLowerInvariant lets ".BMP" and ".Jpg" match these cases.
                    Case ".bmp"
                        Cls_PicBox.Image.Save(StrVal_FileName, ImageFormat.Bmp)
                    Case ".jpg", ".jpeg"
                        Cls_PicBox.Image.Save(StrVal_FileName, ImageFormat.Jpeg)
                    Case ".gif"
                        Cls_PicBox.Image.Save(StrVal_FileName, ImageFormat.Gif)
                    Case ".tif", ".tiff"
                        Cls_PicBox.Image.Save(StrVal_FileName, ImageFormat.Tiff)
                    ' Any other extension, including none, uses the one-argument Save described
                    ' above.
                    Case Else
                        Cls_PicBox.Image.Save(StrVal_FileName)
                End Select
                ' Reached only when the control has an Image and Save did not throw. With no Image
                ' the call returns False without touching the file.
                BlnRtn = True                                                   'PictureBoxのイメージ保存成功
            End If

        Catch ex As Exception
        End Try

        ' False covers a missing PictureBox, a missing Image and any exception from Save, such as
        ' an invalid path.
        SavePicture = BlnRtn
    End Function

    '=========================================================================
    '機能：半円形の矢印をカスタマイズした罫線に設定(Startに設定)
    '
    '引数： SngVal_WidthAndHeight -I   Single : 幅および高さの両方(倍数)
    '戻り値：True-成功, False-失敗
    '
    '備考： ビットマップに対する図形は指定せずLine,Polygonの指定を行っても
    '       セットはされない。
    '       指定に当たって、実際に作成されるサイズは、LineWith*SngVal_Width,
    '       LineWith*SngVal_HeightとなりLineWithは自動取得する為、ビットマップの
    '       Private Sub(Cls_StartAdjustableArrowCap_SetProprty)以外の場合は常に
    '       BitMapの状態(Graphics)では1となる。
    '       白くぬりつぶして描画する為、背景が白の場合、見えない
    Public Function SetStartArrowCap(ByVal SngVal_WidthAndHeight As Single) As Boolean

        ' One value serves as both width and height, and the cap is filled. The first argument,
        ' True, selects the start cap field.
        Return SetArrowCap(True, SngVal_WidthAndHeight, SngVal_WidthAndHeight, True)

    End Function

    '=========================================================================
    '機能：半円形の矢印をカスタマイズした罫線に設定(Startに設定)
    '
    '引数：SngVal_Width         -I   Single   : 幅
    '      SngVal_Height        -I   Single   : 高さ
    '
    '戻り値：True-成功, False-失敗
    '
    '備考： ビットマップに対する図形は指定せずLine,Polygonの指定を行っても
    '       セットはされない。
    '       指定に当たって、実際に作成されるサイズは、LineWith*SngVal_Width,
    '       LineWith*SngVal_HeightとなりLineWithは自動取得する為、ビットマップの
    '       Private Sub(Cls_StartAdjustableArrowCap_SetProprty)以外の場合は常に
    '       BitMapの状態(Graphics)では1となる。
    '       塗り潰しは、背景指定が反映される
    Public Function SetStartArrowCap(ByVal SngVal_Width As Single, ByVal SngVal_Height As Single) As Boolean

        ' Same as the three-argument start overload with filling fixed at True.
        Return SetArrowCap(True, SngVal_Width, SngVal_Height, True)

    End Function

    '=========================================================================
    '機能：半円形の矢印をカスタマイズした罫線に設定(Startに設定)
    '
    '引数：SngVal_Width         -I   Single   : 幅
    '      SngVal_Height        -I   Single   : 高さ
    '      BlnVal_isFilled      -I   Boolean  : 塗りつぶすか
    '                                             True-塗りつぶし
    '                                             False-線のみ
    '戻り値：True-成功, False-失敗
    '
    '備考： ビットマップに対する図形は指定せずLine,Polygonの指定を行っても
    '       セットはされない。
    '       指定に当たって、実際に作成されるサイズは、LineWith*SngVal_Width,
    '       LineWith*SngVal_HeightとなりLineWithは自動取得する為、ビットマップの
    '       Private Sub(Cls_StartAdjustableArrowCap_SetProprty)以外の場合は常に
    '       BitMapの状態(Graphics)では1となる。
    '       BlnVal_isFilled Trueでも白くぬりつぶして描画する為、背景が白の場合、見えない
    Public Function SetStartArrowCap(ByVal SngVal_Width As Single, _
     ByVal SngVal_Height As Single, _
     ByVal BlnVal_isFilled As Boolean) As Boolean

        ' Start cap with the caller's fill choice, passed straight through.
        Return SetArrowCap(True, SngVal_Width, SngVal_Height, BlnVal_isFilled)

    End Function

    '=========================================================================
    '機能：半円形の矢印をカスタマイズした罫線に設定(Endに設定)
    '
    '引数： SngVal_WidthAndHeight -I   Single : 幅および高さの両方(倍数)
    '
    '戻り値：True-成功, False-失敗
    '
    '備考： ビットマップに対する図形は指定せずLine,Polygonの指定を行っても
    '       セットはされない。
    '       指定に当たって、実際に作成されるサイズは、LineWith*SngVal_Width,
    '       LineWith*SngVal_HeightとなりLineWithは自動取得する為、ビットマップの
    '       Private Sub(Cls_StartAdjustableArrowCap_SetProprty)以外の場合は常に
    '       BitMapの状態(Graphics)では1となる。
    '       白くぬりつぶして描画する為、背景が白の場合、見えない
    Public Function SetEndArrowCap(ByVal SngVal_WidthAndHeight As Single) As Boolean

        ' End cap counterpart of the one-value start overload: width and height equal, filled.
        Return SetArrowCap(False, SngVal_WidthAndHeight, SngVal_WidthAndHeight, True)

    End Function

    '=========================================================================
    '機能：半円形の矢印をカスタマイズした罫線に設定(Endに設定)
    '
    '引数：SngVal_Width         -I   Single   : 幅
    '      SngVal_Height        -I   Single   : 高さ
    '
    '戻り値：True-成功, False-失敗
    '
    '備考： ビットマップに対する図形は指定せずLine,Polygonの指定を行っても
    '       セットはされない。
    '       指定に当たって、実際に作成されるサイズは、LineWith*SngVal_Width,
    '       LineWith*SngVal_HeightとなりLineWithは自動取得する為、ビットマップの
    '       Private Sub(Cls_StartAdjustableArrowCap_SetProprty)以外の場合は常に
    '       BitMapの状態(Graphics)では1となる。
    '       塗り潰しは、背景指定が反映される
    Public Function SetEndArrowCap(ByVal SngVal_Width As Single, ByVal SngVal_Height As Single) As Boolean

        ' End cap with filling fixed at True.
        Return SetArrowCap(False, SngVal_Width, SngVal_Height, True)

    End Function

    '=========================================================================
    '機能：半円形の矢印をカスタマイズした罫線に設定(Endに設定)
    '
    '引数：SngVal_Width         -I   Single   : 幅
    '      SngVal_Height        -I   Single   : 高さ
    '      BlnVal_isFilled      -I   Boolean  : 塗りつぶすか
    '                                             True-塗りつぶし
    '                                             False-線のみ
    '戻り値：True-成功, False-失敗
    '
    '備考： ビットマップに対する図形は指定せずLine,Polygonの指定を行っても
    '       セットはされない。
    '       指定に当たって、実際に作成されるサイズは、LineWith*SngVal_Width,
    '       LineWith*SngVal_HeightとなりLineWithは自動取得する為、ビットマップの
    '       Private Sub(Cls_StartAdjustableArrowCap_SetProprty)以外の場合は常に
    '       BitMapの状態(Graphics)では1となる。
    '       BlnVal_isFilled Trueでも白くぬりつぶして描画する為、背景が白の場合、見えない
    Public Function SetEndArrowCap(ByVal SngVal_Width As Single, _
     ByVal SngVal_Height As Single, _
     ByVal BlnVal_isFilled As Boolean) As Boolean

        ' End cap with the caller's fill choice. False as the first argument selects the end cap
        ' field.
        Return SetArrowCap(False, SngVal_Width, SngVal_Height, BlnVal_isFilled)
    End Function

    '=========================================================================
    '機能：半円形の矢印をカスタマイズした罫線に設定
    '
    '引数：BlnVal_StartOrEnd   -I   boolean  : True-Start False-End
    '      SngVal_Width        -I   Single   : 幅
    '      SngVal_Height       -I   Single   : 高さ
    '      BlnVal_Filled       -I   Boolean  : True-塗りつぶし
    '                                          False-線のみ
    '備考：
    Private Function SetArrowCap(ByVal BlnVal_StartOrEnd As Boolean, _
                                 ByVal SngVal_Width As Single, _
                                 ByVal SngVal_Height As Single, _
                                 ByVal BlnVal_Filled As Boolean) As Boolean

        ' Stays False if the cap could not be created.
        Dim BlnRtn As Boolean                'Boolean     : 関数戻り値
        BlnRtn = False                       'False       : 失敗

        ' The cap for the chosen end is handed to AdjustableArrowCap_Dispose before a new one is
        ' stored. The field is therefore replaced, not accumulated.
        Try
            '既存のオブジェクトがあればメモリ解放
            Call AdjustableArrowCap_Dispose(BlnVal_StartOrEnd)
            'オブジェクト作成 引数にてStartもしくはEndの指定
            If BlnVal_StartOrEnd = True Then
                ' AdjustableArrowCap sizes are multiples of the pen width. A width of 3 and height
                ' of 2 drawn with a pen 4 units wide gives a cap 12 wide and 8 tall.
                Cls_StartAdjustableArrowCap = New AdjustableArrowCap(SngVal_Width, SngVal_Height, BlnVal_Filled)
            Else
                ' Only the end cap field is written on this path. The start cap is left as it was.
                Cls_EndAdjustableArrowCap = New AdjustableArrowCap(SngVal_Width, SngVal_Height, BlnVal_Filled)
            End If
            ' If the constructor throws, this is skipped and the field keeps whatever
            ' AdjustableArrowCap_Dispose left in it.
            BlnRtn = True                        'True        : 成功

        Catch ex As Exception
        End Try
        '備考：CustomLineCap.BaseCap プロパティなどを設定すれば、罫線の罫線
        '      端は指定された罫線の罫線端にも応じて変わる

        SetArrowCap = BlnRtn
    End Function

    '=========================================================================
    '機能：線の描画
    '
    '引数：SngVal_X1            -I   Single    : 描画開始点 X軸
    '      SngVal_Y1            -I   Single    : 描画開始点 Y軸
    '      SngVal_X2            -I   Single    : 描画終了点 X軸
    '      SngVal_Y2            -I   Single    : 描画終了点 Y軸
    '      Val_Color            -I   Color     : 線の色
    '      SngVal_LineWidth     -I   Single    : 線の幅倍率(省略可)
    '                                             デフォルトは1
    '      Val_DashStyle        -I   DashStyle : 線の種類(省略可)
    '                                             デフォルトは実線
    '      IntVal_ArrowCapStyle -I   Integer   : 図形終端形状(省略可)
    '                                             デフォルトはNoStyle
    '
    '戻り値：True-成功, False-失敗
    '
    '備考： 座標は設定されているスケールに従う。

    Public Function PrintLine(ByVal SngVal_X1 As Single, _
                              ByVal SngVal_Y1 As Single, _
                              ByVal SngVal_X2 As Single, _
                              ByVal SngVal_Y2 As Single, _
                              ByVal Val_Color As Color, _
                              Optional ByVal SngVal_LineWidth As Single = 1, _
                              Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                              Optional ByVal IntVal_ArrowCapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean
        ' Forwards with both e and Ref_Bmp as Nothing. SetGraphics is then left to choose its
        ' Graphics with no print event and no bitmap reference.
        Return PrintLineBmp(Nothing, _
                            SngVal_X1, SngVal_Y1, SngVal_X2, SngVal_Y2, Val_Color, _
                            Nothing, _
                            SngVal_LineWidth, Val_DashStyle, IntVal_ArrowCapStyle)

    End Function

    '=========================================================================
    '機能：線の描画
    '
    '引数：e                    -I/O PrintPageEventArgs | - : 印刷時のイベントオブジェクト
    '                                                       Nothing時Bitmap描画
    '      SngVal_X1            -I   Single             : 描画開始点 X軸
    '      SngVal_Y1            -I   Single             : 描画開始点 Y軸
    '      SngVal_X2            -I   Single             : 描画終了点 X軸
    '      SngVal_Y2            -I   Single             : 描画終了点 Y軸
    '      Val_Color            -I   Color              : 線の色
    '      SngVal_LineWidth     -I   Single             : 線の幅倍率(省略可)
    '                                                    デフォルトは1
    '      Val_DashStyle        -I   DashStyle          : 線の種類(省略可)
    '                                                    デフォルトは実線
    '      IntVal_ArrowCapStyle -I   Integer            : 図形終端形状(省略可)
    '                                                    デフォルトはNoStyle
    '
    '戻り値：True-成功, False-失敗
    '
    '備考：
    Public Function PrintLine(ByRef e As PrintPageEventArgs, _
                              ByVal SngVal_X1 As Single, _
                              ByVal SngVal_Y1 As Single, _
                              ByVal SngVal_X2 As Single, _
                              ByVal SngVal_Y2 As Single, _
                              ByVal Val_Color As Color, _
                     Optional ByVal SngVal_LineWidth As Single = 1, _
                     Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                     Optional ByVal IntVal_ArrowCapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean

        'Bitmap指定
        Return PrintLineBmp(e, _
                            SngVal_X1, SngVal_Y1, SngVal_X2, SngVal_Y2, Val_Color, _
                            Nothing, _
                            SngVal_LineWidth, Val_DashStyle, IntVal_ArrowCapStyle)

    End Function

    '=========================================================================
    '機能：線の描画
    '
    '引数：e                    -I   PrintPageEventArgs | - : 印刷時のイベントオブジェクト
    '                                                         未指定時Bitmap描画開始
    '      SngVal_X1            -I   Single             : 描画開始点 X軸
    '      SngVal_Y1            -I   Single             : 描画開始点 Y軸
    '      SngVal_X2            -I   Single             : 描画終了点 X軸
    '      SngVal_Y2            -I   Single             : 描画終了点 Y軸
    '      Val_Color            -I   Color              : 線の色
    '      Ref_Bmp              -O    Bmap              : Bitmap参照
    '      SngVal_LineWidth     -I   Single             : 線の幅倍率(省略可)
    '                                                    デフォルトは1
    '      Val_DashStyle        -I   DashStyle          : 線の種類(省略可)
    '                                                    デフォルトは実線
    '      IntVal_ArrowCapStyle -I   Integer            : 図形終端形状(省略可)
    '                                                    デフォルトはNoStyle
    '
    '戻り値：True-成功, False-失敗
    '
    '備考：
    Public Function PrintLineBmp(ByRef e As PrintPageEventArgs, _
                                 ByVal SngVal_X1 As Single, _
                                 ByVal SngVal_Y1 As Single, _
                                 ByVal SngVal_X2 As Single, _
                                 ByVal SngVal_Y2 As Single, _
                                 ByVal Val_Color As Color, _
                                 ByRef Ref_Bmp As Bitmap, _
                        Optional ByVal SngVal_LineWidth As Single = 1, _
                        Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                        Optional ByVal IntVal_ArrowCapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean

        ' Becomes True only after DrawLine and RefreshPicBox both return normally.
        Dim BlnRtn As Boolean                   'Boolean     : 関数戻り値
        Dim Graphics_Print As Graphics          'Graphics    : 描画オブジェクト

        BlnRtn = False                          'False       : 失敗
        Graphics_Print = Nothing                'nothing:描画オブジェクト
        Try
            ' The Graphics depends on e and Ref_Bmp. When it comes back Nothing, the method
            ' returns False without drawing.
            Call SetGraphics(Graphics_Print, Ref_Bmp, e)                          '描画オブジェクトを設定
            ' The inner Try below owns the Pen, so the Pen is disposed even when drawing throws.
            If Not Graphics_Print Is Nothing Then
                Dim PenDraw As Pen                                                 'Pen         : 描画で使うペン
                PenDraw = Nothing                                                  'nothing     : ペンオブジェクト
                Try

                    Dim SngLoc_LineWidth As Single                                 'Single      : 罫線の幅
                    ' The requested width goes through GetPenLineWith with the Graphics before
                    ' use. The Pen therefore gets the converted width, not the raw argument.
                    SngLoc_LineWidth = GetPenLineWith(Graphics_Print, SngVal_LineWidth)
                    ' The Pen source follows the shared background setting at index 0. A value
                    ' matching none of the three cases leaves PenDraw as Nothing; setting its
                    ' DashStyle below then throws, and the call returns False.
                    Select Case IntCls_BackgroundStyle(0)
                        Case NSDBackgroundStyle.Normal
                            '通常色の罫線
                            PenDraw = New Pen(Val_Color, SngLoc_LineWidth)
                        Case NSDBackgroundStyle.Gradation
                            Dim StrcLoc_drawRect As RectangleF
                            ' The rectangle handed to SetGradationBrush is built directly from the
                            ' four coordinate arguments. Cls_LinearGB(0) is read right after that
                            ' call.
                            StrcLoc_drawRect = New RectangleF(SngVal_X1, SngVal_Y1, SngVal_X2, SngVal_Y2)
                            Call SetGradationBrush(NSDBorderKind.Origin, StrcLoc_drawRect)
                            'グラデーションの罫線
                            PenDraw = New Pen(Cls_LinearGB(0), SngLoc_LineWidth)
                        Case NSDBackgroundStyle.Gradation_SelectArea
                            Dim StrcLoc_drawRect As RectangleF
                            'グラデーションに利用する四角状域の座標
                            'X1は左 Y1は上 右下座標で表現
                            StrcLoc_drawRect = New RectangleF( _
                             SngCls_GradationAreaX(0, 0), SngCls_GradationAreaY(0, 0), SngCls_GradationAreaX(1, 0), SngCls_GradationAreaY(1, 0))

                            ' Uses the preset gradient area from SngCls_GradationAreaX and
                            ' SngCls_GradationAreaY instead of the line's own coordinates.
                            ' Cls_SelectLinearGB(0) is read right after.
                            Call SetSelectAreaGradationBrush(NSDBorderKind.Origin, StrcLoc_drawRect)
                            'グラデーションの罫線
                            PenDraw = New Pen(Cls_SelectLinearGB(0), SngLoc_LineWidth)
                    End Select
                    ' The cap style is applied before the dash style and before drawing, so both
                    ' affect this single DrawLine call.
                    Call SetArrowCapStyle(PenDraw, IntVal_ArrowCapStyle)
                    PenDraw.DashStyle = Val_DashStyle
                    '-----------------------------------------------------------
                    '描画
                    Call Graphics_Print.ResetTransform()                           '回転をリセット
                    ' Drawn after ResetTransform, so a rotation left by an image call on the same
                    ' Graphics does not tilt the line.
                    Graphics_Print.DrawLine(PenDraw, SngVal_X1, SngVal_Y1, SngVal_X2, SngVal_Y2)
                    ' Called only when DrawLine did not throw. A failed draw skips the refresh as
                    ' well as the True result.
                    Call RefreshPicBox()
                    '判断用リターン項目を設定
                    BlnRtn = True
                Catch ex As Exception
                Finally
                    ' The Pen is created here, so it is disposed here on every path, success or
                    ' failure.
                    If Not PenDraw Is Nothing Then
                        PenDraw.Dispose()
                        PenDraw = Nothing
                    End If
                End Try
            End If
        Catch ex As Exception
        End Try

        ' False when no Graphics was obtained or any step threw.
        PrintLineBmp = BlnRtn
    End Function

    '=========================================================================
    '機能：ポイント配列にて連続した直線の描画
    '
    '引数：Val_Point               -I   PointF()           : Pointの配列
    '      Val_Color            -I   Color              : 線の色
    '      SngVal_LineWidth     -I   Single             : 線の幅倍率(省略可)
    '                                                    デフォルトは1
    '      Val_DashStyle        -I   DashStyle          : 線の種類(省略可)
    '                                                    デフォルトは実線
    '      IntVal_ArrowCapStyle -I   Integer            : 図形終端形状(省略可)
    '                                                    デフォルトはNoStyle
    '
    '戻り値：True-成功, False-失敗
    '
    '備考： ポイント指定の数だけ繋がった直線を描画する
    Public Function PrintLines(ByVal Val_Point() As PointF, _
                              ByVal Val_Color As Color, _
                     Optional ByVal SngVal_LineWidth As Single = 1, _
                     Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                     Optional ByVal IntVal_ArrowCapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean

        ' A local Nothing is passed for e, so this overload never targets a print page.
        Dim e As PrintPageEventArgs
        e = Nothing
        ' Ref_Bmp is also passed as Nothing. The Graphics comes from whatever SetGraphics chooses
        ' with neither argument.
        Return PrintLinesBmp(e, _
                         Val_Point, Val_Color, _
                         Nothing, _
                         SngVal_LineWidth, Val_DashStyle, IntVal_ArrowCapStyle)

    End Function

    '=========================================================================
    '機能：ポイント配列にて連続した直線の描画
    '
    '引数：e                    -I/O PrintPageEventArgs | - : 印刷時のイベントオブジェクト
    '                                                         Nothing時Bitmap描画
    '      Val_Pointf           -I   PointF()               : Pointの配列
    '      Val_Color            -I   Color                  : 線の色
    '      SngVal_LineWidth     -I   Single                 : 線の幅倍率(省略可)
    '                                                         デフォルトは1
    '      Val_DashStyle        -I   DashStyle              : 線の種類(省略可)
    '                                                         デフォルトは実線
    '      IntVal_ArrowCapStyle -I   Integer                : 図形終端形状(省略可)
    '                                                         デフォルトはNoStyle
    '
    '戻り値：True-成功, False-失敗
    '
    '備考：
    Public Function PrintLines(ByRef e As PrintPageEventArgs, _
                              ByVal Val_Point() As PointF, _
                              ByVal Val_Color As Color, _
                     Optional ByVal SngVal_LineWidth As Single = 1, _
                     Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                     Optional ByVal IntVal_ArrowCapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean

        'Bitmap指定
        Return PrintLinesBmp(e, _
                         Val_Point, Val_Color, _
                         Nothing, _
                         SngVal_LineWidth, Val_DashStyle, IntVal_ArrowCapStyle)

    End Function

    '=========================================================================
    '機能：ポイント配列にて連続した直線の描画
    '
    '引数：e                    -I/O    PrintPageEventArgs | - : 印刷時のイベントオブジェクト
    '                                                            Nothing時Bitmap描画
    '      Val_Point            -I      PointF()               : Pointの配列
    '      Val_Color            -I      Color                  : 線の色
    '      Ref_Bmp              -O      Bitmap                 : Bitmap参照
    '      SngVal_LineWidth     -I      Single                 : 線の幅倍率(省略可)
    '                                                            デフォルトは1
    '      Val_DashStyle        -I      DashStyle              : 線の種類(省略可)
    '                                                            デフォルトは実線
    '      IntVal_ArrowCapStyle -I      Integer                : 図形終端形状(省略可)
    '                                                            デフォルトはNoStyle
    '
    '戻り値：True-成功, False-失敗
    '
    '備考：
    Public Function PrintLinesBmp(ByRef e As PrintPageEventArgs, _
                              ByVal Val_Point() As PointF, _
                              ByVal Val_Color As Color, _
                              ByRef Ref_Bmp As Bitmap, _
                     Optional ByVal SngVal_LineWidth As Single = 1, _
                     Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                     Optional ByVal IntVal_ArrowCapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean

        Dim BlnRtn As Boolean                   'Boolean     : 関数戻り値
        ' Same ownership as in PrintLineBmp: this method creates and disposes the Pen, not the
        ' Graphics.
        Dim Graphics_Print As Graphics          'Graphics    : 描画オブジェクト

        BlnRtn = False                          'False       : 失敗
        Graphics_Print = Nothing                'nothing:描画オブジェクト
        Try
            ' A Nothing result skips drawing and returns False.
            Call SetGraphics(Graphics_Print, Ref_Bmp, e)                          '描画オブジェクトを設定
            If Not Graphics_Print Is Nothing Then
                Dim PenDraw As Pen                                                 'Pen         : 描画で使うペン
                PenDraw = Nothing                                                  'nothing     : ペンオブジェクト
                Try

                    Dim SngLoc_LineWidth As Single                                 'Single      : 罫線の幅
                    ' The width is converted through GetPenLineWith, as in PrintLineBmp.
                    SngLoc_LineWidth = GetPenLineWith(Graphics_Print, SngVal_LineWidth)
                    Select Case IntCls_BackgroundStyle(0)
                        Case NSDBackgroundStyle.Normal
                            '通常色の罫線
                            PenDraw = New Pen(Val_Color, SngLoc_LineWidth)
                        Case NSDBackgroundStyle.Gradation
                            Dim StrcLoc_drawRect As RectangleF
                            ' The gradient rectangle comes from GetRectF over all the points, so
                            ' the gradient spans the whole polyline rather than one segment.
                            StrcLoc_drawRect = GetRectF(Val_Point)
                            Call SetGradationBrush(NSDBorderKind.Origin, StrcLoc_drawRect)
                            'グラデーションの罫線
                            PenDraw = New Pen(Cls_LinearGB(0), SngLoc_LineWidth)
                        Case NSDBackgroundStyle.Gradation_SelectArea
                            Dim StrcLoc_drawRect As RectangleF
                            'グラデーションに利用する四角状域の座標
                            'X1は左 Y1は上 右下座標で表現
                            StrcLoc_drawRect = New RectangleF( _
                             SngCls_GradationAreaX(0, 0), SngCls_GradationAreaY(0, 0), SngCls_GradationAreaX(1, 0), SngCls_GradationAreaY(1, 0))

                            Call SetSelectAreaGradationBrush(NSDBorderKind.Origin, StrcLoc_drawRect)
                            'グラデーションの罫線
                            PenDraw = New Pen(Cls_SelectLinearGB(0), SngLoc_LineWidth)
                    End Select
                    ' Cap and dash settings apply to the polyline as a whole. With DrawLines, caps
                    ' go on its two outer ends only, not on each joint.
                    Call SetArrowCapStyle(PenDraw, IntVal_ArrowCapStyle)
                    PenDraw.DashStyle = Val_DashStyle
                    '-----------------------------------------------------------
                    '描画
                    Call Graphics_Print.ResetTransform()                           '回転をリセット
                    ' DrawLines joins consecutive points. A Nothing array or one with fewer than
                    ' two points makes it throw, so such calls return False.
                    Call Graphics_Print.DrawLines(PenDraw, Val_Point)   'PrintLineと異なるのみ
                    ' Refresh happens only after a successful draw.
                    Call RefreshPicBox()
                    BlnRtn = True
                Catch ex As Exception
                Finally
                    If Not PenDraw Is Nothing Then
                        PenDraw.Dispose()
                        PenDraw = Nothing
                    End If
                End Try
            End If
        Catch ex As Exception
        End Try

        ' False covers a missing Graphics, an unmatched background style and any exception from
        ' DrawLines.
        PrintLinesBmp = BlnRtn
    End Function

    '=========================================================================
    '機能：ベジェ曲線の描画
    '
    '引数：SngVal_X1            -I   Single    : 描画開始点 X軸
    '      SngVal_Y1            -I   Single    : 描画開始点 Y軸
    '      SngVal_X2            -I   Single    : 制御点1 X軸
    '      SngVal_Y2            -I   Single    : 制御点1 Y軸
    '      SngVal_X3            -I   Single    : 制御点2 X軸
    '      SngVal_Y3            -I   Single    : 制御点2 Y軸
    '      SngVal_X4            -I   Single    : 描画終端点 X軸
    '      SngVal_Y4            -I   Single    : 描画終端点 Y軸
    '      Val_Color            -I   Color     : 線の色
    '      SngVal_LineWidth     -I   Single    : 線の幅倍率(省略可)
    '                                             デフォルトは1
    '      Val_DashStyle        -I   DashStyle : 線の種類(省略可)
    '                                             デフォルトは実線
    '      IntVal_ArrowCapStyle -I   Integer   : 図形終端形状(省略可)
    '                                             デフォルトはNoStyle
    '
    '戻り値：True-成功, False-失敗
    '
    '機能説明： 座標は設定されているスケールに従う。
    Public Function PrintBezier(ByVal SngVal_X1 As Single, _
                                ByVal SngVal_Y1 As Single, _
                                ByVal SngVal_X2 As Single, _
                                ByVal SngVal_Y2 As Single, _
                                ByVal SngVal_X3 As Single, _
                                ByVal SngVal_Y3 As Single, _
                                ByVal SngVal_X4 As Single, _
                                ByVal SngVal_Y4 As Single, _
                                ByVal Val_Color As Color, _
                                Optional ByVal SngVal_LineWidth As Single = 1, _
                                Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                                Optional ByVal IntVal_ArrowCapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean
        ' Forwards with Ref_Bmp as Nothing. This family has no print-event parameter at all.
        Return PrintBezierBmp(SngVal_X1, SngVal_Y1, SngVal_X2, SngVal_Y2, _
                              SngVal_X3, SngVal_Y3, SngVal_X4, SngVal_Y4, _
                              Val_Color, Nothing, _
                              SngVal_LineWidth, Val_DashStyle, IntVal_ArrowCapStyle)
    End Function

    '=========================================================================
    '機能：ベジェ曲線の描画
    '
    '引数：SngVal_X1            -I   Single                 : 描画開始点 X軸
    '      SngVal_Y1            -I   Single                 : 描画開始点 Y軸
    '      SngVal_X2            -I   Single                 : 制御点1 X軸
    '      SngVal_Y2            -I   Single                 : 制御点1 Y軸
    '      SngVal_X3            -I   Single                 : 制御点2 X軸
    '      SngVal_Y3            -I   Single                 : 制御点2 Y軸
    '      SngVal_X4            -I   Single                 : 描画終端点 X軸
    '      SngVal_Y4            -I   Single                 : 描画終端点 Y軸
    '      Val_Color            -I   Color                  : 線の色
    '      Ref_Bmp              -O    Bmap                  : Bitmap参照
    '      SngVal_LineWidth     -I   Single                 : 線の幅倍率(省略可)
    '                                                         デフォルトは1
    '      Val_DashStyle        -I   DashStyle              : 線の種類(省略可)
    '                                                         デフォルトは実線
    '      IntVal_ArrowCapStyle -I   Integer                : 図形終端形状(省略可)
    '                                                         デフォルトはNoStyle
    Public Function PrintBezierBmp(ByVal SngVal_X1 As Single, _
                                   ByVal SngVal_Y1 As Single, _
                                   ByVal SngVal_X2 As Single, _
                                   ByVal SngVal_Y2 As Single, _
                                   ByVal SngVal_X3 As Single, _
                                   ByVal SngVal_Y3 As Single, _
                                   ByVal SngVal_X4 As Single, _
                                   ByVal SngVal_Y4 As Single, _
                                   ByVal Val_Color As Color, _
                                   ByRef Ref_Bmp As Bitmap, _
                                   Optional ByVal SngVal_LineWidth As Single = 1, _
                                   Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                                   Optional ByVal IntVal_ArrowCapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean
        Dim BlnRtn As Boolean                       'Boolean     : 関数戻り値
        Dim Graphics_Print As Graphics              'Graphics    : 描画オブジェクト

        BlnRtn = False                              'False       : 失敗
        Graphics_Print = Nothing                       'nothing:描画オブジェクト
        Try
            ' The two-argument SetGraphics is used with no event object, so Bézier curves cannot
            ' target a print page through e.
            Call SetGraphics(Graphics_Print, Ref_Bmp)                          '描画オブジェクトを設定
            If Not Graphics_Print Is Nothing Then

                ' The Pen is owned here and disposed in the Finally block below.
                Dim PenDraw As Pen                                                 'Pen         : 描画で使うペン
                PenDraw = Nothing                                                  'nothing     : ペンオブジェクト
                Try
                    Dim SngLoc_LineWidth As Single                         'Single      : 罫線の幅
                    ' The width is converted through GetPenLineWith, as in the straight-line
                    ' methods.
                    SngLoc_LineWidth = GetPenLineWith(Graphics_Print, SngVal_LineWidth)
                    Select Case IntCls_BackgroundStyle(0)
                        Case NSDBackgroundStyle.Normal
                            '通常色の罫線
                            PenDraw = New Pen(Val_Color, SngLoc_LineWidth)
                        Case NSDBackgroundStyle.Gradation
                            ' Index 0 collects the minimum and index 1 the maximum of the four
                            ' points. Both start at the first point.
                            Dim SngLoc_X(1) As Single
                            Dim SngLoc_Y(1) As Single
                            SngLoc_X(0) = SngVal_X1
                            SngLoc_X(1) = SngVal_X1
                            SngLoc_Y(0) = SngVal_Y1
                            SngLoc_Y(1) = SngVal_Y1
                            'x軸の範囲設定
                            If SngLoc_X(0) > SngVal_X2 Then
                                SngLoc_X(0) = SngVal_X2
                            End If
                            If SngLoc_X(0) > SngVal_X3 Then
                                SngLoc_X(0) = SngVal_X3
                            End If
                            If SngLoc_X(0) > SngVal_X4 Then
                                SngLoc_X(0) = SngVal_X4
                            End If
                            ' These three checks raise the maximum X to the largest of the four X
                            ' values.
                            If SngLoc_X(1) < SngVal_X2 Then
                                SngLoc_X(1) = SngVal_X2
                            End If
                            If SngLoc_X(1) < SngVal_X3 Then
                                SngLoc_X(1) = SngVal_X3
                            End If
                            If SngLoc_X(1) < SngVal_X4 Then
                                SngLoc_X(1) = SngVal_X4
                            End If
                            'y軸の範囲設定
                            If SngLoc_Y(0) > SngVal_Y2 Then
                                SngLoc_Y(0) = SngVal_Y2
                            End If
                            If SngLoc_Y(0) > SngVal_Y3 Then
                                SngLoc_Y(0) = SngVal_Y3
                            End If
                            If SngLoc_Y(0) > SngVal_Y4 Then
                                SngLoc_Y(0) = SngVal_Y4
                            End If
                            If SngLoc_Y(1) < SngVal_Y2 Then
                                SngLoc_Y(1) = SngVal_Y2
                            End If
                            If SngLoc_Y(1) < SngVal_Y3 Then
                                SngLoc_Y(1) = SngVal_Y3
                            End If
                            If SngLoc_Y(1) < SngVal_Y4 Then
                                SngLoc_Y(1) = SngVal_Y4
                            End If
                            Dim StrcLoc_drawRect As RectangleF
                            ' For points (10,20), (50,0), (30,80) and (90,40), the values are
                            ' minimum X 10, minimum Y 0, maximum X 90 and maximum Y 80, passed as
                            ' RectangleF(10, 0, 90, 80).
                            StrcLoc_drawRect = New RectangleF(SngLoc_X(0), SngLoc_Y(0), SngLoc_X(1), SngLoc_Y(1))
                            ' Cls_LinearGB(0) is read right after this call to build the gradient
                            ' pen.
                            Call SetGradationBrush(NSDBorderKind.Origin, StrcLoc_drawRect)
                            'グラデーションの罫線
                            PenDraw = New Pen(Cls_LinearGB(0), SngLoc_LineWidth)
                        Case NSDBackgroundStyle.Gradation_SelectArea
                            Dim StrcLoc_drawRect As RectangleF
                            'グラデーションに利用する四角状域の座標
                            'X1は左 Y1は上 右下座標で表現
                            StrcLoc_drawRect = New RectangleF( _
                             SngCls_GradationAreaX(0, 0), SngCls_GradationAreaY(0, 0), SngCls_GradationAreaX(1, 0), SngCls_GradationAreaY(1, 0))

                            ' As in the line methods, the preset gradient area is used instead of
                            ' the curve's extent.
                            Call SetSelectAreaGradationBrush(NSDBorderKind.Origin, StrcLoc_drawRect)
                            'グラデーションの罫線
                            PenDraw = New Pen(Cls_SelectLinearGB(0), SngLoc_LineWidth)
                    End Select
                    ' Caps go on the curve's start and end points, and the dash style applies
                    ' along the whole curve.
                    Call SetArrowCapStyle(PenDraw, IntVal_ArrowCapStyle)
                    PenDraw.DashStyle = Val_DashStyle
                    '-----------------------------------------------------------
                    '描画
                    Call Graphics_Print.ResetTransform()                           '回転をリセット
                    ' The first and fourth points are the ends of the curve, and the second and
                    ' third are control points, so the curve does not generally pass through them.
                    Graphics_Print.DrawBezier(PenDraw, SngVal_X1, SngVal_Y1, _
                                              SngVal_X2, SngVal_Y2, SngVal_X3, _
                                              SngVal_Y3, SngVal_X4, SngVal_Y4)
                    ' Refresh follows only a successful draw.
                    Call RefreshPicBox()
                    BlnRtn = True
                Catch ex As Exception
                Finally
                    If Not PenDraw Is Nothing Then
                        PenDraw.Dispose()
                        PenDraw = Nothing
                    End If
                End Try

            End If

        Catch ex As Exception
        End Try

        ' False when no Graphics was obtained or any step, including an unmatched background
        ' style, threw.
        PrintBezierBmp = BlnRtn
    End Function

    '=========================================================================
    '機能：連続したベジェ曲線の描画
    '
    '引数：Val_Pointf          -I   PointF()           : Pointsは数値配列
    '                                                  (点を表すPointFオブジェクト
    '                                                  が格納されるPointFオブジェクト
    '                                                  の配列。)
    '                                                  (x = 4 * i + 1, y = 4 * i + 4)
    '                                                  個の数が必要
    '      Val_Color           -I   Color              : 描画用の色
    '      SngVal_LineWidth    -I   Single             : 線の幅
    '      Val_DashStyle       -I   DashStyle          : 線の種類
    '      IntVal_ArrowCapStyle-I   Integer            : 図形終端形状
    '
    '戻り値：True-成功, False-失敗
    '
    '備考： (x = 4 * i + 1, y = 4 * i + 4)個の PointF 数値配列
    '
    Public Function PrintBeziers(ByVal Val_Pointf() As PointF, _
                                 ByVal Val_Color As Color, _
                                 Optional ByVal SngVal_LineWidth As Single = 1, _
                                 Optional ByVal Val_DashStyle As DashStyle = DashStyle.Solid, _
                                 Optional ByVal IntVal_ArrowCapStyle As ArrowCapStyle = ArrowCapStyle.NoStyle) As Boolean

        ' Forwards with Ref_Bmp as Nothing. The result is whatever PrintBeziersBmp returns.
        Return PrintBeziersBmp(Val_Pointf, Val_Color, Nothing, SngVal_LineWidth, Val_DashStyle, IntVal_ArrowCapStyle)

    End Function

End Class
