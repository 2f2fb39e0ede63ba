' Draws a text string into a rectangle given in millimetres, either onto a bitmap or onto a print
' page, with an optional border, by funnelling every public overload into a single call to
' Me.PrintDrawText with eighteen positional arguments. Each overload fixes the arguments it does
' not expose: Nothing for the absent page event or bitmap, 0 for an absent angle,
' SingleBitPerPixel for an absent rendering hint, False/Color.Empty/0 for an absent border,
' Nothing for absent file names, and False in the seventeenth position. The bitmap overloads pass
' Nothing as the page event and the page overloads pass Nothing as the bitmap, so no overload
' fills both target slots. Every overload reports False both when PrintDrawText returns False and
' when it throws, because the exception is caught and discarded before the result is assigned.
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class NSDPrintOut
    Implements IDisposable

#Region "印刷実行（ビットマップへのテキスト印刷）"

    ''' <summary>
    ''' 印刷実行（ビットマップへのテキスト印刷）
    ''' </summary>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="Val_Color">印刷文字の色</param>
    ''' <param name="BlnVal_Vertical">文字列印刷方向(True:縦, False:横)</param>
    ''' <param name="Ref_Bmp">ビットマップ</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawTextBmp(ByVal StrVal_Text As String, ByVal SngVal_X As Single,
                                     ByVal SngVal_Y As Single, ByVal SngVal_Width As Single,
                                     ByVal SngVal_Height As Single, ByVal Val_Color As Color,
                                     ByVal BlnVal_Vertical As Boolean,
                                     ByRef Ref_Bmp As Bitmap,
                                     ByVal BlnVal_FontSizeAuto As Boolean) As Boolean
        ' Simplest bitmap overload, with no rotation and no border. blnRtn starts at False so the
        ' caller sees failure unless PrintDrawText returns normally; the value changes only
        ' through the assignment inside the Try.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' Any exception from PrintDrawText, including one raised while drawing into Ref_Bmp, is
        ' caught below and discarded without logging or rethrowing. A throw and a False result
        ' therefore look the same to the caller.
        Try
            ' By position, the arguments are: page event, text, X, Y, width, height, text color,
            ' vertical flag, angle, rendering hint, bitmap, border flag, border color, border
            ' width, first file name, second file name, a fixed False, and auto font size. The
            ' page event here is Nothing and the angle is 0, and the border slots get False,
            ' Color.Empty and 0. Coordinates go through unchanged, so X=10, Y=20, Width=50,
            ' Height=8 reach PrintDrawText as 10, 20, 50 and 8 millimetres with no conversion in
            ' this wrapper.
            blnRtn = Me.PrintDrawText(Nothing, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color,
                                      BlnVal_Vertical, 0, Drawing.Text.TextRenderingHint.SingleBitPerPixel,
                                      Ref_Bmp, False, Color.Empty, 0, Nothing, Nothing, False, BlnVal_FontSizeAuto)

        Catch ex As Exception

        End Try

        ' True only when PrintDrawText returned True without throwing.
        Return blnRtn

    End Function

#End Region

#Region "印刷実行（ビットマップへのテキスト印刷）"

    ''' <summary>
    ''' 印刷実行（ビットマップへのテキスト印刷）
    ''' </summary>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="Val_Color">印刷文字の色</param>
    ''' <param name="BlnVal_Vertical">文字列印刷方向(True:縦, False:横)</param>
    ''' <param name="SngVal_Angle">　文字の印字角度（deg)</param>
    ''' <param name="Ref_Bmp">ビットマップ</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawTextBmp(ByVal StrVal_Text As String, ByVal SngVal_X As Single,
                                     ByVal SngVal_Y As Single, ByVal SngVal_Width As Single,
                                     ByVal SngVal_Height As Single, ByVal Val_Color As Color,
                                     ByVal BlnVal_Vertical As Boolean, ByVal SngVal_Angle As Single,
                                     ByRef Ref_Bmp As Bitmap,
                                     ByVal BlnVal_FontSizeAuto As Boolean) As Boolean

        ' Same contract as the overload above, except that the rotation angle in degrees is
        ' supplied by the caller instead of fixed at 0.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' An exception is swallowed here as well, leaving blnRtn at its initial False.
        Try
            ' SngVal_Angle goes to the ninth position unchanged, so 90 arrives as 90 with no
            ' conversion here. The rendering hint stays SingleBitPerPixel, which draws each glyph
            ' from its one-bit bitmap without antialiasing. No border is requested, and both
            ' file-name slots are Nothing.
            blnRtn = Me.PrintDrawText(Nothing, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color,
                                      BlnVal_Vertical, SngVal_Angle, Drawing.Text.TextRenderingHint.SingleBitPerPixel,
                                      Ref_Bmp, False, Color.Empty, 0, Nothing, Nothing, False, BlnVal_FontSizeAuto)

        Catch ex As Exception

        End Try

        ' False means either a False result from PrintDrawText or an exception caught above.
        Return blnRtn

    End Function

    ''' <summary>
    ''' 印刷実行（ビットマップへのテキスト印刷）
    ''' </summary>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="Val_Color">印刷文字の色</param>
    ''' <param name="BlnVal_Vertical">文字列印刷方向(True:縦, False:横)</param>
    ''' <param name="SngVal_Angle">　文字の印字角度（deg)</param>
    ''' <param name="Val_TextRenderingHint">  TextRenderingHintエニュメレータ</param>
    ''' <param name="Ref_Bmp">ビットマップ</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawTextBmp(ByVal StrVal_Text As String, ByVal SngVal_X As Single,
                                     ByVal SngVal_Y As Single, ByVal SngVal_Width As Single,
                                     ByVal SngVal_Height As Single, ByVal Val_Color As Color,
                                     ByVal BlnVal_Vertical As Boolean, ByVal SngVal_Angle As Single,
                                     ByVal Val_TextRenderingHint As Drawing.Text.TextRenderingHint,
                                     ByRef Ref_Bmp As Bitmap,
                                     ByVal BlnVal_FontSizeAuto As Boolean) As Boolean

        ' Extends the angle overload by letting the caller choose the GDI+ text rendering hint
        ' instead of the fixed SingleBitPerPixel.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' Failures inside PrintDrawText are absorbed by the empty Catch, so this method itself
        ' does not throw from that call.
        Try
            ' Val_TextRenderingHint is passed straight to the tenth position. For example,
            ' AntiAliasGridFit here would request smoothed glyphs on the bitmap, where the other
            ' bitmap overloads always ask for SingleBitPerPixel. The border and file-name slots
            ' keep their neutral values, False, Color.Empty, 0, Nothing and Nothing.
            blnRtn = Me.PrintDrawText(Nothing, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color,
                                      BlnVal_Vertical, SngVal_Angle, Val_TextRenderingHint,
                                      Ref_Bmp, False, Color.Empty, 0, Nothing, Nothing, False, BlnVal_FontSizeAuto)

        Catch ex As Exception

        End Try

        ' Returns the stored result, or the initial False if the call did not complete.
        Return blnRtn

    End Function

    ''' <summary>
    ''' 印刷実行（ビットマップへのテキスト印刷）
    ''' </summary>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="BlnVal_Vertical">文字列印刷方向(True:縦, False:横)</param>
    ''' <param name="SngVal_Angle">　文字の印字角度（deg)</param>
    ''' <param name="Val_TextRenderingHint">  TextRenderingHintエニュメレータ</param>
    ''' <param name="StrVal_FileName">字体ﾌｧｲﾙ名</param>
    ''' <param name="Ref_Bmp">ビットマップ</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawTextBmp(ByVal StrVal_Text As String, ByVal SngVal_X As Single,
                                     ByVal SngVal_Y As Single, ByVal SngVal_Width As Single,
                                     ByVal SngVal_Height As Single, ByVal BlnVal_Vertical As Boolean, ByVal SngVal_Angle As Single,
                                     ByVal Val_TextRenderingHint As Drawing.Text.TextRenderingHint,
                                     ByVal StrVal_FileName As String,
                                     ByRef Ref_Bmp As Bitmap,
                                     ByVal BlnVal_FontSizeAuto As Boolean) As Boolean

        ' Takes no text color. Instead it passes Nothing in the color slot, which Visual Basic
        ' converts to the default Color value, the same value as Color.Empty. It is the only
        ' overload that sets a file name without drawing a border.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' As in the other overloads, an exception leaves the result at False instead of reaching
        ' the caller.
        Try
            ' StrVal_FileName goes to the fifteenth position, the slot the border overloads fill
            ' with StrVal_FileName1, while the sixteenth stays Nothing. How that file and the
            ' empty color are used together is decided inside PrintDrawText, not here.
            blnRtn = Me.PrintDrawText(Nothing, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Nothing,
                                      BlnVal_Vertical, SngVal_Angle, Val_TextRenderingHint,
                                      Ref_Bmp, False, Color.Empty, 0, StrVal_FileName, Nothing, False, BlnVal_FontSizeAuto)

        Catch ex As Exception

        End Try

        ' True only on a normal True return from PrintDrawText.
        Return blnRtn

    End Function

#End Region

#Region "印刷実行（枠付きテキスト印刷）"

    ''' <summary>
    ''' 印刷実行（枠付きテキスト印刷）
    ''' </summary>
    ''' <param name="e">印刷イベント引数</param>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="Val_Color">印刷文字の色</param>
    ''' <param name="Val_BorderColor">枠の色</param>
    ''' <param name="SngVal_BorderWidth">枠の太さ mm単位</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawBorderText(ByRef e As PrintPageEventArgs,
                                        ByVal StrVal_Text As String,
                                        ByVal SngVal_X As Single, ByVal SngVal_Y As Single,
                                        ByVal SngVal_Width As Single, ByVal SngVal_Height As Single,
                                        ByVal Val_Color As Color, ByVal Val_BorderColor As Color,
                                        ByVal SngVal_BorderWidth As Single,
                                        ByVal BlnVal_FontSizeAuto As Boolean) As Boolean
        ' Page variant with a border. e is passed through as the first argument and the bitmap
        ' slot gets Nothing, so the call carries a print page event instead of a bitmap. Text is
        ' forced horizontal and unrotated.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' The empty Catch below means an error during page drawing surfaces only as a False
        ' return.
        Try
            ' Positions twelve to fourteen carry True, Val_BorderColor and SngVal_BorderWidth, and
            ' the border width stays in millimetres like the coordinates. The vertical flag is the
            ' constant False, the angle is 0, and the rendering hint is SingleBitPerPixel.
            blnRtn = Me.PrintDrawText(e, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color,
                                      False, 0, Drawing.Text.TextRenderingHint.SingleBitPerPixel, Nothing,
                                      True, Val_BorderColor,
                                      SngVal_BorderWidth, Nothing, Nothing, False, BlnVal_FontSizeAuto)

        Catch ex As Exception

        End Try

        ' Callers that must know whether the page was written should check this value, because
        ' exceptions are not propagated.
        Return blnRtn

    End Function

    ''' <summary>
    ''' 印刷実行（枠付きテキスト印刷）
    ''' </summary>
    ''' <param name="e">印刷イベント引数</param>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="Val_Color">印刷文字の色</param>
    ''' <param name="Val_BorderColor">枠の色</param>
    ''' <param name="SngVal_BorderWidth">枠の太さ mm単位</param>
    ''' <param name="BlnVal_Vertical">文字列印刷方向(True:縦, False:横)</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawBorderText(ByRef e As PrintPageEventArgs,
                                        ByVal StrVal_Text As String,
                                        ByVal SngVal_X As Single, ByVal SngVal_Y As Single,
                                        ByVal SngVal_Width As Single, ByVal SngVal_Height As Single,
                                        ByVal Val_Color As Color, ByVal Val_BorderColor As Color,
                                        ByVal SngVal_BorderWidth As Single, ByVal BlnVal_Vertical As Boolean,
                                        ByVal BlnVal_FontSizeAuto As Boolean) As Boolean
        ' Same as the overload above, except that the caller chooses vertical or horizontal
        ' direction through BlnVal_Vertical.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' Exceptions from PrintDrawText stop here and leave blnRtn False.
        Try
            ' BlnVal_Vertical fills the eighth position, while the angle stays 0 and the hint
            ' stays SingleBitPerPixel. A vertical border box therefore differs from the overload
            ' above only in that one argument.
            blnRtn = Me.PrintDrawText(e, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color,
                                      BlnVal_Vertical, 0, Drawing.Text.TextRenderingHint.SingleBitPerPixel, Nothing,
                                      True, Val_BorderColor,
                                      SngVal_BorderWidth, Nothing, Nothing, False, BlnVal_FontSizeAuto)

        Catch ex As Exception

        End Try

        ' Reports the result of PrintDrawText, or False after a caught exception.
        Return blnRtn

    End Function

    ''' <summary>
    ''' 印刷実行（枠付きテキスト印刷）
    ''' </summary>
    ''' <param name="e">印刷イベント引数</param>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="Val_Color">印刷文字の色</param>
    ''' <param name="Val_BorderColor">枠の色</param>
    ''' <param name="SngVal_BorderWidth">枠の太さ mm単位</param>
    ''' <param name="BlnVal_Vertical">文字列印刷方向(True:縦, False:横)</param>
    ''' <param name="SngVal_Angle">文字の印字角度(deg)</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawBorderText(ByRef e As PrintPageEventArgs,
                                        ByVal StrVal_Text As String,
                                        ByVal SngVal_X As Single, ByVal SngVal_Y As Single,
                                        ByVal SngVal_Width As Single, ByVal SngVal_Height As Single,
                                        ByVal Val_Color As Color, ByVal Val_BorderColor As Color,
                                        ByVal SngVal_BorderWidth As Single, ByVal BlnVal_Vertical As Boolean,
                                        ByVal SngVal_Angle As Single,
                                        Optional BlnVal_FontSizeAuto As Boolean = False) As Boolean
        ' Adds the rotation angle. BlnVal_FontSizeAuto is Optional here and defaults to False, so
        ' a call that stops after SngVal_Angle passes False in the last position. Such an
        ' eleven-argument call ends with a number rather than a Boolean, which separates it from
        ' the overload above.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' Same error handling as the other overloads: the exception is discarded and the default
        ' result stands.
        Try
            ' SngVal_Angle reaches the ninth position unchanged. The bitmap slot is Nothing and
            ' the file-name slots are Nothing, so only border, direction and angle differ from the
            ' simplest page overload.
            blnRtn = Me.PrintDrawText(e, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color,
                                      BlnVal_Vertical, SngVal_Angle, Drawing.Text.TextRenderingHint.SingleBitPerPixel, Nothing,
                                      True, Val_BorderColor,
                                      SngVal_BorderWidth, Nothing, Nothing, False, BlnVal_FontSizeAuto)

        Catch ex As Exception

        End Try

        ' False covers both a reported failure and a thrown exception.
        Return blnRtn

    End Function

    ''' <summary>
    ''' 印刷実行（枠付きテキスト印刷）
    ''' </summary>
    ''' <param name="e">印刷イベント引数</param>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="Val_Color">印刷文字の色</param>
    ''' <param name="Val_BorderColor">枠の色</param>
    ''' <param name="SngVal_BorderWidth">枠の太さ mm単位</param>
    ''' <param name="BlnVal_Vertical">文字列印刷方向(True:縦, False:横)</param>
    ''' <param name="SngVal_Angle">文字の印字角度(deg)</param>
    ''' <param name="Val_TextRenderingHint">TextRenderingHintエニュメレータ</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawBorderText(ByRef e As PrintPageEventArgs,
                                        ByVal StrVal_Text As String,
                                        ByVal SngVal_X As Single, ByVal SngVal_Y As Single,
                                        ByVal SngVal_Width As Single, ByVal SngVal_Height As Single,
                                        ByVal Val_Color As Color, ByVal Val_BorderColor As Color,
                                        ByVal SngVal_BorderWidth As Single, ByVal BlnVal_Vertical As Boolean,
                                        ByVal SngVal_Angle As Single,
                                        ByVal Val_TextRenderingHint As Drawing.Text.TextRenderingHint,
                                        Optional BlnVal_FontSizeAuto As Boolean = False) As Boolean
        ' Page overload that also exposes the rendering hint, for callers that want something
        ' other than SingleBitPerPixel on the printed page. The font-size flag is Optional and
        ' defaults to False.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' An exception inside PrintDrawText is caught and not rethrown, so the method returns
        ' False instead.
        Try
            ' Every drawing option except the two file names comes from the caller.
            ' Val_TextRenderingHint is in the tenth position, Nothing is in the bitmap slot, and
            ' True is the border flag.
            blnRtn = Me.PrintDrawText(e, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color,
                                      BlnVal_Vertical, SngVal_Angle, Val_TextRenderingHint, Nothing, True, Val_BorderColor,
                                      SngVal_BorderWidth, Nothing, Nothing, False, BlnVal_FontSizeAuto)

        Catch ex As Exception

        End Try

        ' Returns whatever PrintDrawText returned, defaulting to False.
        Return blnRtn

    End Function

    ''' <summary>
    ''' 印刷実行（枠付きテキスト印刷）
    ''' </summary>
    ''' <param name="e">印刷イベント引数</param>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="Val_Color">印刷文字の色</param>
    ''' <param name="Val_BorderColor">枠の色</param>
    ''' <param name="SngVal_BorderWidth">枠の太さ mm単位</param>
    ''' <param name="BlnVal_Vertical">文字列印刷方向(True:縦, False:横)</param>
    ''' <param name="SngVal_Angle">文字の印字角度(deg)</param>
    ''' <param name="Val_TextRenderingHint">TextRenderingHintエニュメレータ</param>
    ''' <param name="StrVal_FileName1">着プンフォント字体ファイル名 </param>
    ''' <param name="StrVal_FileName2">PDF417用バーコード字体ファイル名</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawBorderText(ByRef e As PrintPageEventArgs,
                                        ByVal StrVal_Text As String,
                                        ByVal SngVal_X As Single, ByVal SngVal_Y As Single,
                                        ByVal SngVal_Width As Single, ByVal SngVal_Height As Single,
                                        ByVal Val_Color As Color, ByVal Val_BorderColor As Color,
                                        ByVal SngVal_BorderWidth As Single, ByVal BlnVal_Vertical As Boolean,
                                        ByVal SngVal_Angle As Single,
                                        ByVal Val_TextRenderingHint As Drawing.Text.TextRenderingHint,
                                        ByVal StrVal_FileName1 As String, ByVal StrVal_FileName2 As String,
                                        Optional BlnVal_FontSizeAuto As Boolean = False) As Boolean
        ' The fullest page overload. Besides the hint and angle, it forwards two file names,
        ' documented as a font file for the text and a font file for PDF417 barcodes.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' The empty Catch means a missing or unreadable file surfaces to the caller only as False,
        ' if PrintDrawText throws for it.
        Try
            ' StrVal_FileName1 and StrVal_FileName2 fill positions fifteen and sixteen. No other
            ' page overload sets these slots; the other four page overloads pass Nothing for both.
            ' The seventeenth position is the constant False, as in every overload.
            blnRtn = Me.PrintDrawText(e, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color,
                                      BlnVal_Vertical, SngVal_Angle, Val_TextRenderingHint, Nothing, True, Val_BorderColor,
                                      SngVal_BorderWidth, StrVal_FileName1, StrVal_FileName2, False, BlnVal_FontSizeAuto)
        Catch ex As Exception

        End Try

        ' True only if PrintDrawText completed and reported success.
        Return blnRtn

    End Function

