' Keeps a PictureBox and the Bitmap shown in it, remembers whether that Bitmap was created here,
' and supplies the sizing, unit and font calculations used to draw barcodes. SetPicBoxBitmap
' either creates a Bitmap sized from its arguments or the box, or adopts a caller's Bitmap.
' SetGraphics then returns a Graphics over that Bitmap, over a given Bitmap, or from a print page.
' ChangePixel turns lengths in several units into pixels at a given DPI. The two GetFontSize
' methods search in tenth-of-a-point steps for the largest font whose measured text fits,
' rescaling measurements by the Select_mmPixel mode. Set PicBox before SetPicBoxBitmap, and call
' SetPicBoxBitmap before SetGraphics when no Bitmap is passed.
Option Strict On
Option Explicit On

Public Class CYRIBEXBarcode : Implements System.IDisposable

#Region "enum定義"

    ''' <summary>選択したDPIで描画するか</summary>
    Public Enum CYRIBEX_DPI_SELECT
        '自動でDPIを取得
        DPI_AUTO
        '選択したDPIで描画
        DPI_SELECT
    End Enum

    ''' <summary>描画時の標準ピクセル単位</summary>
    Public Enum CYRIBEX_DRAW_mmPixel
        ''' <summary>自動</summary>
        DRAW_AUTO
        ''' <summary>選択</summary>
        DRAW_SELECT
        ''' <summary>選択DPI基準</summary>
        DRAW_DPI_SELECT
    End Enum

    ''' <summary>描画時の単位</summary>
    Public Enum CYRIBEX_GRAPHICS_UNIT
        ' PageUnitプロパティの取得または設定する単位.
        Display = GraphicsUnit.Display
        Pixel = GraphicsUnit.Pixel
        Point = GraphicsUnit.Point
        Inch = GraphicsUnit.Inch
        Document = GraphicsUnit.Document
        ''' <summary>
        ''' GraphicsUnit.World has no member here; any other numeric value reaching ChangePixel
        ''' falls into its millimetre Case Else.
        ''' </summary>
        Millimeter = GraphicsUnit.Millimeter
    End Enum

    ''' <summary>
    ''' NARROW_WIDTH and MINIMUM_WIDTH are both 0, so they compare equal and a Select Case cannot
    ''' tell one from the other.
    ''' </summary>
    Public Enum CYRIBEX_STANDARD_WIDTH
        NARROW_WIDTH = 0
        MINIMUM_WIDTH = 0
        ALL_WIDTH = 1
    End Enum


#End Region

