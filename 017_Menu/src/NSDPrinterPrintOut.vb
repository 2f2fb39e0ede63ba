' Draws an image file onto a print page, scaled either to fit the paper or to a requested physical
' size, and converts lengths given in various units into device pixels. SetPreviewBackImageFile
' loads the bitmap and works out the target rectangle in hundredths of an inch, calling
' ChangePixel when an explicit size is given. It then hands drawing to NSDPrintOut and disposes
' the bitmap afterwards. Failures are swallowed: the image method returns False and ChangePixel
' returns 0.
Imports SyneLin
Imports Bitmap = System.Drawing.Bitmap
Imports RectangleF = System.Drawing.RectangleF
Imports Image = System.Drawing.Image
Imports System.Drawing.Printing

''' <summary>
''' プリンタに印字
''' </summary>
Public Class NSDPrinterPrintOut
    Implements IDisposable

    ''' <summary>
    ''' 背景画像をプレビュー表に表示
    ''' </summary>
    ''' <param name="StrVal_ImageFileName">画像ファイル名</param>
    ''' <param name="SngVal_ActuallyWidth">実体の幅</param>
    ''' <param name="SngVal_ActuallyHeight">実体の高さ</param>
    ''' <param name="IntVal_ActuallyUnit">実態の単位（Inch）</param>
    ''' <param name="SngVal_Rotate">表示する角度</param>
    ''' <param name="SngVal_Image_X">表示位置X</param>
    ''' <param name="SngVal_Image_Y">表示位置Y</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetPreviewBackImageFile(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal StrVal_ImageFileName As String, Optional SngVal_ActuallyWidth As Single = 0, Optional SngVal_ActuallyHeight As Single = 0, Optional IntVal_ActuallyUnit As Drawing.GraphicsUnit = GraphicsUnit.Inch, Optional ByVal SngVal_Rotate As Single = 0, Optional ByVal SngVal_Image_X As Single = 0, Optional ByVal SngVal_Image_Y As Single = 0) As Boolean
        ' Stays False if any step throws, including when no bitmap was loaded and Original_bm is
        ' still Nothing when its size is read.
        SetPreviewBackImageFile = False
        Dim Original_bm As Bitmap = Nothing
        Try
            Using NsdFile As New NSDFile
                NsdFile.ReadImageFile(StrVal_ImageFileName, Original_bm)
            End Using

            Dim bm_baf As New RectangleF '原画像
            Dim bm_aft As New RectangleF '拡大後
            Dim sngRateH As Single
            Dim sngRateW As Single
            Dim sngRate As Single

            bm_baf.Height = Original_bm.Height
            bm_baf.Width = Original_bm.Width
            ' PaperSize is in hundredths of an inch, so each rate maps image pixels onto page
            ' units; e.g. paper 850x1100 with a 1700x2000 image gives rateW 0.5 and rateH 0.55.
            sngRateH = e.PageSettings.PaperSize.Height / Original_bm.Height 'Pageに合わせた時の拡大率(高さ)
            sngRateW = e.PageSettings.PaperSize.Width / Original_bm.Width   'Pageに合わせた時の拡大率(幅)
            sngRate = 0
            ' The smaller rate is taken so the whole image fits on the page; in the example above
            ' that is 0.5, giving 850x1000.
            If sngRateH > sngRateW Then '最大に近い拡大率にする
                sngRate = sngRateW
            Else
                sngRate = sngRateH
            End If

            'Graphicオブジェクト
            Dim g As System.Drawing.Graphics
            g = e.Graphics

            If SngVal_ActuallyHeight = 0 Then
                bm_aft.Height = bm_baf.Height * sngRate
            Else
                ' Converts the requested size to printer pixels, then back to hundredths of an
                ' inch; e.g. 2 inches at DpiY 600 gives 1200 pixels, then 1200/600*100 = 200. A
                ' zero size keeps the fitted dimension, so setting only one side can change the
                ' aspect ratio.
                bm_aft.Height = ChangePixel(IntVal_ActuallyUnit, CInt(e.Graphics.DpiY), True, SngVal_ActuallyHeight) / e.Graphics.DpiY * 100
            End If
            If SngVal_ActuallyWidth = 0 Then
                bm_aft.Width = bm_baf.Width * sngRate
            Else
                bm_aft.Width = ChangePixel(IntVal_ActuallyUnit, CInt(e.Graphics.DpiX), True, SngVal_ActuallyWidth) / e.Graphics.DpiX * 100
            End If
            ' The position is passed through unscaled, in the page units of the Graphics.
            bm_aft.X = SngVal_Image_X
            bm_aft.Y = SngVal_Image_Y
            Using NSD_PrintOut As New NSDPrintOut
                NSD_PrintOut.PrintDrawImage(e, Original_bm, bm_aft, bm_baf, Nothing, SngVal_Rotate)
            End Using

            Return True
        Catch ex As Exception

        Finally
            ' The bitmap is released whether drawing succeeded or failed.
            If Original_bm IsNot Nothing Then Original_bm.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' 単位の変換
    ''' </summary>
    ''' <param name="IntVal_Graphics_Unit">単位</param>
    ''' <param name="IntVal_DPI">PC-DPI</param>
    ''' <param name="BlnVal_Printer">プリンタかモニタか</param>
    ''' <param name="SngVal_Value">変換するmm数</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ChangePixel(ByVal IntVal_Graphics_Unit As NSDClass.NSD_GRAPHICS_UNIT, ByVal IntVal_DPI As Integer, ByVal BlnVal_Printer As Boolean, ByVal SngVal_Value As Single) As Integer
        ' Stays 0 if the conversion throws, e.g. on overflow in CInt.
        ChangePixel = 0
        Try
            Select Case IntVal_Graphics_Unit
                Case NSDClass.NSD_GRAPHICS_UNIT.Display
                    If BlnVal_Printer = False Then
                        ' Adding 0.9 before Fix rounds up unless the fraction is below 0.1: 2.2
                        ' becomes 3, while 2.05 stays 2.
                        ChangePixel = CInt(Fix(SngVal_Value + 0.9))
                    Else '印字
                        ' On a printer, Display units are hundredths of an inch, hence DPI/100; on
                        ' screen the value is taken as already in pixels.
                        ChangePixel = CInt(Fix(SngVal_Value * (IntVal_DPI / 100) + 0.9))
                    End If

                Case NSDClass.NSD_GRAPHICS_UNIT.Pixel
                    ChangePixel = CInt(Fix(SngVal_Value + 0.9))
                Case NSDClass.NSD_GRAPHICS_UNIT.Point
                    ChangePixel = CInt(Fix(SngVal_Value * (IntVal_DPI / 72) + 0.9))
                Case NSDClass.NSD_GRAPHICS_UNIT.Inch
                    ChangePixel = CInt(Fix(SngVal_Value * IntVal_DPI + 0.9))
                Case NSDClass.NSD_GRAPHICS_UNIT.Document
                    ' Document units are 1/300 inch.
                    ChangePixel = CInt(Fix(SngVal_Value * (IntVal_DPI / 300) + 0.9))
                Case NSDClass.NSD_GRAPHICS_UNIT.Millimeter
                    ChangePixel = CInt(Fix(SngVal_Value * (IntVal_DPI / 25.4) + 0.9))
                Case Else
                    ' Any other unit is treated as millimetres.
                    ChangePixel = CInt(Fix(SngVal_Value * (IntVal_DPI / 25.4) + 0.9))

            End Select
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Holds no resources, so Dispose does nothing; it lets callers create the class in a Using
    ''' block.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
