' Prints one voucher page per PrintPage event and provides helpers for request-form layouts.
' PrintPage_End looks up the layout and run info for the current exclusive number and chooses
' margins by run mode. It then draws the entry items through PrintItem, may overlay a repeated
' banner text, and marks the printed record in the data file. Finally it sets HasMorePages or
' cancels the job. PrintPage_Seikyusyo_Start advances the shared IntCls_PrintPageNo, which
' PrintPage_End compares with IntCls_PrintEndPageNo and uses to pick the record key from
' Cls_KeysList, so it is meant to run before the page body. The other functions draw a layout's
' ruled lines, draw a calibration grid, or blank entered values before reprinting, and each
' swallows its own exceptions.
Option Strict On
Option Explicit On

Imports System.Drawing.Printing

Partial Public Class NSDDenpyouPrint
    Implements IDisposable
    'プリンターに渡すための伝票の種類番号（外部クラスからセット）
    '印刷対象のページ番号
    '印刷するページの最終ページ番号
    '自動のページカウントをしないフラグ（TRUEの場合はページ番号をカウントしない）
    '再見積もりの場合の印刷スタイル
    'キーリスト

    '全体の補正値Ｙ（チェックボックス）


#Region "印刷用メソッド"
    '*****************************************************************
    '*　機能：ページ印刷処理（終了）
    '*　引数：sender                 - イベント発生オブジェクト
    '*　　　：e                      - イベント オブジェクト
    '*　戻値：
    '*****************************************************************
    Public Sub PrintPage_End(ByVal sender As Object, ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByRef BlnRef_NextPrint As Boolean, Optional ByVal BlnVal_PrintOutSetting As Boolean = True)
        ' Any exception below is caught and discarded at the end of the method, so a failure
        ' leaves HasMorePages and Cancel as they were when it happened.
        Try
            ' Margins and item coordinates from here on are taken as millimetres.
            e.Graphics.PageUnit = GraphicsUnit.Millimeter

            '印刷時実行情報クラスの取得
            Dim ClsSub_Denpyou_PRunInfo As NSDPrinterInfo.RunInfoEntry = ClsPub_Denpyou_PRunInfo(Me.IntCls_DenpyouKind).Cls_RunInfo(ClsRef_DKind.Int_DenpyouExclusiveNo)
            '印刷クラスのコピー
            Dim ClsSub_Denpyou_PrintInfo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
            ' The layout and the second run info are indexed by the same Int_DenpyouExclusiveNo,
            ' but the mode that steers every branch below comes from the class-level run info
            ' array keyed by IntCls_DenpyouKind.
            ClsSub_Denpyou_PrintInfo = ClsRef_DKind.Cls_PrintInfo(ClsRef_DKind.Int_DenpyouExclusiveNo)
            'プリントアウト時の実行情報クラスの取得
            Dim ClsSub_Denpyou_PrintRunInfo As NSDPrinterInfo.RunInfoEntry
            ' This run info comes from the kind info itself; it is the one reset and sized in
            ' setting-check mode, and its inch height sets the banner column count.
            ClsSub_Denpyou_PrintRunInfo = ClsRef_DKind.Cls_RunInfo.Cls_RunInfo(ClsRef_DKind.Int_DenpyouExclusiveNo)

            'プリントアウト時の基本フォントのセット
            SetAllFont(ClsSub_Denpyou_PrintInfo.Cls_PPI.Cls_AllFont)

            'プリント時の実行モードにより初期値が変わる
            '左余白
            Dim SngSub_Print_LEFT As Single = 0
            '上余白
            Dim SngSub_Print_TOP As Single = 0
            ' Printer output and setting-check use the layout's configured margins, while preview
            ' ignores them and uses left 0 and top 1.
            Select Case ClsSub_Denpyou_PRunInfo.Int_Mode
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrinterPrint      'プリンターにプリントの時
                    '印刷設定の値
                    SngSub_Print_LEFT = ClsSub_Denpyou_PrintInfo.Cls_PPI.Sng_Margin_LEFT
                    SngSub_Print_TOP = ClsSub_Denpyou_PrintInfo.Cls_PPI.Sng_Margin_Top
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview      'プリントプレビューの時
                    SngSub_Print_LEFT = 0
                    SngSub_Print_TOP = 1
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck      'セッティングデータのチェックの時
                    '印刷設定の値
                    SngSub_Print_LEFT = ClsSub_Denpyou_PrintInfo.Cls_PPI.Sng_Margin_LEFT
                    SngSub_Print_TOP = ClsSub_Denpyou_PrintInfo.Cls_PPI.Sng_Margin_Top
                    'チェック結果エラーFLG初期化
                    ClsSub_Denpyou_PrintRunInfo.Bln_SettingCheckResultErr = False
                    '設定エラー項目名をクリア
                    ClsSub_Denpyou_PrintRunInfo.Str_SettingErrItem = vbNullString
                    ' Converts the paper size from inches to device dots, e.g. 300 dpi times 8.27
                    ' inches gives about 2481.
                    ClsSub_Denpyou_PrintRunInfo.Sng_PaperSize_Width = e.Graphics.DpiX * ClsSub_Denpyou_PrintRunInfo.Sng_PaperSize_Inch_Width
                    ClsSub_Denpyou_PrintRunInfo.Sng_PaperSize_Height = e.Graphics.DpiY * ClsSub_Denpyou_PrintRunInfo.Sng_PaperSize_Inch_Height
            End Select

            Dim IntSub_loop As Integer = 0
            Select Case ClsSub_Denpyou_PRunInfo.Int_Mode
                '***********************************************************************
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck
                    ' In setting-check mode items are drawn one at a time so the first failing
                    ' item can be named; the most recent Style_Name item is remembered as a
                    ' prefix.
                    Dim StrSub_Kamoku_Name As String
                    StrSub_Kamoku_Name = vbNullString
                    For IntSub_loop = 0 To ClsSub_Denpyou_PrintInfo.Cls_PPI.EntryItems.Length - 1
                        If ClsSub_Denpyou_PrintInfo.Cls_PPI.EntryItems(IntSub_loop) IsNot Nothing Then
                            PrintItem(e, ClsSub_Denpyou_PrintInfo.Cls_PPI.EntryItems(IntSub_loop), SngSub_Print_LEFT, SngSub_Print_TOP, ClsSub_Denpyou_PrintInfo.Cls_PPI.Cls_DenpyouBarcodeInfo, ClsSub_Denpyou_PRunInfo)
                            '科目名称の場合に値を記憶しておく
                            If ClsSub_Denpyou_PrintInfo.Cls_PPI.EntryItems(IntSub_loop).Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Name Then
                                StrSub_Kamoku_Name = ClsSub_Denpyou_PrintInfo.Cls_PPI.EntryItems(IntSub_loop).Str_ItemName
                            End If
                            '印刷設定がエラーの場合
                            If ClsSub_Denpyou_PRunInfo.Bln_SettingCheckResultErr = True Then
                                ' The error text becomes the item name, or "name - item" when a
                                ' name item came before it; stopping at the first error keeps
                                ' later items from overwriting it.
                                ClsSub_Denpyou_PRunInfo.Str_SettingErrItem = ClsSub_Denpyou_PrintInfo.Cls_PPI.EntryItems(IntSub_loop).Str_ItemName
                                If NSDIsNullOrEmpty(StrSub_Kamoku_Name) = False Then
                                    ClsSub_Denpyou_PRunInfo.Str_SettingErrItem = StrSub_Kamoku_Name & " - " & ClsSub_Denpyou_PRunInfo.Str_SettingErrItem
                                End If
                                Exit For
                            End If
                        End If
                    Next
                    '****************************************************************
                Case Else
                    '印刷項目エントリーを回す
                    For IntSub_loop = 0 To ClsSub_Denpyou_PrintInfo.Cls_PPI.EntryItems.Length - 1
                        ' Unlike the check branch, this loop passes every slot to PrintItem
                        ' without testing it for Nothing.
                        PrintItem(e, ClsSub_Denpyou_PrintInfo.Cls_PPI.EntryItems(IntSub_loop), SngSub_Print_LEFT, SngSub_Print_TOP, ClsSub_Denpyou_PrintInfo.Cls_PPI.Cls_DenpyouBarcodeInfo, ClsSub_Denpyou_PRunInfo)
                    Next
                    '****************************************************************
            End Select


            'サンプルプリントの場合
            If BlnPub_SampleProgram = False Then
                'サンプルの場合 ここから----------
                Select Case ClsSub_Denpyou_PRunInfo.Int_Mode
                    ' The banner is drawn only when BlnPub_SampleProgram is False and the mode is
                    ' printer output, so preview and setting-check never get it.
                    Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrinterPrint      'プリンターにプリントの時
                        ClsPub_NSDPBPS.SetFont(System.Drawing.SystemFonts.DefaultFont.Name, 11, False, False, False, False)
                        Dim SngSub_print_width As Single = 0
                        Dim SngSub_print_Height As Single = 0
                        ' PaperSize is in hundredths of an inch; the two branches assign width and
                        ' height in opposite ways depending on Landscape.
                        If e.PageSettings.Landscape = True Then
                            SngSub_print_Height = CSng(e.PageSettings.PaperSize.Height)
                            SngSub_print_width = CSng(e.PageSettings.PaperSize.Width)
                        Else
                            SngSub_print_width = CSng(e.PageSettings.PaperSize.Height)
                            SngSub_print_Height = CSng(e.PageSettings.PaperSize.Width)
                        End If

                        '印刷した文字をカットするミリサイズセット
                        SngSub_print_Height = SngSub_print_Height / 10
                        '文字の数量を求める
                        Dim IntSub_Moji_Num As Integer = CInt(SngSub_print_width / 100 / ClsSub_Denpyou_PrintRunInfo.Sng_PaperSize_Inch_Height)
                        ' Column count is the width in inches divided by the paper's inch height,
                        ' rounded, at least 1, then plus one, e.g. 1169/100/8.27 ≈ 1.41 becomes 1
                        ' and then 2.
                        If IntSub_Moji_Num <= 0 Then
                            IntSub_Moji_Num = 1
                        End If
                        '文字が回り込みをしている為２行とする
                        IntSub_Moji_Num = IntSub_Moji_Num + 1
                        ' Scales the width to 6 units per inch, e.g. 1169 becomes 70.14, which is
                        ' the upper bound of the column positions below.
                        SngSub_print_width = ((SngSub_print_width / 100) * 6)
                        Dim StrSub_Sample_Moji As String = vbNullString
                        Dim StrSub_MojiBuff As String = vbNullString
                        Dim ClsSub_NSDDate As New NSDDate
                        StrSub_Sample_Moji = "この伝票は印刷サンプルです　" & ClsSub_NSDDate.DateFormat(Now, "yyyy/MM/dd HH:mm") & " 架空ソフト工房(www.vendor-sample.example/)"
                        ' Repeat count is one tenth of the paper height divided by the text
                        ' length, truncated, plus one; the loop runs from 0 to that value
                        ' inclusive, so at least two copies are joined.
                        Dim IntSub_moji_loop As Integer = CInt(Fix(SngSub_print_Height / Len(StrSub_Sample_Moji)) + 1)
                        For IntSub_loop = 0 To IntSub_moji_loop

                            ' The first copy starts with "** " and later copies are joined with "
                            ' ** ", so the buffer reads as one continuous separated string.
                            If NSDIsNullOrEmpty(StrSub_MojiBuff) = False Then
                                StrSub_MojiBuff = StrSub_MojiBuff & " ** "
                            Else
                                StrSub_MojiBuff = "** "
                            End If
                            StrSub_MojiBuff = StrSub_MojiBuff & StrSub_Sample_Moji
                        Next

                        ' The first banner line is placed at fixed position 1, 1.
                        PrintData(e, StrSub_MojiBuff, 1, 1, 0, 0, 0, 0, 0, True, Nothing, ClsSub_Denpyou_PRunInfo, NSD_Strikethrough_LineStyle.Style_Nothing, 0, 0)


                        '「サンプル」という文字が何個入るかを求める
                        Dim SngSub_moji_X As Single = SngSub_print_width / IntSub_Moji_Num
                        Dim pp As Single
                        ' Columns are placed every width/count units, e.g. 70.14/2 = 35.07 gives
                        ' positions 35.07 and 70.14; dropping the first character shifts each
                        ' column's text.
                        For pp = SngSub_moji_X To SngSub_print_width Step SngSub_moji_X
                            PrintData(e, StrSub_MojiBuff.Substring(1), 1, pp, 0, 0, 0, 0, 0, True, Nothing, ClsSub_Denpyou_PRunInfo, NSD_Strikethrough_LineStyle.Style_Nothing, 0, 0)
                        Next pp

                        '２行目の[サンプル]を出力
                        PrintData(e, StrSub_MojiBuff.Substring(2), 1, CSng(SngSub_print_width - 1.5), 0, 0, 0, 0, 0, True, Nothing, ClsSub_Denpyou_PRunInfo, NSD_Strikethrough_LineStyle.Style_Nothing, 0, 0)
                        'メモリ開放
                        ClsSub_NSDDate = Nothing
                End Select
            End If
            '--------------ここまで