#Region "内部protected/private変数/定数"

    ''' <summary>描画先のビットマップ</summary>
    Private Cls_PicBox As PictureBox = Nothing
    ''' <summary>写り込んだビットマップ</summary>
    Private Cls_PicBmp As Bitmap = Nothing
    ''' <summary>PictureBoxのイメージがこのクラス内で作られたビットマップなのか</summary>
    Private BlnCls_PicBmpInCls As Boolean = True

    ''' <summary>
    ''' SetGraphics reads this: DPI_SELECT applies DPIx/DPIy to the class bitmap with SetResolution,
    ''' while DPI_AUTO keeps the bitmap's existing resolution.
    ''' </summary>
    Private IntCls_DPI_Select As CYRIBEX_DPI_SELECT = CYRIBEXBarcode.CYRIBEX_DPI_SELECT.DPI_AUTO
    ''' <summary>
    ''' Read by both GetFontSize methods to decide how a measured text size is rescaled before it is
    ''' compared with the limit; DRAW_AUTO leaves it as measured.
    ''' </summary>
    Private IntCls_DRAW_mmPixel As CYRIBEX_DRAW_mmPixel = CYRIBEX_DRAW_mmPixel.DRAW_AUTO
    ''' <summary>
    ''' In the GetFontSize methods this is used only under DRAW_SELECT, in the factor 25.4 * mmPixel
    ''' / Graphics DPI.
    ''' </summary>
    Private IntCls_mmPixel As Integer = 1
    ''' <summary>使用dpi X</summary>
    Private IntCls_Used_Dpi_X As Integer = 0
    ''' <summary>使用dpi Y</summary>
    Private IntCls_Used_Dpi_Y As Integer = 0
    ''' <summary>
    ''' A value of 0 means not set: SetGraphics needs both values above 0, and the GetFontSize
    ''' methods need the matching one above 0 before using it.
    ''' </summary>
    Private SngCls_Dpi_x As Single = 0
    Private SngCls_Dpi_y As Single = 0
#End Region

#Region "コンストラクタ/デストラクタ"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        Try
            Me.Cls_PicBox = Nothing
            Me.Cls_PicBmp = Nothing
            Me.BlnCls_PicBmpInCls = True
        Catch ex As Exception
        End Try
    End Sub

    'プリミティブのリリース
    Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
        ' PicImage_Dispose has to run first, because it clears the box's image only while that
        ' image is the same object as Cls_PicBmp, and PicBmp_Dispose sets Cls_PicBmp to Nothing.
        Try
            Me.PicImage_Dispose()
            Me.PicBmp_Dispose()
            ' Only the reference is dropped; the PictureBox control itself is not disposed here.
            Me.Cls_PicBox = Nothing
        Catch ex As Exception
        End Try
    End Sub


    'PictureBoxに張り付けている画像を破棄
    Private Sub PicBmp_Dispose()
        ' When the flag is False, a bitmap adopted through the ByRef SetPicBoxBitmap overload is
        ' neither disposed nor released, and Cls_PicBmp keeps pointing to it.
        Try
            '写り込んだビットマップが作られたものなのか
            If Me.Cls_PicBmp IsNot Nothing AndAlso Me.BlnCls_PicBmpInCls Then
                Me.Cls_PicBmp.Dispose()
                Me.Cls_PicBmp = Nothing
                'PictureBoxのオブジェクトは残りつづける
            End If
        Catch ex As Exception
        End Try
    End Sub
    'PictureBoxの張り付いている画像を破棄
    Private Sub PicImage_Dispose()
        ' Clears the box's image only when it is the very bitmap held in Cls_PicBmp and that
        ' bitmap was created here; any other image assigned to the box stays displayed.
        Try
            'PictureBoxは外でつくりbitmap(或いはgraphics)は中でつくられたのか
            If (Me.Cls_PicBox Is Nothing = False) AndAlso _
               (Me.Cls_PicBox.Image Is Nothing = False) AndAlso _
               (Me.Cls_PicBox.Image Is Me.Cls_PicBmp) AndAlso _
               (Me.BlnCls_PicBmpInCls = True) Then
                Me.Cls_PicBox.Image.Dispose()
                Me.Cls_PicBox.Image = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "プロパティ定義"

    ''' <summary>
    ''' Replacing the box does not clear or dispose the image of the previous box.
    ''' </summary>
    Public Property PicBox() As PictureBox
        Get
            Return Me.Cls_PicBox
        End Get
        Set(ByVal value As PictureBox)
            Me.Cls_PicBox = value
        End Set
    End Property
    ''' <summary>
    ''' Setting this does not change BitmapInClass, and Dispose decides from that flag alone whether
    ''' to dispose the bitmap, so set the two together.
    ''' </summary>
    Public Property PicBitmap() As Bitmap
        Get
            Return Me.Cls_PicBmp
        End Get
        Set(ByVal value As Bitmap)
            Me.Cls_PicBmp = value
        End Set
    End Property
    Public Property BitmapInClass() As Boolean
        Get
            Return Me.BlnCls_PicBmpInCls
        End Get
        Set(ByVal value As Boolean)
            Me.BlnCls_PicBmpInCls = value
        End Set
    End Property

    ''' <summary>描画する時のDPI指定</summary>
    Public Property SelectDPI() As CYRIBEX_DPI_SELECT
        Get
            Return Me.IntCls_DPI_Select
        End Get
        Set(ByVal value As CYRIBEX_DPI_SELECT)
            Me.IntCls_DPI_Select = value
        End Set
    End Property

    ''' <summary>描画時の標準ピクセル単位</summary>
    Public Property Select_mmPixel() As CYRIBEX_DRAW_mmPixel
        Get
            Return Me.IntCls_DRAW_mmPixel
        End Get
        Set(ByVal value As CYRIBEX_DRAW_mmPixel)
            Me.IntCls_DRAW_mmPixel = value
        End Set
    End Property

    ''' <summary>mmに該当するピクセル数</summary>
    Public Property mmPixel() As Integer
        Get
            Return Me.IntCls_mmPixel
        End Get
        Set(ByVal value As Integer)
            Me.IntCls_mmPixel = value
        End Set
    End Property
    Public Property DPIx() As Single
        Get
            Return Me.SngCls_Dpi_x
        End Get
        Set(ByVal value As Single)
            Me.SngCls_Dpi_x = value
        End Set
    End Property
    Public Property DPIy() As Single
        Get
            Return Me.SngCls_Dpi_y
        End Get
        Set(ByVal value As Single)
            Me.SngCls_Dpi_y = value
        End Set
    End Property
    Public Property UsedDPIx() As Integer
        Get
            Return Me.IntCls_Used_Dpi_X
        End Get
        Set(ByVal value As Integer)
            Me.IntCls_Used_Dpi_X = value
        End Set
    End Property
    Public Property UsedDPIy() As Integer
        Get
            Return Me.IntCls_Used_Dpi_Y
        End Get
        Set(ByVal value As Integer)
            Me.IntCls_Used_Dpi_Y = value
        End Set
    End Property

#End Region

#Region "関数定義"
    ''' <summary>
    ''' BarCodeをPictureBoxに張り付ける（縦横商のバーコードを書く時PictureBoxより大きいBimapを作る）
    ''' </summary>
    ''' <param name="IntVal_Width">バーコードを書くのに必要な幅</param>
    ''' <param name="IntVal_Height">バーコードを書くのに必要な高さ</param>
    Public Function SetPicBoxBitmap(Optional ByVal IntVal_Width As Integer = 0, Optional ByVal IntVal_Height As Integer = 0) As Boolean
        ' Returns False, and changes nothing, when PicBox is Nothing; it also returns False if
        ' anything throws, for example when the Bitmap constructor rejects the size.
        Dim BlnRtn As Boolean = False
        Try
            If Me.Cls_PicBox Is Nothing = False Then
                'ピクチャーボックスは既に内部でBitMapを持っているかもしれないので、
                'ピクチャーをNothingにしbitmapを破棄
                Me.PicImage_Dispose()

                '内部で持っているかもしれないbitmapを破棄
                Me.PicBmp_Dispose()

                ' A size of 0 or less falls back to the box's size: SetPicBoxBitmap(400) on a
                ' 200x80 box gives a 400x80 bitmap, wider than the box itself.
                Dim BCWidth As Integer = IntVal_Width
                Dim BCHeight As Integer = IntVal_Height
                'バーコードサイズに指定がない場合、バーコードサイズにPictureBoxのサイズを設定する
                If (BCWidth <= 0) Then BCWidth = Me.Cls_PicBox.Width
                If (BCHeight <= 0) Then BCHeight = Me.Cls_PicBox.Height

                ' The new bitmap starts with the resolution a new Bitmap gets by default; under
                ' DPI_SELECT, SetGraphics may later change that resolution with SetResolution.
                Me.Cls_PicBmp = New Bitmap(BCWidth, BCHeight)
                Me.Cls_PicBox.Image = Me.Cls_PicBmp
                '写り込んだBitmapはこのクラス内で生成されたものだと記憶しておく
                Me.BlnCls_PicBmpInCls = True
                BlnRtn = True
            End If
        Catch ex As Exception
        End Try
        Return BlnRtn
    End Function

    ''' <summary>
    ''' Adopts a bitmap created outside this object, and sets the flag False so that neither dispose
    ''' helper releases it.
    ''' </summary>
    Public Function SetPicBoxBitmap(ByRef Ref_Bitmp As Bitmap) As Boolean
        Dim BlnRtn As Boolean = False
        Try
            If Me.Cls_PicBox Is Nothing = False Then
                'ピクチャーボックスは既に内部でBitMapを持っているかもしれないので、
                'ピクチャーをNothingにしbitmapを破棄
                Me.PicImage_Dispose()
                ' PicBmp_Dispose is not called here, so a class-created bitmap is disposed only by
                ' PicImage_Dispose above, and only while it is still the box's image.
                Me.Cls_PicBmp = Ref_Bitmp
                Me.Cls_PicBox.Image = Me.Cls_PicBmp
                '写り込んだBitmapはこのクラス内で生成されたものではないと記憶しておく
                Me.BlnCls_PicBmpInCls = False
                BlnRtn = True
            End If
        Catch ex As Exception
        End Try
        Return BlnRtn
    End Function

    ''' <summary>描画先のGraphicsを準備します.</summary>
    Public Sub SetGraphics(ByRef Ref_Gr As Graphics, ByRef Ref_Bmp As Bitmap, ByRef Ref_e As System.Drawing.Printing.PrintPageEventArgs)
        Try
            If Ref_e Is Nothing Then
                'プレビュー時
                'PictureBoxがあるのか
                If Me.Cls_PicBox Is Nothing = False Then
                    'Bitmapがあるのか
                    If Ref_Bmp Is Nothing Then
                        '中でBitmapを型取る
                        'Graphics、Bitmapは呼び出す側の変数(参照渡し)
                        '描画先である Bitmap を指定して、Graphics オブジェクトを作成することが
                        '正しいグラフィック描画の為には必要でこの部分で作成します。


                        Select Case Me.IntCls_DPI_Select
                            ' SetResolution changes only the DPI stored in the bitmap, not its
                            ' pixel size. If it throws, drawing goes on at the bitmap's old
                            ' resolution.
                            Case CYRIBEX_DPI_SELECT.DPI_SELECT
                                'dpi変更をする
                                If (Me.SngCls_Dpi_x > 0) AndAlso (Me.SngCls_Dpi_y > 0) Then
                                    Try
                                        'dpiが異常などの場合スローするらしい
                                        Me.Cls_PicBmp.SetResolution(Me.SngCls_Dpi_x, Me.SngCls_Dpi_y)
                                    Catch ex As Exception
                                    End Try
                                End If
                            Case CYRIBEX_DPI_SELECT.DPI_AUTO
                                'PictureBoxに張り付けた時のBitmapのDPI
                                'dpi変更はしない
                        End Select
                        ' Draws on Cls_PicBmp. If SetPicBoxBitmap has not run, Cls_PicBmp is
                        ' Nothing, FromImage throws, and the outer Catch leaves Ref_Gr unchanged.
                        Ref_Gr = Graphics.FromImage(Me.Cls_PicBmp)
                    Else
                        '引数で渡されてきたもので準備
                        Ref_Gr = Graphics.FromImage(Ref_Bmp)
                    End If
                ElseIf Ref_Bmp Is Nothing = False Then
                    ' With no PictureBox, a passed bitmap can still be drawn on; DPI_SELECT is
                    ' applied only to Cls_PicBmp and never to Ref_Bmp.
                    Ref_Gr = Graphics.FromImage(Ref_Bmp)
                End If
            Else
                'プリンター時
                Ref_Gr = Ref_e.Graphics
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' PictureBoxの再表示をする
    ''' </summary>
    Public Sub RefreshPicBox()
        Try
            If Me.Cls_PicBox Is Nothing = False Then
                ' Invalidate only queues a repaint; the box draws its Image again when the message
                ' loop next runs.
                Me.Cls_PicBox.Invalidate()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>指定して*結果を基本ピクセル指定へ変換します.</summary>
    ''' <param name="SngVal_Value">変換結果</param>
    ''' <returns>変換したピクセル数を返します. 失敗した場合0を返します.</returns>
    Public Function ChangePixel(ByVal IntVal_Graphics_Unit As CYRIBEX_GRAPHICS_UNIT, ByVal IntVal_DPI As Integer, ByVal BlnVal_Printer As Boolean, ByVal SngVal_Value As Single) As Integer
        ' Converts to pixels at IntVal_DPI, then adds 0.9 and truncates, so a fraction above 0.1
        ' rounds up: 10 mm at 300 dpi is 118.11, plus 0.9 is 119.01, which gives 119. In VB, / is
        ' floating-point division, so 150/100 is 1.5. An overflowing CInt is caught and 0 is
        ' returned.
        Dim IntRtn As Integer = 0
        Try
            Select Case IntVal_Graphics_Unit
                Case CYRIBEX_GRAPHICS_UNIT.Display
                    If False = BlnVal_Printer Then
                        ' Display counts as pixels on screen and as hundredths of an inch for a
                        ' printer: 50 at 600 dpi printing is 300 + 0.9, which truncates to 300.
                        IntRtn = CInt(Fix(SngVal_Value + 0.9))
                    Else
                        IntRtn = CInt(Fix(SngVal_Value * (IntVal_DPI / 100) + 0.9))
                    End If
                Case CYRIBEX_GRAPHICS_UNIT.Pixel
                    'ピクセル指定(2009.6.17)
                    IntRtn = CInt(Fix(SngVal_Value + 0.9))
                ' A point is 1/72 inch: 36 pt at 144 dpi is 72 + 0.9, which gives 72.
                Case CYRIBEX_GRAPHICS_UNIT.Point
                    'プリンター指定時、0.1ミリずれているみたい？
                    '2/1 1/100インチ印刷時の0.1の違いは03-4 -03-11を見るとプリンタの問題のよう
                    'よって解消したコード
                    IntRtn = CInt(Fix(SngVal_Value * (IntVal_DPI / 72) + 0.9))
                Case CYRIBEX_GRAPHICS_UNIT.Inch
                    IntRtn = CInt(Fix(SngVal_Value * IntVal_DPI + 0.9))
                ' One Document unit is 1/300 inch, so at 300 dpi a value maps one to one.
                Case CYRIBEX_GRAPHICS_UNIT.Document
                    IntRtn = CInt(Fix(SngVal_Value * (IntVal_DPI / 300) + 0.9))
                Case CYRIBEX_GRAPHICS_UNIT.Millimeter
                    IntRtn = CInt(Fix((SngVal_Value * (IntVal_DPI / 25.4)) + 0.9))
                Case Else
                    '基本 ミリメートル単位と推測
                    IntRtn = CInt(Fix((SngVal_Value * (IntVal_DPI / 25.4)) + 0.9))
            End Select
        Catch ex As Exception
        End Try
        Return IntRtn
    End Function

    ''' <summary>'0100'等の文字列から指定INDEXの数値を返します</summary>
    ''' <param name="StrVal_BitPatten">0100等</param>
    ''' <param name="IntVal_GetIndex">取得したい文字位置(0始まり)</param>
    Public Function GetBitPatten(ByVal StrVal_BitPatten As String, ByVal IntVal_GetIndex As Integer) As Integer
        Dim IntRtn As Integer = 0
        Try
            ' ("0100", 1) returns 1. A non-digit character, a Nothing string or an index out of
            ' range throws, and the function returns 0, the same value as a real "0".
            IntRtn = Convert.ToInt32(StrVal_BitPatten.Substring(IntVal_GetIndex, 1))
        Catch ex As Exception
        End Try

        Return IntRtn
    End Function
    ''' <summary>
    ''' チェックシンボルの幅がマージンになるようなフォントサイズを返す
    ''' </summary>
    ''' <param name="Ref_Gr">Graphics</param>
    ''' <param name="StrVal_FontName">フォントタイプ(マージン文字は全て同一)</param>
    ''' <param name="SngVal_MaxWidth">チェックシンボル幅</param>
    ''' <param name="BlnVal_ReturnNearLarge">ぎりぎりになるフォントサイズより１フォントサイズを上げる場合、true</param>
    ''' <param name="SngVal_StartPoint">開始サイズ</param>
    ''' <param name="SngVal_NothingPoint">失敗時サイズ</param>
    ''' <param name="StrVal_Text">測定文字列 nullかstring.empty時、0を使います.</param>
    Public Function GetFontSizeStdWidth(ByRef Ref_Gr As Graphics, _
                                        ByVal StrVal_FontName As String, _
                                        ByVal SngVal_MaxWidth As Single, _
                                        ByVal BlnVal_ReturnNearLarge As Boolean, _
                                        Optional ByVal SngVal_StartPoint As Single = 15, _
                                        Optional ByVal SngVal_NothingPoint As Single = 7.7F, _
                                        Optional ByVal StrVal_Text As String = Nothing) As Single
        Dim SngRtn As Single = SngVal_NothingPoint
        Try
            ' Sizes are kept as whole tenths of a point so the steps are exact: the default start
            ' of 15 becomes 150.
            Dim IntFontPoint As Integer = CInt(SngVal_StartPoint * 10)
            Dim IntNext As Integer = IntFontPoint
            ' True during the upward phase, which grows in whole points. It becomes False at the
            ' first size that does not fit, after which the search steps down by 0.1 pt until the
            ' text fits.
            Dim BlnNext As Boolean = True
            Dim MarginSymbolSize As New SizeF

            ' Without a text to measure, the width of the single character "0" is used.
            Dim StrTgtStr As String = "0"
            If String.IsNullOrEmpty(StrVal_Text) = False Then
                StrTgtStr = StrVal_Text
            End If

            'フォントサイズを変化させて、マージンシンボルの幅がマージン幅以内に収まるフォントサイズを取得
            Do
                Using TgtFont As New Font(StrVal_FontName, CType(IntFontPoint, Single) / 10.0F)
                    '単位変換
                    'Graphics::MeasureStringメソッドは、指定した文字列を描画するために必要である Graphics オブジェクトを使用す
                    'る領域の大きさを測定します。
                    MarginSymbolSize = Ref_Gr.MeasureString(StrTgtStr, TgtFont)
                    ' The measured width is in the Graphics' page units, so SngVal_MaxWidth must
                    ' use the same units after this rescale. Under DRAW_DPI_SELECT, with DPIx 300
                    ' and DpiX 96, the factor is 3.125, so 20 becomes 62.5.
                    Select Case Me.Select_mmPixel
                        Case CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                            ' With mmPixel 1 and DpiX 96, the factor is 25.4/96, about 0.265, so a
                            ' width of 96 becomes 25.4.
                            MarginSymbolSize.Width = CType(MarginSymbolSize.Width * ((25.4 * Me.mmPixel) / Ref_Gr.DpiX), Single)
                        Case CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                            If Me.DPIx > 0 Then
                                MarginSymbolSize.Width = MarginSymbolSize.Width * (Me.DPIx / Ref_Gr.DpiX)
                            End If
                        Case CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                    End Select
                    If (MarginSymbolSize.Width < SngVal_MaxWidth) Then
                        ' Example from 15 pt: 15 and 16 fit, 17 does not; the search then steps
                        ' down 16.9, 16.8 and so on until a size such as 16.4 fits, which is
                        ' returned.
                        If (BlnNext) Then
                            IntNext += 10
                            IntFontPoint = IntNext
                            ' Continue Do goes straight to the Loop While test, skipping the
                            ' decrement below, so an upward step is not reduced by 0.1.
                            Continue Do
                        Else
                            If (BlnVal_ReturnNearLarge) Then
                                ' The tenth just above had failed, so adding it back returns the
                                ' smallest size that does not fit: 16.5 instead of 16.4.
                                IntFontPoint += 1
                            End If
                            Exit Do
                        End If
                    Else
                        BlnNext = False
                    End If
                End Using
                ' Reached only after a size that did not fit, because the fitting paths either
                ' continue or exit.
                IntFontPoint -= 1
            Loop While IntFontPoint > 0

            ' Reaching 0 means that not even 0.1 pt fitted, so the fallback size is returned
            ' instead.
            If (IntFontPoint = 0) Then
                IntFontPoint = CInt(SngVal_NothingPoint * 10)
            End If
            SngRtn = CType(IntFontPoint, Single) / 10.0F
        Catch ex As Exception
        End Try
        Return SngRtn
    End Function

    ''' <summary>チェックシンボルの高さに収まるフォントサイズを返す</summary>
    ''' <param name="StrVal_FontName">フォントタイプ(マージン文字は全て同一)</param>
    ''' <param name="IntVal_CheckSymbolHeight">既存チェックシンボル高さ</param>
    ''' <param name="BlnVal_ReturnNearLarge">ぎりぎりになるフォントサイズより１フォントサイズを上げる場合、true</param>
    ''' <param name="IntVal_MaxWidth">最大幅(これより大きくならない)</param>
    ''' <param name="SngVal_StartPoint">測定開始ポイント数</param>
    ''' <param name="SngVal_NothingPoint">失敗時のポイント</param>
    ''' <param name="StrVal_Text">指定時の測定開始文字列</param>
    Public Function GetFontSizeStdHeight(ByRef Ref_Gr As Graphics, _
                                         ByVal StrVal_FontName As String, _
                                         ByVal IntVal_CheckSymbolHeight As Integer, _
                                         ByVal BlnVal_ReturnNearLarge As Boolean, _
                                         Optional ByVal IntVal_MaxWidth As Integer = 0, _
                                         Optional ByVal SngVal_StartPoint As Single = 9, _
                                         Optional ByVal SngVal_NothingPoint As Single = 7.7F, _
                                         Optional ByVal StrVal_Text As String = Nothing) As Single
        Dim SngRtn As Single = SngVal_NothingPoint
        Try
            Dim IntFontPoint As Integer = CInt(SngVal_StartPoint * 10)
            Dim IntNext As Integer = IntFontPoint
            Dim BlnNext As Boolean = True
            Dim MarginSymbolSize As New SizeF

            Dim Blnok As Boolean = False
            Dim StrTgtStr As String = "0"
            If String.IsNullOrEmpty(StrVal_Text) = False Then
                StrTgtStr = StrVal_Text
            End If

            'フォントサイズを変化させて、マージンシンボルの高さがチェックシンボル高さ以内に収まるフォントサイズを取得
            Do
                Using TgtFont As New Font(StrVal_FontName, CType(IntFontPoint, Single) / 10.0F)
                    '単位変換
                    'Graphics::MeasureStringメソッドは、指定した文字列を描画するために必要である Graphics オブジェクトを使用す
                    'る領域の大きさを測定します。
                    MarginSymbolSize = Ref_Gr.MeasureString(StrTgtStr, TgtFont)
                    Select Case Me.Select_mmPixel
                        Case CYRIBEX_DRAW_mmPixel.DRAW_SELECT
                            MarginSymbolSize.Height = CType(MarginSymbolSize.Height * ((25.4 * Me.mmPixel) / Ref_Gr.DpiY), Single)
                        Case CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT
                            If Me.DPIy > 0 Then
                                MarginSymbolSize.Height = MarginSymbolSize.Height * (Me.DPIy / Ref_Gr.DpiY)
                            End If
                        Case CYRIBEX_DRAW_mmPixel.DRAW_AUTO
                    End Select
                    ' Only the height drives the upward phase; the width limit is tested once the
                    ' search is stepping down.
                    If (MarginSymbolSize.Height < IntVal_CheckSymbolHeight) Then
                        If (BlnNext) Then
                            IntNext += 10
                            IntFontPoint = IntNext
                            Continue Do
                        Else
                            Blnok = True
                            ' A height that fits but is wider than IntVal_MaxWidth keeps the
                            ' downward search going. 0 turns off this check. The width is compared
                            ' as measured, without the Select_mmPixel rescale that is applied to
                            ' the height.
                            If (IntVal_MaxWidth <> 0) AndAlso (MarginSymbolSize.Width > IntVal_MaxWidth) Then
                                Blnok = False
                            End If
                            If (Blnok) Then
                                If (BlnVal_ReturnNearLarge) Then
                                    IntFontPoint += 1
                                End If
                                Exit Do
                            End If
                        End If
                    Else
                        BlnNext = False
                    End If
                End Using
                ' Reached after a height that does not fit, or after a fitting height that fails
                ' the width limit.
                IntFontPoint -= 1
            Loop While IntFontPoint > 0

            If (IntFontPoint = 0) Then
                IntFontPoint = CInt(SngVal_NothingPoint * 10)
            End If

            SngRtn = CType(IntFontPoint, Single) / 10.0F
        Catch ex As Exception
        End Try
        Return SngRtn

    End Function

#End Region

#Region "子クラス定義"

    ''' <summary>フォント情報を保持(シリアライズ)します.</summary>
    <System.Xml.Serialization.XmlRoot("NBFI")>
    Public Class CYRIBEX_BCodeFontInfo : Implements System.ICloneable
        ''' <summary>フォント名</summary>
        <System.Xml.Serialization.XmlElement("FontName")>
        Public FontName As String
        ''' <summary>大きさ</summary>
        <System.Xml.Serialization.XmlElement("FontSize")>
        Public FontSize As Single
        ''' <summary>太文字</summary>
        <System.Xml.Serialization.XmlElement("FontBold")>
        Public FontBold As Boolean
        ''' <summary>斜体</summary>
        <System.Xml.Serialization.XmlElement("FontItalic")>
        Public FontItalic As Boolean
        ''' <summary>取消線</summary>
        <System.Xml.Serialization.XmlElement("FontStrikeout")>
        Public FontStrikeout As Boolean
        ''' <summary>アンダーライン</summary>
        <System.Xml.Serialization.XmlElement("FontUnderline")>
        Public FontUnderline As Boolean
        ''' <summary>色</summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public FontColor As System.Drawing.Color
        ''' <summary>色(para color)</summary>
        <System.Xml.Serialization.XmlElement("FontColor")>
        Public File_FontColor As CYRIBEX_BarcodeFileColor

        ''' <summary>
        ''' FontColor is set here but File_FontColor stays Nothing, and nothing in this class copies
        ''' between the two, so only File_FontColor is written to XML.
        ''' </summary>
        Public Sub New()
            Me.FontName = System.Windows.Forms.SystemInformation.MenuFont.Name
            Me.FontSize = 12
            Me.FontBold = False
            Me.FontItalic = False
            Me.FontStrikeout = False
            Me.FontUnderline = False
            Me.FontColor = Color.Black
        End Sub
        ''' <summary>クローン生成</summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            ' MemberwiseClone is shallow, so the clone shares the same CYRIBEX_BarcodeFileColor
            ' instance, and changing its A, R, G or B changes both copies.
            Return Me.MemberwiseClone
        End Function
    End Class
    ''' <summary>色情報をシリアライズします.</summary>
    <System.Xml.Serialization.XmlRoot("NBFC")>
    Public Class CYRIBEX_BarcodeFileColor : Implements System.ICloneable
        ''' <summary>
        ''' FontColor is XmlIgnore, so a color reaches XML only as these four Byte channels, written
        ''' in declaration order A, B, G, R.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("A")>
        Public A As Byte
        <System.Xml.Serialization.XmlElement("B")>
        Public B As Byte
        <System.Xml.Serialization.XmlElement("G")>
        Public G As Byte
        <System.Xml.Serialization.XmlElement("R")>
        Public R As Byte
        ''' <summary>クローン生成</summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            ' Every field is a Byte, so the memberwise copy shares nothing with the original.
            Return Me.MemberwiseClone
        End Function
    End Class

#End Region

End Class