#End Region

#Region "印刷実行（枠付き文字列ビットマップへの印刷）"

    ''' <summary>
    ''' 印刷実行（枠付き文字列ビットマップへの印刷）
    ''' </summary>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="Val_Color">印刷文字の色</param>
    ''' <param name="Val_BorderColor">枠の色</param>
    ''' <param name="SngVal_BorderWidth">枠の太さ mm単位</param>
    ''' <param name="Ref_Bmp">ビットマップ</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawBorderTextBmp(ByVal StrVal_Text As String, ByVal SngVal_X As Single,
                                           ByVal SngVal_Y As Single, ByVal SngVal_Width As Single,
                                           ByVal SngVal_Height As Single, ByVal Val_Color As Color,
                                           ByVal Val_BorderColor As Color, ByVal SngVal_BorderWidth As Single,
                                           ByRef Ref_Bmp As Bitmap,
                                           Optional BlnVal_FontSizeAuto As Boolean = False) As Boolean
        ' Bitmap counterpart of PrintDrawBorderText: Nothing in the page-event slot, Ref_Bmp in
        ' the eleventh position and True as the border flag. BlnVal_FontSizeAuto is Optional and
        ' defaults to False.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' Exceptions from drawing into the bitmap are discarded here and leave the result at
        ' False.
        Try
            ' Text is horizontal (False) and unrotated (0) with SingleBitPerPixel, and
            ' Val_BorderColor and SngVal_BorderWidth fill the border slots. For example, a width
            ' of 0.5 is passed as 0.5 millimetres, since no unit conversion happens in this
            ' wrapper.
            blnRtn = Me.PrintDrawText(Nothing, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color,
                                      False, 0, Drawing.Text.TextRenderingHint.SingleBitPerPixel,
                                      Ref_Bmp, True, Val_BorderColor,
                                      SngVal_BorderWidth, Nothing, Nothing, False, BlnVal_FontSizeAuto)

        Catch ex As Exception

        End Try

        ' Callers get False both for a failed draw and for a caught exception.
        Return blnRtn

    End Function
    ''' <summary>
    ''' 印刷実行（枠付き文字列ビットマップへの印刷）
    ''' </summary>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="Val_Color">印刷文字の色</param>
    ''' <param name="Val_BorderColor">枠の色</param>
    ''' <param name="SngVal_BorderWidth">枠の太さ mm単位</param>
    ''' <param name="BlnVal_Vertical">文字列印刷方向(True:縦, False:横)</param>
    ''' <param name="Ref_Bmp">ビットマップ</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawBorderTextBmp(ByVal StrVal_Text As String, ByVal SngVal_X As Single,
                                           ByVal SngVal_Y As Single, ByVal SngVal_Width As Single,
                                           ByVal SngVal_Height As Single, ByVal Val_Color As Color,
                                           ByVal Val_BorderColor As Color, ByVal SngVal_BorderWidth As Single,
                                           ByVal BlnVal_Vertical As Boolean,
                                           ByRef Ref_Bmp As Bitmap,
                                           Optional BlnVal_FontSizeAuto As Boolean = False) As Boolean
        ' Same as the overload above, with the text direction chosen by the caller through
        ' BlnVal_Vertical.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' The Catch below keeps any exception from reaching the caller.
        Try
            ' BlnVal_Vertical fills the eighth position, while the angle stays 0 and the hint
            ' SingleBitPerPixel. The bitmap, border flag, border color and width follow in
            ' positions eleven to fourteen.
            blnRtn = Me.PrintDrawText(Nothing, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color,
                                      BlnVal_Vertical, 0, Drawing.Text.TextRenderingHint.SingleBitPerPixel,
                                      Ref_Bmp, True, Val_BorderColor,
                                      SngVal_BorderWidth, Nothing, Nothing, False, BlnVal_FontSizeAuto)

        Catch ex As Exception

        End Try

        ' Returns the stored result or the initial False.
        Return blnRtn

    End Function

    ''' <summary>
    ''' 印刷実行（枠付き文字列ビットマップへの印刷）
    ''' </summary>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="Val_Color">印刷文字の色</param>
    ''' <param name="Val_BorderColor">枠の色</param>
    ''' <param name="SngVal_BorderWidth">枠の太さ mm単位</param>
    ''' <param name="BlnVal_Vertical">文字列印刷方向(True:縦, False:横)</param>
    ''' <param name="SngVal_Angle">文字の印字角度(deg)</param>
    ''' <param name="Ref_Bmp">ビットマップ</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawBorderTextBmp(ByVal StrVal_Text As String, ByVal SngVal_X As Single,
                                           ByVal SngVal_Y As Single, ByVal SngVal_Width As Single,
                                           ByVal SngVal_Height As Single, ByVal Val_Color As Color,
                                           ByVal Val_BorderColor As Color, ByVal SngVal_BorderWidth As Single,
                                           ByVal BlnVal_Vertical As Boolean, ByVal SngVal_Angle As Single,
                                           ByRef Ref_Bmp As Bitmap,
                                           Optional BlnVal_FontSizeAuto As Boolean = False) As Boolean
        ' Adds the rotation angle in degrees to the bordered bitmap draw. Direction and angle are
        ' separate arguments and are forwarded independently.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' As elsewhere, an exception yields False instead of propagating.
        Try
            ' SngVal_Angle is in the ninth position, and the rendering hint is still fixed at
            ' SingleBitPerPixel. Both file-name slots are Nothing.
            blnRtn = Me.PrintDrawText(Nothing, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color,
                                      BlnVal_Vertical, SngVal_Angle, Drawing.Text.TextRenderingHint.SingleBitPerPixel,
                                      Ref_Bmp, True, Val_BorderColor,
                                      SngVal_BorderWidth, Nothing, Nothing, False, BlnVal_FontSizeAuto)

        Catch ex As Exception

        End Try

        ' True only when PrintDrawText returned True.
        Return blnRtn

    End Function
    ''' <summary>
    ''' 印刷実行（枠付き文字列ビットマップへの印刷）
    ''' </summary>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="Val_Color">印刷文字の色</param>
    ''' <param name="Val_BorderColor">枠の色</param>
    ''' <param name="SngVal_BorderWidth">枠の太さ mm単位</param>
    ''' <param name="BlnVal_Vertical">文字列印刷方向(True:縦, False:横)</param>
    ''' <param name="SngVal_Angle">文字の印字角度(deg)</param>
    ''' <param name="Val_TextRenderingHint">TextRenderingHintエニュメレータ</param>
    ''' <param name="Ref_Bmp">ビットマップ</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawBorderTextBmp(ByVal StrVal_Text As String, ByVal SngVal_X As Single,
                                           ByVal SngVal_Y As Single, ByVal SngVal_Width As Single,
                                           ByVal SngVal_Height As Single, ByVal Val_Color As Color,
                                           ByVal Val_BorderColor As Color, ByVal SngVal_BorderWidth As Single,
                                           ByVal BlnVal_Vertical As Boolean, ByVal SngVal_Angle As Single,
                                           ByVal Val_TextRenderingHint As Drawing.Text.TextRenderingHint,
                                           ByRef Ref_Bmp As Bitmap,
                                           Optional BlnVal_FontSizeAuto As Boolean = False) As Boolean
        ' Bordered bitmap overload that lets the caller choose the rendering hint as well as
        ' direction and angle.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' Errors are swallowed by the empty Catch, so the only failure signal is the False return.
        Try
            ' Val_TextRenderingHint replaces the fixed SingleBitPerPixel used by the three
            ' overloads above. Everything else matches the angle overload, including Nothing for
            ' both file names.
            blnRtn = Me.PrintDrawText(Nothing, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color,
                                      BlnVal_Vertical, SngVal_Angle, Val_TextRenderingHint,
                                      Ref_Bmp, True, Val_BorderColor,
                                      SngVal_BorderWidth, Nothing, Nothing, False, BlnVal_FontSizeAuto)
        Catch ex As Exception

        End Try

        ' Returns the outcome of PrintDrawText, with False after a caught exception.
        Return blnRtn

    End Function
    ''' <summary>
    ''' 印刷実行（枠付き文字列ビットマップへの印刷）
    ''' </summary>
    ''' <param name="StrVal_Text">印刷文字列</param>
    ''' <param name="SngVal_X">印刷文字位置座標(X) mm単位</param>
    ''' <param name="SngVal_Y">印刷文字位置座標(Y) mm単位</param>
    ''' <param name="SngVal_Width">印刷文字の領域の幅 mm単位</param>
    ''' <param name="SngVal_Height">印刷文字の領域の高さ mm単位</param>
    ''' <param name="Val_Color">印刷文字の色</param>
    ''' <param name="Val_BorderColor">枠の色</param>
    ''' <param name="SngVal_BorderWidth">枠の太さ mm単位</param>
    ''' <param name="BlnVal_Vertical">文字列印刷方向(True:縦, False:横)</param>
    ''' <param name="SngVal_Angle">文字の印字角度(deg)</param>
    ''' <param name="Val_TextRenderingHint">TextRenderingHintエニュメレータ</param>
    ''' <param name="StrVal_FileName1">着フォント字体ファイル名 </param>
    ''' <param name="StrVal_FileName2">PDF417用バーコード字体ファイル名</param>
    ''' <param name="Ref_Bmp">ビットマップ</param>
    ''' <returns>True/False</returns>
    ''' <remarks>True:書込成功, False:書込失敗</remarks>
    Public Function PrintDrawBorderTextBmp(ByVal StrVal_Text As String, ByVal SngVal_X As Single,
                                           ByVal SngVal_Y As Single, ByVal SngVal_Width As Single,
                                           ByVal SngVal_Height As Single, ByVal Val_Color As Color,
                                           ByVal Val_BorderColor As Color, ByVal SngVal_BorderWidth As Single,
                                           ByVal BlnVal_Vertical As Boolean, ByVal SngVal_Angle As Single,
                                           ByVal Val_TextRenderingHint As Drawing.Text.TextRenderingHint,
                                           ByVal StrVal_FileName1 As String, ByVal StrVal_FileName2 As String,
                                           ByRef Ref_Bmp As Bitmap,
                                           Optional BlnVal_FontSizeAuto As Boolean = False) As Boolean
        ' The fullest bitmap overload: every position except the page event (Nothing) and the
        ' seventeenth (always False) comes from the caller. In the parameter list, Ref_Bmp follows
        ' the two file names.
        Dim blnRtn As Boolean = False   '関数戻り値

        ' A failure while loading the given files or drawing is reported only as a False return,
        ' because the exception is discarded below.
        Try
            ' StrVal_FileName1 and StrVal_FileName2 go to positions fifteen and sixteen, exactly
            ' as in the fullest page overload. The only other difference from that overload is
            ' that the bitmap, not the page event, is filled.
            blnRtn = Me.PrintDrawText(Nothing, StrVal_Text, SngVal_X, SngVal_Y, SngVal_Width, SngVal_Height, Val_Color,
                                      BlnVal_Vertical, SngVal_Angle, Val_TextRenderingHint,
                                      Ref_Bmp, True, Val_BorderColor,
                                      SngVal_BorderWidth, StrVal_FileName1, StrVal_FileName2, False, BlnVal_FontSizeAuto)
        Catch ex As Exception

        End Try

        ' True only when PrintDrawText returned True without throwing.
        Return blnRtn

    End Function

#End Region

End Class