#Region "DBへのデータ出力"
            ' The print flag is written only when the kind maps to a known header file, a data
            ' object and data file exist, and a key list is set; BlnVal_PrintOutSetting lets the
            ' caller skip the write.
            If ClsRef_DKind.Int_HeaderFileNo <> NSDDataFile.NSD_FILE_NO.File_UnKnown AndAlso ClsRef_DKind.ObjCls_DataClassObject IsNot Nothing AndAlso ClsPub_DataFile IsNot Nothing AndAlso Cls_KeysList IsNot Nothing Then
                If BlnVal_PrintOutSetting = True Then
                    Dim Int64_HeaderNo As Long = 0
                    '呼ばれた時に印刷しているレコード番号を設定する
                    Dim Cnt As Integer = Me.IntCls_PrintPageNo
                    ' After the start handler has incremented the counter, page N uses key N-1; a
                    ' counter of 0 also maps to key 0.
                    If Cnt > 0 Then
                        Cnt = Cnt - 1
                    Else
                        '0の場合は0を設定する
                        Cnt = 0
                    End If
                    ' Keys may be search-key records or plain Long record numbers; any other type
                    ' leaves the header number at 0.
                    If TypeOf (Cls_KeysList(Cnt)) Is NSDDataFile.NSD_DATA_SearchKeyInfo Then
                        Int64_HeaderNo = DirectCast(Cls_KeysList(Cnt), NSDDataFile.NSD_DATA_SearchKeyInfo).Int64_RecodeNo
                    ElseIf TypeOf (Cls_KeysList(Cnt)) Is Long Then
                        Int64_HeaderNo = CType(Cls_KeysList(Cnt), Long)
                    End If
                    Dim ClsSub_FileLInkInfo As New NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO
                    With ClsSub_FileLInkInfo
                        ' Each array holds one element: one header file, one detail file and one
                        ' header record.
                        ReDim .Int_HeaderFileNo(0)
                        ReDim .Int_MeisaiFileNo(0)

                        ' The header and detail table numbers depend on the re-estimate style; a
                        ' style matching no case leaves both entries at their default value.
                        Select Case IntCls_DenpyouSaikenStyle
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage           '売上伝票
                                .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(37)
                                .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(38)

                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin           '入金伝票
                                .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(32)
                                .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(33)

                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire            '仕入伝票
                                .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(39)
                                .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(40)

                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai         '支払伝票
                                .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(41)
                                .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(42)
                        End Select


                        ReDim .Int64_HeaderRecodeNo(0)
                        .Int64_HeaderRecodeNo(0) = Int64_HeaderNo
                        .Int_DataStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
                        ' Details are linked to the header through the ID field named by
                        ' StrPub_Field_Name_DenpyouMeisaiID.
                        .Int_HeaderMeisaiLinkStyle = NSDDataFile.NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID
                        .Int_MeisaiHeaderID_SearchNo = 0
                        .Str_HeaderMeisaiId_Field = StrPub_Field_Name_DenpyouMeisaiID

                    End With
                    ' Writes "1" into the header's print field of that record, so each printed
                    ' page marks its voucher as printed.
                    ClsPub_DataFile.Write_DenpyouHeaderOneFiledData(ClsSub_FileLInkInfo, _
                    StrPub_Field_Name_DenpyouPrint, "1")

                End If
            End If

