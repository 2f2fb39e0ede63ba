'*****************************************************************
'* NSDDenpyouPrint の描画メソッド
'*   罫線(線・四角・塗潰し四角)、バーコード、プレビュー時の伝票画像と補助線、
'*   プレビュー中かどうかの判定。
'*   座標は PrintCircle と同じく、X が 1/10 インチ、Y が 1/6 インチ単位。補正値は mm。
'*****************************************************************
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class NSDDenpyouPrint

    ''' <summary>
    ''' 指定の2点を結ぶ線を印字する
    ''' </summary>
    Public Sub PrintLine(ByVal e As PrintPageEventArgs,
                         ByVal SngVal_X1 As Single, ByVal SngVal_Y1 As Single, ByVal SngVal_X2 As Single, ByVal SngVal_Y2 As Single,
                         ByVal ClsVal_Color As Color, ByVal SngVal_LineWidth As Single, ByVal IntVal_DashStyle As DashStyle, ByVal IntVal_ArrowCapStyle As NSDPrintOut.ArrowCapStyle,
                         Optional ByVal SngVal_HoseiX As Single = 0.0, Optional ByVal SngVal_HoseiY As Single = 0.0,
                         Optional ByRef ClsRef_RunInfo As NSDPrinterInfo.RunInfoEntry = Nothing)
        ' Any exception ends the call silently; nothing is drawn and Bln_SettingCheckResultErr is
        ' left untouched.
        Try
            ' The Hosei offsets are added after scaling, so they are in mm, not in columns or
            ' rows. X 20 gives 20 / 10 × 25.4 = 50.8 mm.
            Dim SngPointX1 As Single = CType((SngVal_X1 / 10 * 25.4) + SngVal_HoseiX, Single)
            ' Y 12 gives 12 / 6 × 25.4 = 50.8 mm, so one Y step is longer than one X step.
            Dim SngPointY1 As Single = CType((SngVal_Y1 / 6 * 25.4) + SngVal_HoseiY, Single)
            Dim SngPointX2 As Single = CType((SngVal_X2 / 10 * 25.4) + SngVal_HoseiX, Single)
            Dim SngPointY2 As Single = CType((SngVal_Y2 / 6 * 25.4) + SngVal_HoseiY, Single)

            ' ClsRef_RunInfo defaults to Nothing, and reading Int_Mode on it throws. The Catch
            ' then ends the call with nothing drawn, so callers must pass an entry.
            Select Case ClsRef_RunInfo.Int_Mode
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck
                    ' Check mode only tests both end points against the paper and draws nothing.
                    CheckPrintArea(SngPointX1, SngPointY1, SngPointX2, SngPointY2, ClsRef_RunInfo)
                Case Else
                    ' Any mode other than the setting check draws the line, including preview and
                    ' real printing.
                    ClsPub_NSDPBPS.PrintLine(e, SngPointX1, SngPointY1, SngPointX2, SngPointY2, ClsVal_Color, SngVal_LineWidth, IntVal_DashStyle, IntVal_ArrowCapStyle)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 指定の2点を対角とする四角を印字する
    ''' </summary>
    Public Sub PrintBox(ByVal e As PrintPageEventArgs,
                        ByVal SngVal_X1 As Single, ByVal SngVal_Y1 As Single, ByVal SngVal_X2 As Single, ByVal SngVal_Y2 As Single,
                        ByVal ClsVal_Color As Color, ByVal SngVal_LineWidth As Single, ByVal IntVal_DashStyle As DashStyle,
                        Optional ByVal SngVal_HoseiX As Single = 0.0, Optional ByVal SngVal_HoseiY As Single = 0.0,
                        Optional ByRef ClsRef_RunInfo As NSDPrinterInfo.RunInfoEntry = Nothing)
        ' Any exception ends the call silently, as in PrintLine.
        Try
            Dim SngPointX1 As Single = CType((SngVal_X1 / 10 * 25.4) + SngVal_HoseiX, Single)
            Dim SngPointY1 As Single = CType((SngVal_Y1 / 6 * 25.4) + SngVal_HoseiY, Single)
            Dim SngPointX2 As Single = CType((SngVal_X2 / 10 * 25.4) + SngVal_HoseiX, Single)
            Dim SngPointY2 As Single = CType((SngVal_Y2 / 6 * 25.4) + SngVal_HoseiY, Single)

            Select Case ClsRef_RunInfo.Int_Mode
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck
                    ' CheckPrintArea uses the minimum and maximum of the two corners, so corner
                    ' order does not affect the check.
                    CheckPrintArea(SngPointX1, SngPointY1, SngPointX2, SngPointY2, ClsRef_RunInfo)
                Case Else
                    ' The drawer takes an origin plus a size, so the second corner becomes a width
                    ' and height. Columns 10 to 30 and rows 6 to 12 give an origin of (25.4, 25.4)
                    ' and a size of 50.8 × 25.4 mm.
                    ClsPub_NSDPBPS.PrintBox(e, SngPointX1, SngPointY1, SngPointX2 - SngPointX1, SngPointY2 - SngPointY1, ClsVal_Color, SngVal_LineWidth, IntVal_DashStyle)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 指定の2点を対角とする四角を塗り潰して印字する
    ''' </summary>
    Public Sub PrintBoxFull(ByVal e As PrintPageEventArgs,
                            ByVal SngVal_X1 As Single, ByVal SngVal_Y1 As Single, ByVal SngVal_X2 As Single, ByVal SngVal_Y2 As Single,
                            ByVal ClsVal_Color As Color,
                            Optional ByVal SngVal_HoseiX As Single = 0.0, Optional ByVal SngVal_HoseiY As Single = 0.0,
                            Optional ByRef ClsRef_RunInfo As NSDPrinterInfo.RunInfoEntry = Nothing)
        ' Any exception ends the call silently, as in PrintBox.
        Try
            Dim SngPointX1 As Single = CType((SngVal_X1 / 10 * 25.4) + SngVal_HoseiX, Single)
            Dim SngPointY1 As Single = CType((SngVal_Y1 / 6 * 25.4) + SngVal_HoseiY, Single)
            Dim SngPointX2 As Single = CType((SngVal_X2 / 10 * 25.4) + SngVal_HoseiX, Single)
            Dim SngPointY2 As Single = CType((SngVal_Y2 / 6 * 25.4) + SngVal_HoseiY, Single)

            Select Case ClsRef_RunInfo.Int_Mode
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck
                    ' The check is the same as PrintBox, with both corners tested.
                    CheckPrintArea(SngPointX1, SngPointY1, SngPointX2, SngPointY2, ClsRef_RunInfo)
                Case Else
                    ' The size is derived from the corners exactly as in PrintBox; only a fill
                    ' colour is passed, with no line width or dash style.
                    ClsPub_NSDPBPS.PrintBoxFull(e, SngPointX1, SngPointY1, SngPointX2 - SngPointX1, SngPointY2 - SngPointY1, ClsVal_Color)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' バーコードを印字する（種類ごとの印字情報は ClsVal_BarcodeInfo から取る）
    ''' </summary>
    Public Sub PrintBarcode(ByVal e As PrintPageEventArgs, ByVal StrVal_Data As String,
                            ByVal IntVal_Kind As NSDBarcodeInfo.CYRIBEX_BARCODE_KIND, ByVal ClsVal_BarcodeInfo As NSDBarcodeInfo.CYRIBEX_BARCODE_DATAINFO,
                            ByVal SngVal_X As Single, ByVal SngVal_Y As Single,
                            Optional ByVal SngVal_HoseiX As Single = 0.0, Optional ByVal SngVal_HoseiY As Single = 0.0,
                            Optional ByRef ClsRef_RunInfo As NSDPrinterInfo.RunInfoEntry = Nothing)
        ' Any exception, including one from the barcode object, ends the call silently.
        Try
            ' The barcode origin uses the same column and row conversion as the rules.
            Dim SngPointX As Single = CType((SngVal_X / 10 * 25.4) + SngVal_HoseiX, Single)
            Dim SngPointY As Single = CType((SngVal_Y / 6 * 25.4) + SngVal_HoseiY, Single)

            Select Case ClsRef_RunInfo.Int_Mode
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck
                    ' The start point is passed as both corners, so only the start is tested; the
                    ' barcode's printed extent is not checked against the paper.
                    CheckPrintArea(SngPointX, SngPointY, SngPointX, SngPointY, ClsRef_RunInfo)
                Case Else
                    ' Using disposes the NSDBarcodeInfo after printing, and also when Exit Sub
                    ' leaves early.
                    Using Cls_Barcode As New NSDBarcodeInfo(IntVal_Kind)
                        ' With Option Strict Off, DATAINFO, GUnit and Print are bound late on this
                        ' Object at run time.
                        Dim Obj_Barcode As Object = Cls_Barcode.ClsBarcode
                        ' A kind that yields no barcode object prints nothing.
                        If Obj_Barcode Is Nothing Then Exit Sub
                        ' Only the matching kind's settings from ClsVal_BarcodeInfo are copied. A
                        ' kind not listed here keeps whatever DATAINFO the object already had.
                        Select Case IntVal_Kind
                            Case NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_NW7
                                Obj_Barcode.DATAINFO = ClsVal_BarcodeInfo.Cls_PrintInfo_NW7
                            Case NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_CODE39
                                Obj_Barcode.DATAINFO = ClsVal_BarcodeInfo.Cls_PrintInfo_Code39
                            Case NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_CODE128
                                Obj_Barcode.DATAINFO = ClsVal_BarcodeInfo.Cls_PrintInfo_Code128
                            Case NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_JAN
                                Obj_Barcode.DATAINFO = ClsVal_BarcodeInfo.Cls_PrintInfo_JAN
                            Case NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_UPC
                                Obj_Barcode.DATAINFO = ClsVal_BarcodeInfo.Cls_PrintInfo_UPC
                            Case NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_ITF
                                Obj_Barcode.DATAINFO = ClsVal_BarcodeInfo.Cls_PrintInfo_ITF
                            Case NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_CODE25
                                Obj_Barcode.DATAINFO = ClsVal_BarcodeInfo.Cls_PrintInfo_Code25
                            Case NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_CODE93
                                Obj_Barcode.DATAINFO = ClsVal_BarcodeInfo.Cls_PrintInfo_Code93
                        End Select
                        '座標は mm で渡す
                        Obj_Barcode.GUnit = NSDBarcode.CYRIBEX_GRAPHICS_UNIT.Millimeter
                        ' SngPointX and SngPointY are in mm, which matches the GUnit set just
                        ' above.
                        Obj_Barcode.Print(SngPointX, SngPointY, StrVal_Data, e)
                    End Using
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' プレビュー時に伝票の用紙画像と補助線を印字する（実印刷・設定チェックでは何もしない）
    ''' </summary>
    Public Sub PrintPreview_Picture(ByVal e As PrintPageEventArgs, ByVal ClsVal_PRunInfo As NSDPrinterInfo.RunInfo,
                                    ByVal ClsVal_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        ' The caller's PageUnit is captured before the Try. The Finally then restores it on every
        ' path, including the early Exit Sub.
        Dim Cls_PageUnit As GraphicsUnit = e.Graphics.PageUnit
        Try
            ' The entry is chosen by the slip's exclusive number. An index outside Cls_RunInfo
            ' throws and lands in the Catch.
            Dim Cls_Entry As NSDPrinterInfo.RunInfoEntry = ClsVal_PRunInfo.Cls_RunInfo(ClsVal_DKind.Int_DenpyouExclusiveNo)
            ' The setting check and real printing stop here, so no picture or guide lines reach
            ' paper.
            If Cls_Entry.Int_Mode <> NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview Then Exit Sub

            ' From here on, image sizes and guide positions are given in mm.
            e.Graphics.PageUnit = GraphicsUnit.Millimeter

            '伝票の用紙画像
            If Cls_Entry.Str_DenpyouPictureFileName IsNot Nothing AndAlso
               Cls_Entry.Int_DenpyouPictureNo >= 0 AndAlso Cls_Entry.Int_DenpyouPictureNo < Cls_Entry.Str_DenpyouPictureFileName.Length Then
                ' Int_DenpyouPictureNo selects one file from the array. The bounds test just above
                ' keeps it inside the array.
                Dim StrFileName As String = Cls_Entry.Str_DenpyouPictureFileName(Cls_Entry.Int_DenpyouPictureNo)
                If String.IsNullOrEmpty(StrFileName) = False AndAlso IO.File.Exists(StrFileName) = True Then
                    ' The image is disposed as soon as it is drawn.
                    Using Cls_Image As Image = Image.FromFile(StrFileName)
                        ' Save and Restore limit the translate and rotate to the image, so the
                        ' guide lines below stay unrotated at the page origin.
                        Dim Cls_State As Drawing2D.GraphicsState = e.Graphics.Save()
                        e.Graphics.TranslateTransform(Cls_Entry.Sng_ImageX, Cls_Entry.Sng_ImageY)
                        e.Graphics.RotateTransform(Cls_Entry.Sng_ImageRotate)
                        ' The paper size in inches becomes the image size in mm: 8.5 × 11 inches
                        ' draws at 215.9 × 279.4 mm. The image is rotated about its placed
                        ' top-left corner.
                        e.Graphics.DrawImage(Cls_Image, 0.0!, 0.0!, CSng(Cls_Entry.Sng_Picture_PaperSize_Inch_Width * 25.4), CSng(Cls_Entry.Sng_Picture_PaperSize_Inch_Height * 25.4))
                        e.Graphics.Restore(Cls_State)
                    End Using
                End If
            End If

            '補助線（横は 1/6 インチ、縦は 1/10 インチごと。5本ごとに実線）
            Dim SngPageWidth As Single = CSng(e.PageSettings.Bounds.Width / 100 * 25.4)
            ' PageSettings.Bounds is in hundredths of an inch: 850 gives 850 / 100 × 25.4 = 215.9
            ' mm.
            Dim SngPageHeight As Single = CSng(e.PageSettings.Bounds.Height / 100 * 25.4)
            If Cls_Entry.Bln_Sample_Horizontal_Line = True Then
                Dim IntNo As Integer = 0
                ' There is one line per 1/6-inch row, 4.233 mm apart, starting at 0. An 11-inch
                ' page gets 67 lines, rows 0 to 66.
                For SngY As Single = 0 To SngPageHeight Step CSng(25.4 / 6)
                    Using Cls_Pen As New Pen(Color.Blue, 0.1!)
                        ' Rows 0, 5, 10 and so on stay solid; all others are dotted.
                        If IntNo Mod 5 <> 0 Then Cls_Pen.DashStyle = DashStyle.Dot
                        e.Graphics.DrawLine(Cls_Pen, 0.0!, SngY, SngPageWidth, SngY)
                    End Using
                    ' Numbers are printed only on the solid lines, at the left edge.
                    If Cls_Entry.Bln_Sample_Out_KetaNo = True AndAlso IntNo Mod 5 = 0 Then
                        e.Graphics.DrawString(IntNo.ToString, SystemFonts.MenuFont, Brushes.Blue, 0.0!, SngY)
                    End If
                    ' IntNo counts drawn lines, so the printed number equals the row number that Y
                    ' coordinates use.
                    IntNo += 1
                Next
            End If
            ' Vertical guides run once per 1/10-inch column, 2.54 mm apart, numbered along the top
            ' edge.
            If Cls_Entry.Bln_Sample_Vertical_Line = True Then
                Dim IntNo As Integer = 0
                For SngX As Single = 0 To SngPageWidth Step CSng(25.4 / 10)
                    Using Cls_Pen As New Pen(Color.Blue, 0.1!)
                        ' Columns 0, 5, 10 and so on stay solid, which is every half inch.
                        If IntNo Mod 5 <> 0 Then Cls_Pen.DashStyle = DashStyle.Dot
                        e.Graphics.DrawLine(Cls_Pen, SngX, 0.0!, SngX, SngPageHeight)
                    End Using
                    If Cls_Entry.Bln_Sample_Out_KetaNo = True AndAlso IntNo Mod 5 = 0 Then
                        e.Graphics.DrawString(IntNo.ToString, SystemFonts.MenuFont, Brushes.Blue, SngX, 0.0!)
                    End If
                    ' IntNo matches the column number that X coordinates use.
                    IntNo += 1
                Next
            End If
        Catch ex As Exception
        Finally
            ' Restoring the unit here keeps later drawing on this page in the caller's units, even
            ' after an exception.
            e.Graphics.PageUnit = Cls_PageUnit
        End Try
    End Sub

    ''' <summary>
    ''' 現在の伝票種類・排他番号の印刷がプレビューで実行されているか
    ''' </summary>
    Public Function IsPrintPreview(ByVal IntVal_DenpyouExclusiveNo As Integer) As Boolean
        ' The run info is chosen by the class field IntCls_DenpyouKind plus the given exclusive
        ' number. Both must already be set up.
        Try
            Return ClsPub_Denpyou_PRunInfo(IntCls_DenpyouKind).Cls_RunInfo(IntVal_DenpyouExclusiveNo).Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview
        Catch ex As Exception
            ' Any lookup failure, such as a missing kind, an index out of range or Nothing, counts
            ' as not previewing.
            Return False
        End Try
    End Function

    '設定チェック：始点・終点が用紙の印字範囲に入っているか
    Private Sub CheckPrintArea(ByVal SngVal_X1 As Single, ByVal SngVal_Y1 As Single, ByVal SngVal_X2 As Single, ByVal SngVal_Y2 As Single,
                               ByRef ClsRef_RunInfo As NSDPrinterInfo.RunInfoEntry)
        ' The minimum and maximum make corner order irrelevant: X1 30 and X2 10 test 10 for the
        ' negative case and 30 for the paper width. The flag is only ever set True here, so one
        ' failing item keeps the whole check failed.
        If Math.Min(SngVal_X1, SngVal_X2) < 0 OrElse Math.Min(SngVal_Y1, SngVal_Y2) < 0 Then
            'マイナスの座標はエラーとする
            ClsRef_RunInfo.Bln_SettingCheckResultErr = True
        ElseIf Math.Max(SngVal_X1, SngVal_X2) > ClsRef_RunInfo.Sng_PaperSize_Width OrElse Math.Max(SngVal_Y1, SngVal_Y2) > ClsRef_RunInfo.Sng_PaperSize_Height Then
            '印字可能範囲を超えた場合はエラーとする
            ClsRef_RunInfo.Bln_SettingCheckResultErr = True
        End If
    End Sub

End Class
