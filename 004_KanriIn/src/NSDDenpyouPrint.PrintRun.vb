' Fills the page-total cell of a layout and walks a layout's item grid, deciding by page number
' and print mode which items go to PrintSeikyuItem. It also reads customer and goods records by
' record number, looks up the configured printer for a print pattern, and prints through a
' PrintDocument. Both print routines follow the same order: attach the PrintPage handler, apply
' printer and paper settings through SetPDocument, set the run mode, print, then detach the
' handler. Page and mode decisions read the class-level IntCls_PrintPageNo and PrintHikaePage, so
' these must be set before each page is drawn.
Imports System.Drawing.Printing

Partial Public Class NSDDenpyouPrint
    Implements IDisposable

    '合計ページの合計欄にトータルの値をセットする処理
    Public Function Set_Print_Seikyuusyo_PageTotal(ByRef ClsRef_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo, ByVal IntVal_Total As Long) As Boolean

        ' The result stays False until the final assignment, so any exception, which the empty
        ' Catch swallows, is reported to the caller as False.
        Set_Print_Seikyuusyo_PageTotal = False

        Try
            Dim WK_PPI_SeikyuItems(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing

            '//合計ページの設定をセット
            WK_PPI_SeikyuItems = ClsRef_SeikyuLayoutInfo.PageTotal_EntryItems
            ' A layout with no page-total grid counts as success, since there is nothing to fill.
            If WK_PPI_SeikyuItems Is Nothing Then
                Set_Print_Seikyuusyo_PageTotal = True
                Exit Function       '//処理しない
            End If

            Dim intpageTotalIndex As Integer = 0
            ' Only rows whose index casts to Index_PageTotal are touched, and the total goes into
            ' column 1's first print string; for example, a total of 12345 becomes the text
            ' "12345".
            For intpageTotalIndex = 0 To UBound(WK_PPI_SeikyuItems)
                Select Case CType(intpageTotalIndex, NSD_SeikyuPrint.NSD_PageTotal_Index)
                    Case NSD_SeikyuPrint.NSD_PageTotal_Index.Index_PageTotal
                        WK_PPI_SeikyuItems(intpageTotalIndex, 1).Str_PrintData(0) = IntVal_Total.ToString
                End Select
            Next

            Set_Print_Seikyuusyo_PageTotal = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Reads one record by number into an untyped holder, with delete flag 0 and an empty key
    ''' array. If the read throws, the error is swallowed and the holder stays Nothing, so the
    ''' caller gets Nothing. The cast below sits outside the Try, so a record of another type would
    ''' throw to the caller.
    ''' </summary>
    Private Function GetCustomerData(ByVal Int64Val_RecodeNo As Long) As NSDSystemTable.NSDTbl_CustomerCommonInfo

        Dim CusType_CustomerCI As Object = Nothing

        Try
            Dim WK_FKeyIsNull() As Long = Nothing           'ダミー
            Dim WK_DelFlag As Integer = 0
            Try
                WK_DelFlag = 0
                Mdl_Common.ClsPub_DataFile.Read_DataFile(CusType_CustomerCI, WK_DelFlag, Cls_CustomerFileInfo.FileNo, Int64Val_RecodeNo, WK_FKeyIsNull)
            Catch ex As Exception
            End Try
        Finally
        End Try
        Return DirectCast(CusType_CustomerCI, NSDSystemTable.NSDTbl_CustomerCommonInfo)
    End Function

    ''' <summary>
    ''' Same pattern as GetCustomerData, but reads from the goods data file; a failed read yields
    ''' Nothing.
    ''' </summary>
    Private Function GetGoodsData(ByVal Int64Val_RecodeNo As Long) As NSDSystemTable.NSDTbl_GoodsCommonInfo

        Dim CusType_GoodsCI As Object = Nothing

        Try
            Dim WK_FKeyIsNull() As Long = Nothing           'ダミー
            Dim WK_DelFlag As Integer = 0
            Try
                WK_DelFlag = 0
                Mdl_Common.ClsPub_DataFile.Read_DataFile(CusType_GoodsCI, WK_DelFlag, Cls_GoodsFileInfo.FileNo, Int64Val_RecodeNo, WK_FKeyIsNull)
            Catch ex As Exception
            End Try
        Finally
        End Try
        Return DirectCast(CusType_GoodsCI, NSDSystemTable.NSDTbl_GoodsCommonInfo)
    End Function

    '// -------------------------------------------
    '// 請求書データの印刷
    '// -------------------------------------------
    Public Function Print_Seikyuusyo_Info(ByVal e As PrintPageEventArgs, ByVal ClsVal_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo, ByVal IntVal_ItemStyle As NSD_Seikyu_PrintItem_Style, ByVal IntVal_Mode As Integer) As Boolean

        ' Returns True once every cell of the chosen grid has been handled. A style not listed
        ' below leaves the grid Nothing and also returns True without drawing anything.
        Print_Seikyuusyo_Info = False

        Try
            Dim WK_PPI_SeikyuItems(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
            '// 1明細の行数
            Dim IntOneMeisailine As Integer = ClsVal_SeikyuLayoutInfo.Int_OneMeisaiCount

            ' Each style maps to its own two-dimensional grid in the layout; rows are items and
            ' columns are the cells of an item.
            Select Case IntVal_ItemStyle
                Case NSD_Seikyu_PrintItem_Style.Style_MyCompany
                    WK_PPI_SeikyuItems = ClsVal_SeikyuLayoutInfo.MyCompany_EntryItems

                Case NSD_Seikyu_PrintItem_Style.Style_Customer
                    WK_PPI_SeikyuItems = ClsVal_SeikyuLayoutInfo.CustomerAddress_EntryItems

                Case NSD_Seikyu_PrintItem_Style.Style_SeikyuMoney
                    WK_PPI_SeikyuItems = ClsVal_SeikyuLayoutInfo.SeikyuMoney_EntryItems

                Case NSD_Seikyu_PrintItem_Style.Style_Meisai
                    WK_PPI_SeikyuItems = ClsVal_SeikyuLayoutInfo.Meisai_EntryItems

                Case NSD_Seikyu_PrintItem_Style.Style_PageTotal
                    WK_PPI_SeikyuItems = ClsVal_SeikyuLayoutInfo.PageTotal_EntryItems

            End Select

            If WK_PPI_SeikyuItems Is Nothing Then
                Print_Seikyuusyo_Info = True
                Exit Function       '//処理しない
            End If

            Dim IntLoopY As Integer = 0
            Dim IntLoopX As Integer = 0

            ' Rows run over the first dimension and columns over the second. Column 0 of a row
            ' holds the item style that decides whether an extra title-and-data draw happens.
            For IntLoopY = 0 To UBound(WK_PPI_SeikyuItems)
                For IntLoopX = 0 To UBound(WK_PPI_SeikyuItems, 2)
                    With WK_PPI_SeikyuItems(IntLoopY, IntLoopX)
                        '---------------------------------------------------------------------
                        '   印刷しない設定なら抜ける
                        '---------------------------------------------------------------------
                        If .Bln_Print = False Then
                            ' Continue For here moves on to the next column of the same row.
                            Continue For
                        End If
                        '---------------------------------------------------------------------
                        '   印刷するスタイルなら抜ける
                        '---------------------------------------------------------------------
                        Select Case IntVal_ItemStyle
                            Case NSD_Seikyu_PrintItem_Style.Style_MyCompany
                                Select Case CType(IntLoopY, NSD_SeikyuPrint.NSD_MyCompanyInfo_Index)
                                    Case NSD_SeikyuPrint.NSD_MyCompanyInfo_Index.Index_Title
                                        ' On the copy page, the title row gets "(控え)" appended.
                                        ' The text is written into the grid element itself, so it
                                        ' stays there for later calls that use the same layout.
                                        If Me.PrintHikaePage Then
                                            WK_PPI_SeikyuItems(IntLoopY, 0).Str_Add_OneAfterString = "(控え)"
                                        End If
                                    ' Bank transfer rows are page-dependent. In Kake_Atena mode
                                    ' they are drawn only on page 2; in any other mode they are
                                    ' drawn on page 2 or later. For example, page 3 skips them in
                                    ' Kake_Atena mode but prints them otherwise.
                                    Case NSD_SeikyuPrint.NSD_MyCompanyInfo_Index.Index_FurikomisakiBankName To NSD_SeikyuPrint.NSD_MyCompanyInfo_Index.Index_FurikomisakiKouza_J   '//23+10=33
                                        Select Case IntVal_Mode
                                            Case PrintMode.Kake_Atena
                                                ' Any page other than 2 skips this row's cell.
                                                If IntCls_PrintPageNo <> 2 Then
                                                    Continue For
                                                End If
                                            Case Else
                                                ' Page 0 or 1 skips it; page 2 and beyond draw it.
                                                If IntCls_PrintPageNo <= 1 Then
                                                    Continue For
                                                End If
                                        End Select
                                    Case Else
                                        Exit Select
                                End Select
                            ' For the amount block only column 1 is suppressed, and column 0 is
                            ' still drawn. Kake_Atena suppresses it on page 2 only; other modes
                            ' suppress it on page 2 and every later page.
                            Case NSD_Seikyu_PrintItem_Style.Style_SeikyuMoney
                                Select Case IntVal_Mode
                                    Case PrintMode.Kake_Atena
                                        If IntCls_PrintPageNo = 2 AndAlso IntLoopX = 1 Then
                                            Continue For
                                        End If
                                    Case Else
                                        If IntCls_PrintPageNo >= 2 AndAlso IntLoopX = 1 Then
                                            Continue For
                                        End If
                                End Select
                        End Select

                        '項目名称＋印字データ
                        If WK_PPI_SeikyuItems(IntLoopY, 0).Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleNameAndData Then
                            ' For title-and-data items, column 1 gets an extra draw that pairs it
                            ' with column 0's item. Column 0 gets no extra call, so column 1 is
                            ' drawn twice in total: once with column 0's item and once with
                            ' itself.
                            Select Case IntLoopX
                                Case 0
                                Case 1
                                    PrintSeikyuItem(e, ClsVal_SeikyuLayoutInfo, WK_PPI_SeikyuItems(IntLoopY, IntLoopX), WK_PPI_SeikyuItems(IntLoopY, 0), IntOneMeisailine, ClsVal_SeikyuLayoutInfo.Cls_RunInfo)
                            End Select
                        End If
                        ' Every cell that passed the checks above is drawn, paired with itself.
                        PrintSeikyuItem(e, ClsVal_SeikyuLayoutInfo, WK_PPI_SeikyuItems(IntLoopY, IntLoopX), WK_PPI_SeikyuItems(IntLoopY, IntLoopX), IntOneMeisailine, ClsVal_SeikyuLayoutInfo.Cls_RunInfo)
                    End With
                Next
            Next

            ' Reached only when no exception occurred while drawing.
            Print_Seikyuusyo_Info = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' True only when the pattern's printer name is non-empty. A bad index or missing entry throws
    ''' inside the Try and leaves False.
    ''' </summary>
    Public Function IsSettingOkPrinter(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_PrintPattern As Integer) As Boolean
        IsSettingOkPrinter = False

        Try
            IsSettingOkPrinter = Not NSDIsNullOrEmpty(ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Int_DenpyouExclusiveNo).Cls_Printer_SettingInfoList(IntVal_PrintPattern).Str_PrinterName)

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns String.Empty when the lookup throws; otherwise returns the stored name as is.
    ''' </summary>
    Public Function GetSettingPrinter(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_PrintPattern As Integer) As String
        GetSettingPrinter = String.Empty

        Try
            GetSettingPrinter = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Int_DenpyouExclusiveNo).Cls_Printer_SettingInfoList(IntVal_PrintPattern).Str_PrinterName

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Defaults to printer print. The lookup uses the class field IntCls_DenpyouKind for the slip
    ''' kind and the argument only for the entry index, so a failed lookup keeps the default.
    ''' </summary>
    Public Function GetPrintRunMode(ByVal IntVal_DenpyouExclusiveNo As Integer) As NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode

        GetPrintRunMode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrinterPrint

        Try
            '印刷する伝票のPRunInfoを取得する
            Dim ClsInfo_RunInfoEntry As NSDPrinterInfo.RunInfoEntry = ClsPub_Denpyou_PRunInfo(IntCls_DenpyouKind).Cls_RunInfo(IntVal_DenpyouExclusiveNo)

            'PRunInfoデータ
            GetPrintRunMode = ClsInfo_RunInfoEntry.Int_Mode

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Prints the current slip kind with the chosen pattern's printer settings and layout. The
    ''' handler that draws each page is the one stored with the print info for the kind's current
    ''' exclusive number.
    ''' </summary>
    Public Sub DispDenpyou_Print(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_PrintPattern As Integer)
        Try
            Using PrintDocument As New System.Drawing.Printing.PrintDocument

                With ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Int_DenpyouExclusiveNo)
                    '// 印刷イベントのセット
                    AddHandler PrintDocument.PrintPage, .Int_Instance_Event_PrintPage

                    ' Printer, paper source, size, orientation and resolution must be applied
                    ' before Print starts.
                    SetPDocument(.Cls_Printer_SettingInfoList(IntVal_PrintPattern), PrintDocument)

                    ' After these steps, Cls_PPI holds the object returned by Clone of the
                    ' selected pattern's layout, and the page handler draws from that.
                    .Cls_PPI = Nothing
                    .Cls_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo

                    .Cls_PPI_List(IntVal_PrintPattern).Copy(.Cls_PPI)

                    'クローンをセットして印刷する
                    .Cls_PPI = DirectCast(.Cls_PPI_List(IntVal_PrintPattern).Clone, NSDPrinterPrintInfo.NSD_P_LayoutInfo)


                    ' The run entry for this exclusive number is marked as printer print only when
                    ' run info exists, so a missing run info does not stop printing.
                    If (ClsRef_DKind.Cls_RunInfo IsNot Nothing) Then
                        ClsRef_DKind.Cls_RunInfo.Cls_RunInfo(ClsRef_DKind.Int_DenpyouExclusiveNo).Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrinterPrint
                    End If

                    ' StandardPrintController prints without the progress dialog that
                    ' PrintDocument shows by default.
                    PrintDocument.PrintController = New System.Drawing.Printing.StandardPrintController

                    ' 印刷
                    PrintDocument.Print()

                    ' 印刷イベントのセット解除
                    RemoveHandler PrintDocument.PrintPage, .Int_Instance_Event_PrintPage
                End With

            End Using

        Catch ex As Exception
            ' Errors are rethrown to the caller after Using disposes the document; on that path
            ' the RemoveHandler step is skipped.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same print sequence as DispDenpyou_Print, but the settings, layout and page handler all come
    ''' from the caller instead of the slip kind's print info.
    ''' </summary>
    Public Sub OneSeikyu_Print(ByRef ClsRef_PSetting As NSDPrinterInfo.SettingInfo, ByRef ClsRef_SeikyuLayout As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo, ByVal IntVal_Instance_Event_PrintPage As System.Drawing.Printing.PrintPageEventHandler)

        Try
            Using PrintDocument As New System.Drawing.Printing.PrintDocument

                '// 印刷イベントのセット
                AddHandler PrintDocument.PrintPage, IntVal_Instance_Event_PrintPage

                SetPDocument(ClsRef_PSetting, PrintDocument)

                If (ClsRef_SeikyuLayout.Cls_RunInfo IsNot Nothing) Then
                    ClsRef_SeikyuLayout.Cls_RunInfo.Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrinterPrint
                End If

                PrintDocument.PrintController = New System.Drawing.Printing.StandardPrintController

                ' 印刷
                PrintDocument.Print()

                ' 印刷イベントのセット解除
                RemoveHandler PrintDocument.PrintPage, IntVal_Instance_Event_PrintPage

            End Using

        Catch ex As Exception
            ' Rethrown so the caller sees print failures; Using still disposes the document.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Each setting is applied only when its flag is on; anything else keeps the printer's default.
    ''' Any exception is swallowed, so the document prints with whatever was applied before the
    ''' failure.
    ''' </summary>
    Public Sub SetPDocument(ByRef ClsRef_PSetting As NSDPrinterInfo.SettingInfo, ByRef ClsRef_PDocument As System.Drawing.Printing.PrintDocument)
        Try
            With ClsRef_PSetting
                ' The printer name goes first because the paper source, size and resolution lists
                ' read below belong to the selected printer.
                If NSDIsNullOrEmpty(.Str_PrinterName) = False Then
                    '印刷するプリンターを設定する
                    ClsRef_PDocument.DefaultPageSettings.PrinterSettings.PrinterName = .Str_PrinterName
                End If

                If (.Bln_PaperSources) Then
                    For Each WK_PaperSources As System.Drawing.Printing.PaperSource In ClsRef_PDocument.PrinterSettings.PaperSources
                        ' Matches by RawKind; when nothing matches, the default paper source stays
                        ' in place.
                        If WK_PaperSources.RawKind = .Int_PaperSources Then
                            ClsRef_PDocument.DefaultPageSettings.PaperSource = WK_PaperSources
                            Exit For
                        End If
                    Next
                End If

                If (.Bln_PaperKind) Then
                    For Each WK_PaperSize As System.Drawing.Printing.PaperSize In ClsRef_PDocument.PrinterSettings.PaperSizes
                        ' Paper size is matched by RawKind in the same way, and no match keeps the
                        ' default size.
                        If WK_PaperSize.RawKind = .Int_PaperKind Then
                            ClsRef_PDocument.DefaultPageSettings.PaperSize = WK_PaperSize
                            Exit For
                        End If
                    Next
                End If

                If (.Bln_PaperLandscape) Then
                    ' Values other than vertical or horizontal leave the orientation unchanged.
                    Select Case .Int_PaperLandscape
                        Case NSDPrinterInfo.NSD_PG_PaperLandscape.Paper_Vertical
                            ClsRef_PDocument.DefaultPageSettings.Landscape = False
                        Case NSDPrinterInfo.NSD_PG_PaperLandscape.Paper_Horizontal
                            ClsRef_PDocument.DefaultPageSettings.Landscape = True
                    End Select
                End If


                ' The resolution is chosen by its position in the printer's list, not by its dpi
                ' value; for example, a stored value of 2 selects the third entry.
                If (.Bln_PrinterResolutions) Then
                    Dim IntInfoPrintres As Integer = 0
                    For Each Prn_Res As System.Drawing.Printing.PrinterResolution In ClsRef_PDocument.PrinterSettings.PrinterResolutions
                        ' If the stored position is past the end of the list, no resolution is
                        ' set.
                        If IntInfoPrintres = .Int_PrinterResolutions Then
                            ClsRef_PDocument.DefaultPageSettings.PrinterResolution = Prn_Res
                            Exit For
                        End If
                        IntInfoPrintres = IntInfoPrintres + 1
                    Next
                End If
            End With

        Catch ex As Exception

        End Try
    End Sub

    '全てのフォントをセット
    Public Sub SetAllFont(ByVal ClsVal_Font As NSDClass.NSD_FontInfo.NSDFontInfo)

        ' Keeps a clone of the font in ClsPub_AllFont and passes the same font's fields to the
        ' page-button control. Any failure is swallowed, so either step may be left undone.
        Try
            'フォント情報を記憶
            ClsPub_AllFont = DirectCast(ClsVal_Font.Clone(), NSDClass.NSD_FontInfo.NSDFontInfo)


            '// ページボタンのフォントのセット
            With ClsVal_Font

                ClsPub_NSDPBPS.SetFont(.FontName, .FontSize, .FontBold, .FontItalic, .FontStrikeout, .FontUnderline)
            End With

        Catch ex As Exception
        End Try
    End Sub

End Class