#End Region

            ' Setting-check renders a single page and then sets Cancel, which stops the whole
            ' print job.
            Select Case ClsSub_Denpyou_PRunInfo.Int_Mode
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck      'セッティングデータのチェックの時
                    'cancel propertyをセット
                    'すべてのプリンティングを止める
                    e.Cancel = True
                    Return
                Case Else
                    'ページループがある場合 
                    'ページループがあればTRUEをセット
                    If BlnRef_NextPrint Then
                        'ページ印刷前のカウントと最終ページをチェックして
                        'ページカウントの方が大きい場合にFALSE
                        If Me.IntCls_PrintPageNo >= Me.IntCls_PrintEndPageNo Then
                            ' More pages follow only while the counter is below the end page, e.g.
                            ' counter 3 with end page 5 continues and counter 5 stops.
                            e.HasMorePages = False
                        Else
                            e.HasMorePages = True
                        End If
                    Else
                        'デフォルトFALSE
                        e.HasMorePages = False
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub


    '*****************************************************************
    '*　機能：ページ印刷処理（開始）
    '        請求書プリントの場合のみ処理を行う
    '*　引数：sender                 - イベント発生オブジェクト
    '*　　　：e                      - イベント オブジェクト
    '*　戻値：
    '*****************************************************************
    Public Sub PrintPage_Seikyusyo_Start(ByVal sender As Object, ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        ' The counter advances only when BlnCls_SkipAutoCountPrintPageNo is True; otherwise the
        ' handler returns at once.
        Try

            If Me.BlnCls_SkipAutoCountPrintPageNo = False Then
                Return
            End If

            'ページカウントチェック（カウントがオーバーの場合は初期化する）
            If Me.IntCls_PrintPageNo >= System.Int32.MaxValue Then
                ' The counter wraps to 0 at Int32.MaxValue, so the next increment cannot overflow.
                Me.IntCls_PrintPageNo = 0
            Else
                '「前ページなし」の場合にはカウントをしない
                If Me.PrintHikaePage = True Then
                    ' While PrintHikaePage is True the page is not counted, so that page keeps the
                    ' previous number and key.
                    Exit Sub
                End If
                'ページカウント
                Me.IntCls_PrintPageNo = Me.IntCls_PrintPageNo + 1
            End If


        Catch ex As Exception
        End Try
    End Sub


    '********************************************************************************
    '太アミボックスを印刷する
    '引数    : ByVal e As System.Drawing.Printing.PrintPageEventArgs)
    '        : ByVal Cls_SeikyuLayoutInfo As nsd_seikyuu_layoutinfoinfo
    '戻り値  : Boolean
    '機能説明: 太アミボックスを印刷する
    '
    '備考    : 
    '********************************************************************************
    Public Function Print_Seikyuusyo_Keisen(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Cls_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo) As Boolean


        ' The result stays False unless the loop finishes or there are no line items, so a caught
        ' exception returns False.
        Print_Seikyuusyo_Keisen = False

        Try
            'データがない場合
            If Cls_SeikyuLayoutInfo.LineEntryItems Is Nothing Then
                Print_Seikyuusyo_Keisen = True
                Exit Function
            End If

            '印刷項目エントリーを回す
            Dim IntSub_loop As Integer
            '補正分を追加
            Dim Sng_Margin_LEFT As Single = Cls_SeikyuLayoutInfo.Sng_Margin_LEFT
            ' Layout margins are added to each item's own offset, and the vertical offset also
            ' gets the class-wide IntCls_All_Hosei_Y.
            Dim Sng_Margin_Top As Single = Cls_SeikyuLayoutInfo.Sng_Margin_Top
            'ここから枠線の取得
            With Cls_SeikyuLayoutInfo
                For IntSub_loop = 0 To .LineEntryItems.Length - 1
                    With .LineEntryItems(IntSub_loop)
                        ' Items flagged not to print are skipped; kinds matching no case fall
                        ' through the Select and draw nothing.
                        If .Bln_Print = False Then
                            Continue For
                        End If
                        Select Case .Int_Kind
                            Case NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                                ' Lines, outlines and filled boxes take the same corner and offset
                                ' arguments; only lines take an arrow cap, and filled boxes take
                                ' no width or dash style.
                                PrintLine(e, .Sng_Print_X1, .Sng_Print_Y1, .Sng_Print_X2, .Sng_Print_Y2, .Cls_Color1, .Sng_Print_Width, .Int_DashStyle, .Int_ArrowCapStyle, .Sng_Print_Hosei_X + Sng_Margin_LEFT, .Sng_Print_Hosei_Y + Me.IntCls_All_Hosei_Y + Sng_Margin_Top, Cls_SeikyuLayoutInfo.Cls_RunInfo)

                            Case NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                                PrintBox(e, .Sng_Print_X1, .Sng_Print_Y1, .Sng_Print_X2, .Sng_Print_Y2, .Cls_Color1, .Sng_Print_Width, .Int_DashStyle, .Sng_Print_Hosei_X + Sng_Margin_LEFT, .Sng_Print_Hosei_Y + Me.IntCls_All_Hosei_Y + Sng_Margin_Top, Cls_SeikyuLayoutInfo.Cls_RunInfo)

                            Case NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                                PrintBoxFull(e, .Sng_Print_X1, .Sng_Print_Y1, .Sng_Print_X2, .Sng_Print_Y2, .Cls_Color1, .Sng_Print_Hosei_X + Sng_Margin_LEFT, .Sng_Print_Hosei_Y + Me.IntCls_All_Hosei_Y + Sng_Margin_Top, Cls_SeikyuLayoutInfo.Cls_RunInfo)
                        End Select
                    End With
                Next
            End With
            Print_Seikyuusyo_Keisen = True
        Catch ex As Exception

        End Try
    End Function

    '********************************************************************************
    '補助線を引く
    '引数    : ByVal e As System.Drawing.Printing.PrintPageEventArgs)
    '戻り値  : Boolean
    '機能説明: 補助線を引く
    '
    '備考    : 
    '********************************************************************************
    Public Function Print_Seikyuusyo_HelpLine(ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Boolean

        Print_Seikyuusyo_HelpLine = False
        ' The caller's PageUnit is saved so the Finally block can restore it, because the grid is
        ' drawn in pixels and the labels in millimetres.
        Dim gg As System.Drawing.GraphicsUnit
        Dim IntSub_IchiY As Integer = 0

        Try
            gg = e.Graphics.PageUnit
            Dim ClsSub_PRunInfo As NSDPrinterInfo.RunInfoEntry = Nothing
            Try
                ' A local run info set to preview mode is passed to PrintData for the labels, kept
                ' apart from any voucher's run info.
                ClsSub_PRunInfo = New NSDPrinterInfo.RunInfoEntry
                ClsSub_PRunInfo.Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview
                e.Graphics.PageUnit = GraphicsUnit.Pixel
                Dim intSub_Page_Width As Integer
                Dim intSub_Page_Height As Integer
                ' Bounds are in hundredths of an inch, so dividing by 100 and multiplying by DPI
                ' gives pixels, e.g. 827/100 × 300 ≈ 2481.
                intSub_Page_Width = CInt(e.PageSettings.Bounds.Width / 100 * e.Graphics.DpiX)
                intSub_Page_Height = CInt(e.PageSettings.Bounds.Height / 100 * e.Graphics.DpiY)
                'ライン
                Dim intSub_Width As Integer = 0
                Dim intSub_Height As Integer = 1
                Dim IntSub_loop1 As Integer = 0
                Dim IntSub_loop2 As Integer = 0
                Dim IntSub_loop3 As Integer = 0
                Dim IntSub_loop4 As Integer = 0
                Dim ClsSub_ShapeDashStyle As System.Drawing.Drawing2D.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                ' Horizontal lines are spaced a sixth of an inch apart (DPI/6, e.g. 50 pixels at
                ' 300 dpi); every fifth line is solid and the rest are dotted.
                intSub_Width = CInt(e.Graphics.DpiY / 6)
                For IntSub_loop1 = 0 To intSub_Page_Height Step intSub_Width
                    If (IntSub_IchiY Mod 5) = 0 Then
                        IntSub_IchiY = 0
                        ClsSub_ShapeDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                    Else
                        ClsSub_ShapeDashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                    End If
                    ClsPub_NSDPBPS.PrintLineBmp(e, 0, IntSub_loop1, intSub_Page_Width, IntSub_loop1, Color.Blue, Nothing, intSub_Height, ClsSub_ShapeDashStyle, NSDPrintOut.ArrowCapStyle.NoStyle)
                    IntSub_IchiY = IntSub_IchiY + 1
                Next
                ' Vertical lines are spaced a tenth of an inch apart (DPI/10); again every fifth
                ' line is solid.
                intSub_Width = CInt(e.Graphics.DpiX / 10)
                For IntSub_loop2 = 0 To intSub_Page_Width Step intSub_Width
                    If (IntSub_loop3 Mod 5) = 0 Then
                        IntSub_loop3 = 0
                        ClsSub_ShapeDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                    Else
                        ClsSub_ShapeDashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                    End If
                    ClsPub_NSDPBPS.PrintLineBmp(e, IntSub_loop2, 0, IntSub_loop2, intSub_Page_Height, Color.Blue, Nothing, intSub_Height, ClsSub_ShapeDashStyle, NSDPrintOut.ArrowCapStyle.NoStyle)
                    IntSub_loop3 = IntSub_loop3 + 1
                Next

                ' Labels are drawn after switching back to millimetres, using a bold 10-point menu
                ' font.
                e.Graphics.PageUnit = GraphicsUnit.Millimeter
                ClsPub_NSDPBPS.SetFont(System.Windows.Forms.SystemInformation.MenuFont.Name, 10, True, False, False, False)

                Dim StrSub_Data As String = vbNullString
                ' Both counters restart at 0 so the labels count grid lines from the page edge.
                IntSub_loop3 = 0
                IntSub_IchiY = 0
                intSub_Width = CInt(e.Graphics.DpiY / 6)
                ' Every fifth row index is printed, and the index itself is used as the Y position
                ' in the current unit.
                For IntSub_loop4 = 0 To intSub_Page_Height Step intSub_Width
                    If (IntSub_IchiY Mod 5) = 0 Then
                        StrSub_Data = IntSub_IchiY.ToString
                        PrintData(e, StrSub_Data, 0, IntSub_IchiY, 0, 0, 0, 0, 0, True, Color.Blue, ClsSub_PRunInfo, NSD_Strikethrough_LineStyle.Style_Nothing, 0, 0)
                    End If
                    IntSub_IchiY = IntSub_IchiY + 1
                Next
                intSub_Width = CInt(e.Graphics.DpiX / 10)
                ' Every fifth column index is printed, and the index itself is used as the X
                ' position.
                For IntSub_loop2 = 0 To intSub_Page_Width Step intSub_Width
                    If (IntSub_loop3 Mod 5) = 0 Then
                        StrSub_Data = IntSub_loop3.ToString
                        PrintData(e, StrSub_Data, IntSub_loop3, 0, 0, 0, 0, 0, 0, True, Color.Blue, ClsSub_PRunInfo, NSD_Strikethrough_LineStyle.Style_Nothing, 0, 0)
                    End If
                    IntSub_loop3 = IntSub_loop3 + 1
                Next

            Catch ex As Exception
            Finally
                ' The caller's unit is restored even when drawing fails; because the inner failure
                ' is caught here, the function still returns True.
                e.Graphics.PageUnit = gg
                ClsSub_PRunInfo = Nothing
            End Try
            Print_Seikyuusyo_HelpLine = True
        Catch ex As Exception

        End Try
    End Function


    ''********************************************************************************
    ''請求書の特定の項目に設定されているデータをクリアする
    ''引数    : 
    ''        : 
    ''戻り値  : Boolean
    ''機能説明: 請求書登録時に請求書登録時に「伝票登録」クリック後に
    ''          請求書データを印刷するが、登録時に不正にならないよう
    ''          手形情報項目をクリアする
    ''備考    : 
    ''********************************************************************************
    Public Function Set_Print_Seikyuusyo_DataClear(ByRef ClsRef_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo) As Boolean

        Set_Print_Seikyuusyo_DataClear = False

        Try

            '請求書データをセットする配列を回す
            Dim IntSub_Info_loop As Integer
            ' Walks the five item groups by index; group 3 assigns nothing, so its buffer stays
            ' Nothing and the group is skipped.
            For IntSub_Info_loop = 0 To 4
                'バッファにItemsをセット
                Dim ClsSub_ITemsInfo(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
                ClsSub_ITemsInfo = Nothing

                Select Case IntSub_Info_loop
                    Case 0   '会社名等項目の配列
                        ClsSub_ITemsInfo = ClsRef_SeikyuLayoutInfo.MyCompany_EntryItems
                    Case 1   '請求先項目の配列
                        ClsSub_ITemsInfo = ClsRef_SeikyuLayoutInfo.CustomerAddress_EntryItems
                    Case 2   '請求項目の配列
                        ClsSub_ITemsInfo = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems
                    Case 3   '手形情報項目の配列

                    Case 4   '印刷同時集計項目の配列
                        ClsSub_ITemsInfo = ClsRef_SeikyuLayoutInfo.PageTotal_EntryItems
                End Select
                '項目がない場合は終了
                If ClsSub_ITemsInfo Is Nothing Then
                    Continue For
                End If


                ' Each row keeps its trailing text in column 0 and its entered values in column 1;
                ' if either is missing or Str_PrintData is Nothing, the exception is caught and
                ' the function returns False.
                Dim IntSub_First_loop As Integer
                'Itemsを回す
                For IntSub_First_loop = 0 To UBound(ClsSub_ITemsInfo, 1)

                    '請求書項目１行のOneAfter文字クリア
                    ClsSub_ITemsInfo(IntSub_First_loop, 0).Str_Add_OneAfterString = Nothing

                    '請求書項目１行目の入力項目数分ループ
                    Dim IntSub_Input_loop As Integer
                    ' Each entered value is set to Nothing while the array length stays the same,
                    ' so the layout keeps its shape for reprinting.
                    For IntSub_Input_loop = 0 To ClsSub_ITemsInfo(IntSub_First_loop, 1).Str_PrintData.Length - 1
                        'クリア
                        ClsSub_ITemsInfo(IntSub_First_loop, 1).Str_PrintData(IntSub_Input_loop) = Nothing
                    Next
                Next

            Next

            ' True is reached only when every group has been processed without an exception.
            Set_Print_Seikyuusyo_DataClear = True
        Catch ex As Exception
        End Try
    End Function


#End Region

End Class
