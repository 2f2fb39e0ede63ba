' Draws invoice items onto a page and runs slip and invoice print jobs through PrintDocument.
' Print_Seikyuusyo_Info is called with the PrintPageEventArgs of a page. It picks one
' two-dimensional entry grid from the invoice layout and filters the cells by their print flag,
' the current page number and the mode. It then hands each remaining cell to PrintSeikyuItem.
' DispDenpyou_Print and OneSeikyu_Print build a PrintDocument, apply saved settings through
' SetPDocument, attach the caller's PrintPage handler, mark the run as a printer print and print.
' The lookup helpers swallow exceptions and return a default value, while both print routines
' rethrow.
Option Strict On
Option Explicit On

Imports System.Drawing.Printing

Partial Public Class NSDDenpyouPrint : Implements IDisposable


    '-----------------------------------------------------------------------------***
    '-機能         : 請求書の各ページの合計を設定します
    '-戻り値       : True = 成功 / False = 失敗
    '----------------------------------------------------------------------------
    '-機能説明     : 
    '-----------------------------------------------------------------------------***
    Public Function Set_Print_Seikyuusyo_PageTotal(ByRef ClsRef_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo,
                                                   ByVal IntVal_Total As Long) As Boolean
        ' The Catch block is empty, so False comes back only when something inside the Try throws.
        Dim RtnBln As Boolean = False

        Try

            Dim ClsList_SeikyuEntrys(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
            ClsList_SeikyuEntrys = ClsRef_SeikyuLayoutInfo.PageTotal_EntryItems

            ' A layout without a page-total grid has nothing to fill, and that counts as success.
            If ClsList_SeikyuEntrys Is Nothing Then
                RtnBln = True
                Exit Try
            End If

            ' Each row's position along dimension 1 is cast to the page-total index enum, so a
            ' row's meaning comes from its index. Only the row equal to Index_PageTotal is
            ' written, and every other row is left untouched.
            For RCnt As Integer = 0 To UBound(ClsList_SeikyuEntrys, 1)
                Select Case CType(RCnt, NSD_SeikyuPrint.NSD_PageTotal_Index)
                    '繰越
                    Case NSD_SeikyuPrint.NSD_PageTotal_Index.Index_PageTotal
                        ' The total goes into column 1, the cell that Print_Seikyuusyo_Info treats
                        ' as the data cell of a title-and-data row. It is a plain ToString, so
                        ' 12345 is stored as "12345" with no separators. The grid is reached
                        ' through the layout object, so the change shows up when the page-total
                        ' grid is drawn later.
                        ClsList_SeikyuEntrys(RCnt, 1).Str_PrintData(0) = IntVal_Total.ToString()
                End Select
            Next

            RtnBln = True

        Catch ex As Exception
        Finally

        End Try

        Return RtnBln
    End Function

    '********************************************************************************
    '*  機能　　　 : 顧客ファイル情報を取得します
    '*--------------------------------------------------------------------------------
    '*  返り値　　 : 顧客ファイル情報 / Nothing= 取得失敗
    '********************************************************************************
    Private Function GetCustomerData(ByVal Int64Val_RecodeNo As Long) As NSDSystemTable.NSDTbl_CustomerCommonInfo
        ' Read_DataFile fills this Object through its first argument. If the call throws, it stays
        ' Nothing.
        Dim RtnCls As Object = Nothing

        Try

            Mdl_Common.ClsPub_DataFile.Read_DataFile(RtnCls, 0, Cls_CustomerFileInfo.FileNo, Int64Val_RecodeNo, Nothing)

        Catch ex As Exception
        Finally
        End Try

        ' When the read left Nothing, the cast yields Nothing, which matches the failure value
        ' named in the header.
        Return CType(RtnCls, NSDSystemTable.NSDTbl_CustomerCommonInfo)
    End Function

    '********************************************************************************
    '*  機能　　　 : 製品のファイル情報を取得します
    '*--------------------------------------------------------------------------------
    '*  返り値　　 : 製品のファイル情報 / Nothing= 取得失敗
    '********************************************************************************
    Private Function GetGoodsData(ByVal Int64Val_RecodeNo As Long) As NSDSystemTable.NSDTbl_GoodsCommonInfo
        ' The goods read uses the same pattern as GetCustomerData, only with the goods file
        ' number.
        Dim RtnCls As Object = Nothing

        Try

            Mdl_Common.ClsPub_DataFile.Read_DataFile(RtnCls, 0, Cls_GoodsFileInfo.FileNo, Int64Val_RecodeNo, Nothing)

        Catch ex As Exception
        Finally
        End Try

        ' When the read left Nothing, this returns Nothing as well.
        Return CType(RtnCls, NSDSystemTable.NSDTbl_GoodsCommonInfo)
    End Function

    '-----------------------------------------------------------------------------***
    '-機能         : 印刷イベント制御  請求書 一項目を印刷します
    '-戻り値       : True = 成功 / False = 失敗
    '----------------------------------------------------------------------------
    '-機能説明     : 
    '-----------------------------------------------------------------------------***
    Public Function Print_Seikyuusyo_Info(ByVal e As PrintPageEventArgs,
                                          ByVal ClsVal_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo,
                                          ByVal IntVal_ItemStyle As NSD_Seikyu_PrintItem_Style,
                                          ByVal IntVal_Mode As Integer) As Boolean
        Dim RtnBln As Boolean = False

        Try

            Dim ClsList_SeikyuEntrys(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
            ' The per-detail entry count is read once and passed unchanged to every
            ' PrintSeikyuItem call below.
            Dim IntMeisaiEntryCnt As Integer = ClsVal_SeikyuLayoutInfo.Int_OneMeisaiCount

            ' The style decides which grid of the layout is drawn. A style with no Case here
            ' leaves the grid Nothing, so nothing is printed and the result is True.
            Select Case IntVal_ItemStyle
                '----------------------------------------------------------------------
                '自社情報
                '----------------------------------------------------------------------
                Case NSD_Seikyu_PrintItem_Style.Style_MyCompany
                    ClsList_SeikyuEntrys = ClsVal_SeikyuLayoutInfo.MyCompany_EntryItems

                    '----------------------------------------------------------------------
                    '顧客への前文レイアウトリスト
                    '               住所
                    '               名前
                    '----------------------------------------------------------------------
                Case NSD_Seikyu_PrintItem_Style.Style_Customer
                    ClsList_SeikyuEntrys = ClsVal_SeikyuLayoutInfo.CustomerAddress_EntryItems

                    '----------------------------------------------------------------------
                    '請求額小計
                    '----------------------------------------------------------------------
                Case NSD_Seikyu_PrintItem_Style.Style_SeikyuMoney
                    ClsList_SeikyuEntrys = ClsVal_SeikyuLayoutInfo.SeikyuMoney_EntryItems

                    '----------------------------------------------------------------------
                    '明細
                    '----------------------------------------------------------------------
                Case NSD_Seikyu_PrintItem_Style.Style_Meisai
                    ClsList_SeikyuEntrys = ClsVal_SeikyuLayoutInfo.Meisai_EntryItems

                    '----------------------------------------------------------------------
                    'ページ計
                    '----------------------------------------------------------------------
                Case NSD_Seikyu_PrintItem_Style.Style_PageTotal
                    ClsList_SeikyuEntrys = ClsVal_SeikyuLayoutInfo.PageTotal_EntryItems

            End Select

            If ClsList_SeikyuEntrys Is Nothing Then
                RtnBln = True
                Exit Try
            End If

            ' Rows run along dimension 1 and columns along dimension 2. Each cell is filtered and
            ' drawn on its own, so a Continue For below skips only the current cell, not the whole
            ' row.
            For RCnt As Integer = 0 To UBound(ClsList_SeikyuEntrys, 1)
                For CCnt As Integer = 0 To UBound(ClsList_SeikyuEntrys, 2)

                    ' A cell whose print flag is off is never drawn, whatever the page or mode.
                    If ClsList_SeikyuEntrys(RCnt, CCnt).Bln_Print = False Then
                        Continue For
                    End If

                    ' The page rules use the class field IntCls_PrintPageNo, the page now being
                    ' drawn. In mode 1 these items print only on page 2 exactly. In any other mode
                    ' they print on page 2 and every later page.
                    Select Case IntVal_ItemStyle
                        Case NSD_Seikyu_PrintItem_Style.Style_MyCompany
                            Select Case CType(RCnt, NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index)
                                Case NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.Index_Title
                                    ' The copy-marker suffix is written into column 0 of the title
                                    ' row, the cell itself. Once set, it stays on that cell for
                                    ' any later draw of the same layout unless other code clears
                                    ' it.
                                    If PrintHikaePage = True Then
                                        ClsList_SeikyuEntrys(RCnt, 0).Str_Add_OneAfterString = "(控え)"
                                    End If
                                Case NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.PhotoItem1, NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.PhotoItem2,
                                     NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.PhotoItem3, NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.PhotoItem4,
                                     NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.PhotoItem5, NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.PhotoItem6,
                                     NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.PhotoItem7, NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.PhotoItem8,
                                     NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.PhotoItem9, NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.PhotoItem10
                                    '写真のは再プレビューかを判定する
                                    Select Case IntVal_Mode
                                        ' Mode 1 example: photos print on page 2 but are skipped
                                        ' on pages 1 and 3.
                                        Case 1
                                            If IntCls_PrintPageNo <> 2 Then
                                                Continue For
                                            End If
                                        Case Else
                                            ' In any other mode, photos are skipped only on page
                                            ' 1. Page 3, for example, still prints them.
                                            If (IntCls_PrintPageNo <= 1) Then
                                                Continue For
                                            End If
                                    End Select
                                    'メッセージ(2枚目以降)は2枚目以降にだけ印字する(写真・請求額と同じページの判定)
                                Case NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.Index_After_Msg1 To NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.Index_After_Msg10
                                    ' This is the same page rule as for photos, in one expression.
                                    ' Mode 1 needs page 2 exactly, and any other mode needs page 2
                                    ' or later.
                                    If Not If(IntVal_Mode = 1, IntCls_PrintPageNo = 2, IntCls_PrintPageNo >= 2) Then Continue For
                            End Select
                        ' For the invoice amount only column 1 is held back on the later pages;
                        ' the other columns still print. For example, in mode 0 on page 3 column 0
                        ' prints and column 1 is skipped.
                        Case NSD_Seikyu_PrintItem_Style.Style_SeikyuMoney
                            '2ページのみの対応なのでprintpage=2 は印字しない
                            Select Case IntVal_Mode
                                Case 1
                                    If IntCls_PrintPageNo = 2 Then
                                        If CCnt = 1 Then
                                            Continue For
                                        End If
                                    End If
                                Case Else
                                    If (IntCls_PrintPageNo >= 2) Then
                                        If CCnt = 1 Then
                                            Continue For
                                        End If
                                    End If
                            End Select

                    End Select

                    ' The row type is always read from column 0, so the whole row shares the style
                    ' of its first cell.
                    Select Case ClsList_SeikyuEntrys(RCnt, 0).Int_ItemStyle
                        '----------------------------------------------------------------------
                        '項目名と項目データ
                        '----------------------------------------------------------------------
                        Case NSDClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                            ' The condition reduces to CCnt = 1. For a title-and-data row the data
                            ' cell is drawn here with the row's column 0 entry as the second item.
                            ' The general call below then draws it a second time on its own.
                            If CCnt <> 0 AndAlso CCnt = 1 Then
                                PrintSeikyuItem(e, ClsVal_SeikyuLayoutInfo, ClsList_SeikyuEntrys(RCnt, CCnt), ClsList_SeikyuEntrys(RCnt, 0), IntMeisaiEntryCnt, ClsVal_SeikyuLayoutInfo.Cls_RunInfo)
                            End If
                    End Select

                    '印刷処理実行
                    PrintSeikyuItem(e, ClsVal_SeikyuLayoutInfo, ClsList_SeikyuEntrys(RCnt, CCnt), ClsList_SeikyuEntrys(RCnt, CCnt), IntMeisaiEntryCnt, ClsVal_SeikyuLayoutInfo.Cls_RunInfo)
                Next

            Next

            ' True is set only after every cell has been processed. If a draw throws partway,
            ' False is returned, and the cells already drawn stay on the page.
            RtnBln = True

        Catch ex As Exception
        Finally

        End Try

        Return RtnBln
    End Function

    '-----------------------------------------------------------------------------***
    '-機能         : プリンターから設定情報を取得し、設定があるかを返す
    '-戻り値       : True = 設定あり / False = 設定なし
    '----------------------------------------------------------------------------
    '-機能説明     : 
    '-----------------------------------------------------------------------------***
    Public Function IsSettingOkPrinter(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                       ByVal IntVal_PrintPattern As Integer) As Boolean

        Dim RtnBln As Boolean = False

        Try

            ' The path is the print info at the slip's exclusive number, then the setting at the
            ' pattern index. An index out of range or a missing object throws, and the empty Catch
            ' turns that into False.
            RtnBln = Not Mdl_Common.NSDIsNullOrEmpty(ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Int_DenpyouExclusiveNo).Cls_Printer_SettingInfoList(IntVal_PrintPattern).Str_PrinterName)

        Catch ex As Exception
        Finally

        End Try

        Return RtnBln

    End Function

    '-----------------------------------------------------------------------------***
    '-機能         : プリンターから設定情報を取得する
    '-戻り値       : プリンター情報
    '----------------------------------------------------------------------------
    '-機能説明     : 
    '-----------------------------------------------------------------------------***
    Public Function GetSettingPrinter(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                       ByVal IntVal_PrintPattern As Integer) As String

        ' An empty string is returned when the lookup throws.
        Dim RtnStr As String = String.Empty

        Try

            ' The lookup path is the same one IsSettingOkPrinter checks, and the name is returned
            ' as stored.
            RtnStr = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Int_DenpyouExclusiveNo).Cls_Printer_SettingInfoList(IntVal_PrintPattern).Str_PrinterName

        Catch ex As Exception
        Finally

        End Try

        Return RtnStr

    End Function

    '-----------------------------------------------------------------------------***
    '-機能         : 伝票印刷モードを取得します
    '-戻り値       : 伝票印刷モード
    '----------------------------------------------------------------------------
    '-機能説明     : 
    '-----------------------------------------------------------------------------***
    Public Function GetPrintRunMode(ByVal IntVal_DenpyouExclusiveNo As Integer) As NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode

        ' Run_PrinterPrint is the default and is kept when the lookup below throws.
        Dim RtnInt As NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrinterPrint

        Try

            ' The shared run info is indexed first by the class field IntCls_DenpyouKind and then
            ' by the given exclusive number. The slip kind therefore comes from instance state,
            ' not from a parameter.
            RtnInt = Mdl_SystemMain.ClsPub_Denpyou_PRunInfo(IntCls_DenpyouKind).Cls_RunInfo(IntVal_DenpyouExclusiveNo).Int_Mode

        Catch ex As Exception
        Finally

        End Try

        Return RtnInt
    End Function

    '-----------------------------------------------------------------------------***
    '-機能         : 伝票を印刷します
    '-戻り値       : なし
    '----------------------------------------------------------------------------
    '-機能説明     : 
    '-----------------------------------------------------------------------------***
    Public Sub DispDenpyou_Print(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo,
                                    ByVal IntVal_PrintPattern As Integer)
        Try

            ' Using disposes the document even when Print throws.
            Using PDs As New PrintDocument

                With ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Int_DenpyouExclusiveNo)
                    ' The handler stored with this slip's print info draws each page, so it must
                    ' be attached before Print.
                    AddHandler PDs.PrintPage, .Int_Instance_Event_PrintPage

                    ' The saved settings for the chosen pattern are applied before printing,
                    ' because Print uses the document's settings as they stand.
                    SetPDocument(.Cls_Printer_SettingInfoList(IntVal_PrintPattern), PDs)

                    .Cls_PPI = Nothing
                    .Cls_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo()
                    '---------------------------------------------------
                    '内容をコピーするのではなく伝票印刷タイプのアドレス
                    'をコピーしている人がいるのでクローンを作成
                    .Cls_PPI_List(IntVal_PrintPattern).Copy(.Cls_PPI)
                    ' The pattern's layout is cloned, so this run's object ends up as the Clone
                    ' result. The page handler then works on its own instance, and the stored
                    ' pattern layout is not changed by printing.
                    .Cls_PPI = CType(.Cls_PPI_List(IntVal_PrintPattern).Clone(), NSDPrinterPrintInfo.NSD_P_LayoutInfo)

                    ' The run info is optional. When present, this slip's entry is marked as a
                    ' real printer print before the pages are drawn.
                    If ClsRef_DKind.Cls_RunInfo IsNot Nothing Then
                        ClsRef_DKind.Cls_RunInfo.Cls_RunInfo(ClsRef_DKind.Int_DenpyouExclusiveNo).Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrinterPrint
                    End If

                    PDs.PrintController = New Printing.StandardPrintController
                    ' Print returns after the PrintPage handler has been raised for every page,
                    ' that is, until the handler leaves HasMorePages False.
                    PDs.Print()

                    ' If Print throws, this removal is skipped. The document is still disposed by
                    ' the Using block.
                    RemoveHandler PDs.PrintPage, .Int_Instance_Event_PrintPage
                End With

            End Using

        Catch ex As Exception
            ' Unlike the lookup helpers, print failures are passed on to the caller.
            Throw
        Finally
        End Try

    End Sub

    '-----------------------------------------------------------------------------***
    '-機能         : 請求書を一件印刷します
    '-戻り値       : なし
    '----------------------------------------------------------------------------
    '-機能説明     : 
    '-----------------------------------------------------------------------------***
    Public Sub OneSeikyu_Print(ByRef ClsRef_PSetting As NSDPrinterInfo.SettingInfo,
                               ByRef ClsRef_SeikyuLayout As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo,
                               ByVal IntVal_Instance_Event_PrintPage As System.Drawing.Printing.PrintPageEventHandler)
        Try
            Using PDs As New PrintDocument
                ' The caller supplies both the page handler and the settings, so this routine does
                ' not depend on the slip-kind lookup that DispDenpyou_Print uses.
                AddHandler PDs.PrintPage, IntVal_Instance_Event_PrintPage

                SetPDocument(ClsRef_PSetting, PDs)

                ' Here the run info sits on the invoice layout itself and is switched to printer
                ' print when present.
                If ClsRef_SeikyuLayout.Cls_RunInfo IsNot Nothing Then
                    ClsRef_SeikyuLayout.Cls_RunInfo.Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrinterPrint
                End If

                PDs.PrintController = New Printing.StandardPrintController
                PDs.Print()

                RemoveHandler PDs.PrintPage, IntVal_Instance_Event_PrintPage
            End Using

        Catch ex As Exception
            ' Failures are rethrown so the caller can tell that the invoice was not printed.
            Throw
        Finally
        End Try

    End Sub

    '-----------------------------------------------------------------------------***
    '-機能         : プリンタークラスを設定します
    '-戻り値       : なし
    '----------------------------------------------------------------------------
    '-機能説明     : 
    '-----------------------------------------------------------------------------***
    Public Sub SetPDocument(ByRef ClsRef_PSetting As NSDPrinterInfo.SettingInfo,
                            ByRef ClsRef_PDocument As PrintDocument)
        Try

            ' The printer name is set first, because the later loops go through the paper sources,
            ' sizes and resolutions of ClsRef_PDocument.PrinterSettings. With an empty name the
            ' document keeps its default printer. Each block applies only when its flag is on, and
            ' any exception ends the routine silently with the settings made so far.
            With ClsRef_PSetting
                '-------------------------------------------------------------------------------
                'プリンターの設定
                '-------------------------------------------------------------------------------
                If NSDIsNullOrEmpty(.Str_PrinterName) = False Then
                    'プリンターの設定
                    ClsRef_PDocument.DefaultPageSettings.PrinterSettings.PrinterName = .Str_PrinterName
                End If

                '------------------------------------------------
                '用紙段
                '-------------------------------------------------------------------------------
                If .Bln_PaperSources = True Then
                    ' The tray is matched by RawKind and the first match wins. If the printer has
                    ' no source with the saved RawKind, the default tray stays.
                    For Each PPaperSource As PaperSource In ClsRef_PDocument.PrinterSettings.PaperSources
                        If PPaperSource.RawKind = .Int_PaperSources Then
                            ClsRef_PDocument.DefaultPageSettings.PaperSource = PPaperSource
                            Exit For
                        End If
                    Next
                End If

                '-------------------------------------------------------------------------------
                '用紙種別
                '-------------------------------------------------------------------------------
                If .Bln_PaperKind Then
                    ' The match is by RawKind against the sizes of the selected printer, and by
                    ' the saved name for the sizes that share RawKind 0 (Mono gives most sizes 0).
                    ' If nothing matches, the default paper size stays.
                    For Each PaperS As PaperSize In ClsRef_PDocument.PrinterSettings.PaperSizes
                        ' For example, a saved kind of 9 selects the first size with RawKind 9,
                        ' whatever its name. A saved kind of 0 also needs the paper names to
                        ' match.
                        If PaperS.RawKind = .Int_PaperKind AndAlso (.Int_PaperKind <> 0 OrElse PaperS.PaperName = .Str_PaperName) Then
                            ClsRef_PDocument.DefaultPageSettings.PaperSize = PaperS
                            Exit For
                        End If
                    Next
                End If

                '-------------------------------------------------------------------------------
                '用紙の向き
                '-------------------------------------------------------------------------------
                If .Bln_PaperLandscape Then
                    ' Only the two known orientation values change Landscape. Any other value
                    ' leaves the default orientation.
                    Select Case .Int_PaperLandscape
                        Case NSDPrinterInfo.NSD_PG_PaperLandscape.Paper_Vertical
                            ClsRef_PDocument.DefaultPageSettings.Landscape = False
                        Case NSDPrinterInfo.NSD_PG_PaperLandscape.Paper_Horizontal
                            ClsRef_PDocument.DefaultPageSettings.Landscape = True
                    End Select
                End If

                '-------------------------------------------------------------------------------
                '印刷品質解像度
                '-------------------------------------------------------------------------------
                If .Bln_PrinterResolutions Then
                    ' The resolution is saved as a position in the printer's resolution list, not
                    ' as a DPI value. A saved 2 therefore selects the third entry.
                    Dim PrintCnt As Integer = 0
                    For Each PR As PrinterResolution In ClsRef_PDocument.PrinterSettings.PrinterResolutions
                        ' If the saved position is past the end of the list, no entry matches and
                        ' the default resolution stays.
                        If PrintCnt = .Int_PrinterResolutions Then
                            ClsRef_PDocument.DefaultPageSettings.PrinterResolution = PR
                            Exit For
                        End If
                        PrintCnt += 1
                    Next
                End If

            End With

        Catch ex As Exception
        Finally
        End Try

    End Sub

    '-----------------------------------------------------------------------------***
    '-機能         : 共通項目で記録している画面の設定値を忘れて
    '-             : 最後にフォント情報を設定した値にするを行う
    '-●引数 :     : MAIN側のフォント情報クラス
    '-----------------------------------------------------------------------------***
    Public Sub SetAllFont(ByVal ClsVal_Font As NSDClass.NSD_FontInfo.NSDFontInfo)

        Try

            ' A clone is stored in shared state rather than the caller's instance. Later changes
            ' to ClsVal_Font are therefore not made through this reference.
            Mdl_SystemMain.ClsPub_AllFont = CType(ClsVal_Font.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

            With ClsVal_Font
                ' The same font values are passed on to ClsPub_NSDPBPS. Because exceptions are
                ' swallowed, a failure here leaves the stored clone set while this object keeps
                ' its previous font.
                ClsPub_NSDPBPS.SetFont(.FontName, .FontSize, .FontBold, .FontItalic, .FontStrikeout, .FontUnderline)
            End With

        Catch ex As Exception
        Finally
        End Try
    End Sub


End Class
