' Fills and draws invoice pages, and maps the current slip kind to a per-family index.
' PrintPage_Seikyusyo handles one PrintPage event at a time. Each call draws the frame and fills
' the layout entry Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind) with either sample values
' or real rows: payment rows, a payment total row and then sales rows. It then draws every item
' and sets HasMorePages to say whether another call follows. Progress between calls is kept in
' counters and flags on ClsPub_DenpyouPrint, so pages must be produced in order by successive
' events. SetUriageDenpyouHeaderInfo supplies the date and slip number for each sales slip during
' that fill.
Partial Public Class SFrm_SeikyuMain
    Inherits System.Windows.Forms.Form

#Region "メンバー"
    ''' <summary>
    ''' Text boxes whose standard font RestTextStdFont resets; it must be assigned before that
    ''' method runs.
    ''' </summary>
    Private Cls_TextBox() As NSDTextBox
    ''' <summary>
    ''' Slip kind read by SetDenpyouExclusiveNo; while it is Nothing that method changes nothing.
    ''' </summary>
    Private Cls_NowDenpyouKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
    ''' <summary>
    ''' Holds one object per customer header kind, indexed like Cls_SeikyuLayoutInfo; because
    ''' ArrayList items are typed Object, the Set_Meisai_Sample call on them is late bound.
    ''' </summary>
    Private Cls_SeikyuPrint As ArrayList
    ''' <summary>
    ''' Closing date passed to Set_Print_Seikyuusyo_MyCompany when real data is printed.
    ''' </summary>
    Private DateCls_Seikyu_PrintSimeDay As Date
    ''' <summary>
    ''' Output date passed with the closing date to Set_Print_Seikyuusyo_MyCompany.
    ''' </summary>
    Private DateCls_Seikyu_PrintOutDay As Date
    ''' <summary>
    ''' Layouts indexed by IntCls_SeikyuCustomerHeaderKind; the selected entry supplies row capacity
    ''' and run mode, and it receives every fill made while a page is printed.
    ''' </summary>
    Private Cls_SeikyuLayoutInfo() As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo
#End Region

#Region "リサイズ処理"
    ''' <summary>
    ''' Refresh invalidates and redraws the form once the user stops resizing, which raises Paint
    ''' again; any exception is discarded.
    ''' </summary>
    Private Sub SFrm_Main_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd
        Try
            '再表示
            Refresh()
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "ペイント"
    ''' <summary>
    ''' ペイントイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SFrm_Main_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            ' Runs on every repaint, including the one forced by ResizeEnd, so the menu underline
            ' is redrawn each time; failures are ignored so painting never throws.
            PaintMenuUnderLine(MenuStrip1, e) 'メニューに焦点がない時にハイライトしない
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "TextBox関数"
    ''' <summary>
    ''' テキストボックスの枠リセット関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RestTextStdFont()
        ' If Cls_TextBox is Nothing, reading Length throws and the Catch turns the call into a
        ' no-op.
        Dim IntTextBoxIndex As Integer
        Try
            For IntTextBoxIndex = 0 To Cls_TextBox.Length - 1
                ' An exception from one box leaves the loop, so the boxes after it keep their
                ' current font.
                Cls_TextBox(IntTextBoxIndex).ResetStdFont()
            Next
        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "請求書を印刷する"
    ''' <summary>
    ''' 請求書を印刷する
    ''' </summary>
    ''' <param name="sender">プリンドキュメント</param>
    ''' <param name="e">ページ印刷イベントデータ</param>
    Private Sub PrintPage_Seikyusyo(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Declared outside Try so that Finally can clear it; it is only created in the real-print
        ' branch.
        Dim NSDPrn As NSD_DenpyoDataInfo = Nothing
        Try
            Dim IntLngModeNo As Integer
            Dim Bln_IsSample As Boolean
            Dim Style As NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style
            Dim MeisaiMaxCount As Integer
            Dim IntNyukinMeisaiIndex As Integer
            ' Record number of the slip being read; only used for the ReadDenpyouData call.
            Dim LngKey As Long '現在の処理キー
            Dim SaikenStyle As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE

            Dim Nyuukin_Data As NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO
            ' Row position on the current page, shared by payment rows, the payment total row and
            ' sales rows; it restarts at 0 on every page.
            Dim NyuukinModoshi As Integer
            Dim IntDenpyouIndex As Integer
            Dim IntMeisaiStart As Integer

            Dim NyukinInfo As NSDDenpyouPrint.NSD_NYUKIN_DENPYOU_INFO
            Dim NyukinTotalInfo As NSDDenpyouPrint.NSD_NYUKIN_DENPYOU_INFO
            Dim UriageInfo As NSDDenpyouPrint.NSD_URIAGE_DENPYOU_INFO

            Dim Uriage_Data As NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO
            Dim UriageModoshi As Boolean
            Dim IntUriageMeisaiIndex As Integer
            ' Set by Set_Print_Seikyuusyo_Uriage; it decides whether the current sales slip keeps
            ' printing further detail rows on this page.
            Dim Bln_PrintLineUriage_PageTotal As Boolean '売上 ページ計行印字フラグ
            Dim Int_Uriage_PageTotal_Money As Int64 '売上　ページ計金額格納

            ' Turned off before anything on this page is drawn.
            Mdl_SystemMain.ClsPub_NSDPBPS.DrawStroke = False

            ' Unqualified members below refer to ClsPub_DenpyouPrint, whose counters and flags
            ' survive between PrintPage calls and carry where the previous page stopped.
            With Mdl_SystemMain.ClsPub_DenpyouPrint

                '次のページがある/ない
                e.HasMorePages = False
                '自動ページ加算を無効にする
                .SkipAutoCountPrintPageNo = True
                ' Layout coordinates are in millimetres, so the graphics unit is switched before
                ' Start or any drawing call uses them.
                e.Graphics.PageUnit = GraphicsUnit.Millimeter

                .PrintPage_Seikyusyo_Start(sender, e)

                ' The run mode from the layout decides whether guide lines may be drawn; it is
                ' read again further down because it may then be overridden.
                IntLngModeNo = Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind).Cls_RunInfo.Int_Mode
                'サンプル印刷で罫線も印刷するを選択しており、プレビュー表示の場合のみ罫線を印刷
                If (IntLngModeNo = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview) AndAlso _
                   (Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind).Cls_RunInfo.Bln_Sample_Horizontal_Line = True) Then
                    ' Guide lines only go on a preview page, and only when the layout asks for
                    ' horizontal lines on samples.
                    .Print_Seikyuusyo_HelpLine(e) '罫線を印刷
                End If

                ' The frame is drawn on every page, copy pages included.
                .Print_Seikyuusyo_Keisen(e, Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind)) '枠を印刷
                ' In VB "\" divides as integers and drops the remainder: 30 rows / 4 rows per
                ' line = 7, and 26 / 4 = 6. A zero row height makes the division throw, and the
                ' outer Catch then ends the job with HasMorePages still False.
                MeisaiMaxCount = Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind).Int_AllGyouCount \ Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind).Int_OneMeisaiCount

                '控えのページなら
                If .PrintHikaePage Then

                Else

                    ' Reset only on an original page. On a copy page this flag and the filled page
                    ' data from the preceding original call are kept, so the copy reprints the
                    ' same content and the closing logic still sees whether more data is pending.
                    .PrintNextPage = False

                    'ページデータをクリア
                    .Set_Print_Seikyuusyo_DataClear(Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind))

                    ' The helper only sizes the detail area for MeisaiMaxCount rows; Using
                    ' disposes it right after.
                    Using SeikyuPrintClass As New NSD_SeikyuPrint()
                        SeikyuPrintClass.Set_Meisai_DataArea(Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind), MeisaiMaxCount)
                    End Using

                End If

                IntLngModeNo = Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind).Cls_RunInfo.Int_Mode
                ' Bln_IsSample is True only when the sample-program flag is off and the configured
                ' mode is not preview; the closing Select uses it to choose the page sequence.
                Bln_IsSample = False
                If BlnPub_SampleProgram = False Then
                    If IntLngModeNo <> NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview Then
                        Bln_IsSample = True
                    End If
                    ' With BlnPub_SampleProgram False the mode is forced to preview, so the sample
                    ' branch below runs whatever the layout's configured mode is.
                    IntLngModeNo = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview
                End If

                Select Case IntLngModeNo
                    Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview 'プレビュー印刷
                        ' Fills each item style from Style_MyCompany through Style_Meisai_1 with
                        ' sample values; the detail style is handled separately.
                        For Style = NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_MyCompany To NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_Meisai_1 '起動情報をサンプル値で印字 :商品明細 を増やす
                            Select Case Style
                                Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_Meisai
                                    ' Sample detail rows are filled on every page number except
                                    ' 10.
                                    If .PrintPageNo <> 10 Then
                                        Call Cls_SeikyuPrint(IntCls_SeikyuCustomerHeaderKind).Set_Meisai_Sample(Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind), MeisaiMaxCount)
                                    End If
                                Case Else
                                    .Set_Print_Seikyuusyo_Sample(Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind), Style, .PrintPageNo)
                            End Select
                        Next
                        ' Leaves the Select at once, so the real-data branch is skipped entirely.
                        Exit Select

                    Case Else
                        ' Reader used to load each payment and sales slip by record number.
                        NSDPrn = New NSD_DenpyoDataInfo
                        ' On a copy page nothing is refilled; the page data left from the original
                        ' page is drawn again.
                        If .PrintHikaePage Then
                        Else
                            .Set_Print_Seikyuusyo_MyCompany(Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind), DateCls_Seikyu_PrintSimeDay, DateCls_Seikyu_PrintOutDay) '自社情報を印字
                            .Set_Print_Seikyuusyo_Customer(Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind)) '得意先情報を印字

                            ' The invoice amount is filled only when PrintPageNo is 0 or 1, that
                            ' is, on the first page.
                            If .PrintPageNo <= 1 Then
                                .Set_Print_Seikyuusyo_SeikyuMoney(Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind)) '請求金額を印字

                            End If
                            ' Resetting the row position and page total here is what makes each
                            ' page start empty.
                            NyuukinModoshi = 0
                            LngKey = 0
                            Int_Uriage_PageTotal_Money = 0 'ページ計金額初期化
                            If .Nyuukin_SearchKeyList IsNot Nothing Then
                                ' NyuukinDenpyouCount is the next slip to print; once it reaches
                                ' or passes the key count, payments are finished and this block is
                                ' skipped.
                                If .Nyuukin_SearchKeyList.Length > .NyuukinDenpyouCount Then
                                    NyukinInfo = New NSDDenpyouPrint.NSD_NYUKIN_DENPYOU_INFO

                                    ' Resumes at the slip where the previous page stopped.
                                    For IntDenpyouIndex = .NyuukinDenpyouCount To .Nyuukin_SearchKeyList.Length - 1
                                        LngKey = .Nyuukin_SearchKeyList(IntDenpyouIndex).Int64_RecodeNo

                                        Nyuukin_Data = Nothing
                                        SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                                        If NSDPrn.ReadDenpyouData(LngKey, SaikenStyle, Nyuukin_Data) = False Then
                                            ' If a read fails, only this slip is passed over and
                                            ' the remaining payment slips are still printed.
                                            .NyuukinDenpyouCount += 1
                                            ' The detail index must restart at 0 for the next
                                            ' slip, or a resumed index could skip its first rows.
                                            .NyuukinMeisaiCount = 0
                                            Continue For
                                        End If

                                        ' Payment date and slip number come from the first header
                                        ' record and are repeated on each detail row of the slip.
                                        With DirectCast(Nyuukin_Data.Cls_HeaerData(0), NSDSystemTable.NSDTbl_NyuukinDenpyou)
                                            'ヘッダー情報をセット
                                            NyukinInfo.Date_Day = .Date_NyukinDay
                                            NyukinInfo.Str_DenpyouNo = .Str_JisyaDenpyouNo
                                        End With

                                        ' Non-zero only when the previous page filled up partway
                                        ' through this slip.
                                        IntMeisaiStart = .NyuukinMeisaiCount
                                        For IntNyukinMeisaiIndex = IntMeisaiStart To Nyuukin_Data.Cls_MeisaiData.Length - 1
                                            ' Counted before the row is placed, so if the page
                                            ' fills on this row the next page resumes after it.
                                            ' Example: with 7 rows per page and a 10-row slip,
                                            ' page 1 prints details 0 to 6, leaves the count at 7,
                                            ' and page 2 starts at detail 7.
                                            .NyuukinMeisaiCount += 1

                                            With DirectCast(Nyuukin_Data.Cls_MeisaiData(IntNyukinMeisaiIndex), NSDSystemTable.NSDTbl_NyuukinMeisai)
                                                '入金伝票の１行に表示する内容情報をセットする
                                                NyukinInfo.Int_SettingIndex = NyuukinModoshi
                                                NyuukinModoshi = NyuukinModoshi + 1

                                                '収金額
                                                NyukinInfo.Int_Money = ConvertInt64(.Str_NyukinMoney)
                                                '手形区分名称
                                                NyukinInfo.Str_KbnName = .Str_NyukinStyleName
                                                '備考
                                                NyukinInfo.Str_Bikou = .Str_Memo
                                            End With

                                            '請求書に収金情報を設定する
                                            .Set_Print_Seikyuusyo_Nyuukin(Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind), NyukinInfo)

                                            'ページに印字できないため、一旦抜ける。
                                            If NyuukinModoshi >= MeisaiMaxCount Then
                                                ' Signals that another original page is needed; the
                                                ' end-of-page logic turns this into HasMorePages.
                                                .PrintNextPage = True
                                                ' Jumps before the slip counter is advanced, so the
                                                ' same slip is resumed on the next page from
                                                ' NyuukinMeisaiCount.
                                                GoTo Label_NyuukinEnd
                                            End If
                                        Next
                                        ' A slip printed to its end moves the counter to the next
                                        ' slip and restarts its detail index.
                                        .NyuukinDenpyouCount += 1
                                        .NyuukinMeisaiCount = 0
                                    Next
                                    ' Setting the counter past the key count (for example 5 keys
                                    ' gives 6) makes the Length check fail on later pages, so no
                                    ' payment is printed twice.
                                    .NyuukinDenpyouCount = .Nyuukin_SearchKeyList.Length + 1

                                End If
                            End If
Label_NyuukinEnd:

                            ' The total row is only considered when a payment key list exists.
                            If .Nyuukin_SearchKeyList IsNot Nothing Then
                                '収金の最終行を表示
                                If .PrintNyuukinTotalLine = False Then
                                    ' PrintNyuukinTotalLine keeps the total row to a single page;
                                    ' no total row is added when NyuukinTotalLineCount is 0.
                                    If .NyuukinTotalLineCount <> 0 Then
                                        ' If the payment loop stopped because the page was full,
                                        ' the row position equals MeisaiMaxCount, so the total row
                                        ' is left for a later page that has space.
                                        If NyuukinModoshi < MeisaiMaxCount Then '現在の印字ページに余裕がある(収金を全て印字した場合)
                                            NyukinTotalInfo = New NSDDenpyouPrint.NSD_NYUKIN_DENPYOU_INFO
                                            With NyukinTotalInfo
                                                .Int_SettingIndex = NyuukinModoshi
                                                NyuukinModoshi = NyuukinModoshi + 1
                                                ' Marks the row as a total row; the per-slip fields
                                                ' are cleared so none of the previous payment row's
                                                ' values reach it.
                                                .Int_SetStyle = NSDDenpyouPrint.NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Total
                                                .Date_Day = Nothing '・ヘッダーデータをクリア
                                                .Str_DenpyouNo = Nothing
                                                .Int_Money = Nothing
                                                .Str_KbnName = Nothing
                                                .Str_Bikou = Nothing
                                                ' The total is taken from NewTblSaiken rather than
                                                ' summed from the printed rows.
                                                .Int_TotalMoney = ClsPub_DenpyouPrint.NewTblSaiken.Int_TotalNyuukinMoney
                                            End With

                                            '請求書に収金情報を設定する
                                            .Set_Print_Seikyuusyo_Nyuukin(Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind), NyukinTotalInfo)

                                            ' Set only after the row is placed, so a full page
                                            ' postpones the total to the next page.
                                            .PrintNyuukinTotalLine = True
                                        End If
                                    End If
                                End If

                            End If

                            ' Sales rows follow the payment rows on the same page, but only when
                            ' at least one row is still free.
                            If NyuukinModoshi < MeisaiMaxCount Then
                                If .Uriage_SearchKeyList IsNot Nothing Then
                                    ' UriageDenpyouCount plays the same role for sales slips that
                                    ' NyuukinDenpyouCount plays for payments.
                                    If .Uriage_SearchKeyList.Length > .UriageDenpyouCount Then

                                        ' One object is reused for all sales slips on the page, so
                                        ' each slip's header overwrites the previous one.
                                        UriageInfo = New NSDDenpyouPrint.NSD_URIAGE_DENPYOU_INFO

                                        For IntDenpyouIndex = .UriageDenpyouCount To .Uriage_SearchKeyList.Length - 1
                                            LngKey = .Uriage_SearchKeyList(IntDenpyouIndex).Int64_RecodeNo
                                            Uriage_Data = Nothing
                                            SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                            ' An unreadable sales slip is passed over in the same
                                            ' way as a payment slip, and its detail index is
                                            ' reset.
                                            If NSDPrn.ReadDenpyouData(LngKey, SaikenStyle, Uriage_Data) = False Then
                                                .UriageDenpyouCount += 1
                                                .UriageMeisaiCount = 0
                                                Continue For
                                            End If

                                            '売上伝票ヘッダーをセットする
                                            SetUriageDenpyouHeaderInfo(UriageInfo, Uriage_Data, Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind).Int_StyleNo)

                                            ' True only for the first call on each slip during
                                            ' this page, including a slip resumed from the
                                            ' previous page; it is cleared after that call.
                                            UriageModoshi = True
                                            IntMeisaiStart = .UriageMeisaiCount
                                            For IntUriageMeisaiIndex = IntMeisaiStart To Uriage_Data.Cls_MeisaiData.Length - 1
                                                ' Advanced before printing, for the same resume
                                                ' reason as the payment detail counter.
                                                .UriageMeisaiCount = .UriageMeisaiCount + 1

                                                UriageInfo.Int_SettingIndex = NyuukinModoshi
                                                Bln_PrintLineUriage_PageTotal = False
                                                ' The page total and the flag are passed in;
                                                ' Bln_PrintLineUriage_PageTotal is cleared before
                                                ' each call, so only the call itself can set it.
                                                .Set_Print_Seikyuusyo_Uriage(Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind), UriageInfo, Uriage_Data, IntUriageMeisaiIndex, Int_Uriage_PageTotal_Money, UriageModoshi, Bln_PrintLineUriage_PageTotal)
                                                ' A sales row takes one row slot, just as a payment
                                                ' row does.
                                                NyuukinModoshi += 1

                                                'ページに印字できないため、一旦抜ける。
                                                If NyuukinModoshi >= MeisaiMaxCount Then
                                                    .PrintNextPage = True
                                                    ' As with payments, the slip counter is not
                                                    ' advanced, so the next page resumes this slip at
                                                    ' UriageMeisaiCount.
                                                    GoTo Label_UriageEnd
                                                End If

                                                If Bln_PrintLineUriage_PageTotal = False Then
                                                    ' Unless the call set the flag, the slip is closed
                                                    ' after this row and the outer loop moves to the
                                                    ' next slip.
                                                    Exit For
                                                End If

                                                UriageModoshi = False
                                            Next
                                            ' Reached by normal completion or by the Exit For
                                            ' above; both advance to the next slip.
                                            .UriageDenpyouCount += 1
                                            .UriageMeisaiCount = 0
                                        Next
                                        ' A normal finish marks all sales slips as consumed.
                                        .UriageDenpyouCount = .Uriage_SearchKeyList.Length + 1
' Reached by the jump or by normal completion. The page total is only filled when sales slips
' remained at the start of this page.
Label_UriageEnd:

                                        '売上ページ計をセット
                                        .Set_Print_Seikyuusyo_PageTotal(Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind), Int_Uriage_PageTotal_Money)
                                    End If
                                End If
                            Else
                                ' Payments used the whole page, so sales wait for the next page.
                                .PrintNextPage = True
                            End If
                            '--------------------------------------------------------

                        End If
                End Select

                '起動情報をセット
                For Style = NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_MyCompany To NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_Meisai_1 '起動情報をサンプル値で印字 :商品明細 を増やす
                    ' Draws every item style from the filled layout; this runs for sample,
                    ' original and copy pages alike.
                    Call .Print_Seikyuusyo_Info(e, Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind), Style _
                                              , Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind).Cls_RunInfo.Int_Mode)
                Next
                '印刷モードによる終了処理
                Select Case IntLngModeNo
                    Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview 'プレビュー印刷

                        ' Sample sequence: an original page is followed by its copy, and after the
                        ' copy printing continues only when PrintPageNo is 1.
                        If Bln_IsSample = True Then
                            '控えのページなら。。。
                            If .PrintHikaePage = False Then
                                ' Next call draws the copy of this page.
                                .PrintHikaePage = True
                                e.HasMorePages = True
                            Else
                                Select Case .PrintPageNo
                                    Case 1
                                        '次ページへ
                                        .PrintHikaePage = False
                                        e.HasMorePages = True
                                End Select
                            End If
                        Else
                            '控えのページなら
                            If .PrintHikaePage = False Then
                                ' Preview sequence: each page up to number 10 gets a copy page.
                                If .PrintPageNo <= 10 Then '控えがあるページ数なら。。。
                                    '控えのページへ
                                    .PrintHikaePage = True
                                    e.HasMorePages = True
                                End If
                            Else
                                Select Case .PrintPageNo
                                    ' After the copy of pages 1 to 9 another original page
                                    ' follows; after the copy of page 10 printing stops.
                                    Case 1, 2, 3, 4, 5, 6, 7, 8, 9
                                        '次ページへ
                                        .PrintHikaePage = False
                                        e.HasMorePages = True
                                End Select
                            End If
                        End If

                    Case Else '印刷の場合

                        ' When copies are enabled for the customer the flag alternates: original,
                        ' copy, original and so on.
                        If .CustomerCommonInfo.Int_SeikyuPrintHikae = 1 Then
                            '控え印刷を行う
                            .PrintHikaePage = Not .PrintHikaePage
                        End If

                        ' Continue if data is still pending or the next call must draw a copy.
                        ' Example with copies on: on the first page the flag turns True and
                        ' another page follows; on its copy the flag turns False, and printing
                        ' continues only if PrintNextPage is still True from the original page.
                        If .PrintNextPage = True Or .PrintHikaePage = True Then
                            e.HasMorePages = True
                        End If

                End Select
            End With

        Catch ex As Exception
        Finally
            ' Runs whether or not the page succeeded; an exception is swallowed by the Catch and
            ' HasMorePages stays False, which ends the job.
            NSDPrn = Nothing
        End Try
    End Sub
#End Region

#Region "売上伝票ヘッダー情報をセットする"
    ''' <summary>
    ''' 売上伝票ヘッダー情報をセットする
    ''' </summary>
    ''' <param name="ClsRef_Info">伝票情報クラス(ByRef)</param>
    ''' <param name="ClsVal_DenpyouDataInfo">伝票総合情報クラス(ByVal)</param>
    ''' <param name="IntVal_HeaderKind">ヘッダー種類</param>
    ''' <remarks></remarks>
    Private Sub SetUriageDenpyouHeaderInfo(ByRef ClsRef_Info As NSDDenpyouPrint.NSD_URIAGE_DENPYOU_INFO, ByVal ClsVal_DenpyouDataInfo As NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO, ByVal IntVal_HeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND)
        ' The row style is set first, so it is set even if the header cast below fails and the
        ' Catch ends the method.
        Try
            '印刷モードに伝票行を設定する
            ClsRef_Info.Int_SetStyle = NSDDenpyouPrint.NSD_URIAGE_DENPYOU_INFO.NSD_SettingStyle.Style_Meisai

            '指定されたヘッダー情報を取得する
            Select Case IntVal_HeaderKind
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    With DirectCast(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info)
                        ' The per-kind system setting selects which header date is printed as the
                        ' slip date; a setting with no matching Case leaves Date_Day as it was,
                        ' which in the caller's reused object is the previous slip's date.
                        Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01).Int_SeikyuTaisyouDay
                            Case 0
                                ClsRef_Info.Date_Day = .Date_Day01
                            Case 1
                                ClsRef_Info.Date_Day = .Date_Day02
                        End Select
                        '伝票№
                        ClsRef_Info.Str_DenpyouNo = .Str_AitesakiDenpyouNo
                    End With
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    With DirectCast(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info)
                        Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02).Int_SeikyuTaisyouDay
                            Case 0
                                ClsRef_Info.Date_Day = .Date_Day01
                            Case 1
                                ClsRef_Info.Date_Day = .Date_Day02
                        End Select
                        '伝票№
                        ClsRef_Info.Str_DenpyouNo = .Str_AitesakiDenpyouNo
                    End With
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    With DirectCast(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info)
                        Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu).Int_SeikyuTaisyouDay
                            Case 0
                                ClsRef_Info.Date_Day = .Date_Day01
                            Case 1
                                ' For this kind, setting 1 selects the receipt date rather than a
                                ' second day field.
                                ClsRef_Info.Date_Day = .Date_JyuryouDay
                        End Select
                        '伝票№
                        ClsRef_Info.Str_DenpyouNo = .Str_AitesakiDenpyouNo
                    End With
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    With DirectCast(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info)
                        Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi).Int_SeikyuTaisyouDay
                            Case 0
                                ClsRef_Info.Date_Day = .Date_Day01
                            Case 1
                                ClsRef_Info.Date_Day = .Date_Day02
                        End Select
                        '伝票№
                        ClsRef_Info.Str_DenpyouNo = .Str_AitesakiDenpyouNo
                    End With
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    With DirectCast(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info)
                        Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai).Int_SeikyuTaisyouDay
                            Case 0
                                ClsRef_Info.Date_Day = .Date_Day01
                            Case 1
                                ClsRef_Info.Date_Day = .Date_Day02
                            ' Only this kind and Turnaround accept setting 2, which selects the
                            ' actual delivery date.
                            Case 2
                                ClsRef_Info.Date_Day = .Date_JitunouhinDay
                        End Select
                        '伝票№
                        ClsRef_Info.Str_DenpyouNo = .Str_AitesakiDenpyouNo
                    End With
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    With DirectCast(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info)
                        Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C).Int_SeikyuTaisyouDay
                            Case 0
                                ' Types C and E and Sports accept only setting 0, so any other
                                ' setting leaves the date unchanged.
                                ClsRef_Info.Date_Day = .Date_Day01
                        End Select
                        '伝票№
                        ClsRef_Info.Str_DenpyouNo = .Str_AitesakiDenpyouNo
                    End With
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    With DirectCast(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info)
                        Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E).Int_SeikyuTaisyouDay
                            Case 0
                                ClsRef_Info.Date_Day = .Date_Day01
                        End Select
                        '伝票№
                        ClsRef_Info.Str_DenpyouNo = .Str_AitesakiDenpyouNo
                    End With
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    With DirectCast(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info)
                        Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports).Int_SeikyuTaisyouDay
                            Case 0
                                ClsRef_Info.Date_Day = .Date_Day01
                        End Select
                        '伝票№
                        ClsRef_Info.Str_DenpyouNo = .Str_AitesakiDenpyouNo
                    End With
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                    With DirectCast(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info)
                        Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround).Int_SeikyuTaisyouDay
                            Case 0
                                ClsRef_Info.Date_Day = .Date_Day01
                            Case 1
                                ClsRef_Info.Date_Day = .Date_Day02
                            Case 2
                                ' Same three-way date choice as Gyousai.
                                ClsRef_Info.Date_Day = .Date_JituNouhinDay
                        End Select
                        '伝票№
                        ClsRef_Info.Str_DenpyouNo = .Str_AitesakiDenpyouNo
                    End With
            End Select

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "対象帳票なら相殺データを更新する"
    ''' <summary>
    ''' 請求書IDのセット関数
    ''' </summary>
    ''' <param name="BlnRef_AnyCount">請求出力、出荷チェックフラグFALSE時のみTRUE戻り</param>
    ''' <remarks></remarks>
    Private Sub SetDenpyouExclusiveNo(Optional ByRef BlnRef_AnyCount As Boolean = False)
        ' Set for some kinds below, but its value is not read within this method.
        Dim lngcnt As Integer
        Try
            '条件にあうデータを抽出
            If Cls_NowDenpyouKind IsNot Nothing Then '抽出処理

                '強制的に再設定しないならば。。。
                If BlnCls_NotSetDenpyouExclusiveNo = True Then Exit Sub

                lngcnt = 0
                ' Cleared before the kind is matched, so an unlisted kind returns False and leaves
                ' IntCls_DenpyouExclusiveNo unchanged.
                BlnRef_AnyCount = False

                ' Maps the kind to an index within its own family, starting at 0. For example,
                ' department-store variants use 0 to 7, Sports1 and Sports2 use 0 and 1, and
                ' Turnaround variants use 0 to 4.
                Select Case Cls_NowDenpyouKind.Int_Kind
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01 '百貨店01
                        '請求・出荷フラグをしない時に戻り値を１請求出荷で印刷選択した時は戻り値で２を出力
                        lngcnt = 3
                        IntCls_DenpyouExclusiveNo = 0
                        ' Only Hyakaten_01, Sports and Turnaround return True.
                        BlnRef_AnyCount = True

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line '百貨店買取5行タイプ
                        IntCls_DenpyouExclusiveNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line '百貨店委託5行タイプ
                        IntCls_DenpyouExclusiveNo = 1

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_6Line '百貨店委託6行タイプ
                        IntCls_DenpyouExclusiveNo = 2

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing '百貨店買取5行タイプ(外字なし)
                        IntCls_DenpyouExclusiveNo = 3

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing '百貨店委託5行タイプ(外字なし)
                        IntCls_DenpyouExclusiveNo = 4

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji '百貨店買取5行タイプ(外字)
                        IntCls_DenpyouExclusiveNo = 5

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_6Line '百貨店買取6行タイプ
                        IntCls_DenpyouExclusiveNo = 6

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_6Line '百貨店6行タイプ
                        IntCls_DenpyouExclusiveNo = 7

                    ' Both of these kinds share index 0.
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02, NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Type2 '百貨店02
                        IntCls_DenpyouExclusiveNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu '家具
                        IntCls_DenpyouExclusiveNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi '貸衣装
                        IntCls_DenpyouExclusiveNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai '行商
                        IntCls_DenpyouExclusiveNo = 0

                        'Ver2.3.0 追加 ----------これから
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C 'No.8 Typeｃ
                        IntCls_DenpyouExclusiveNo = 0
                        'Ver2.3.0 追加 ----------ここまで

                        'Ver2.4.0 追加 ----------これから
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                        IntCls_DenpyouExclusiveNo = 0
                        'Ver2.4.0 追加 ----------ここまで

                        'Ver2.2.0 追加 ----------これから
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports 'スポーツ,
                        '請求・出荷フラグをしない時に戻り値を１請求出荷で印刷選択した時は戻り値で２を出力
                        lngcnt = 3
                        IntCls_DenpyouExclusiveNo = 0
                        ' Sports behaves like Hyakaten_01: index 0 and True is returned.
                        BlnRef_AnyCount = True

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports1 'スポーツ,
                        IntCls_DenpyouExclusiveNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports2 'スポーツ,
                        IntCls_DenpyouExclusiveNo = 1
                        'Ver2.2.0 追加 ----------ここまで

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround 'ターンアラウンド,
                        '請求・出荷フラグをしない時に戻り値を１請求出荷で印刷選択した時は戻り値で２を出力
                        lngcnt = 3
                        IntCls_DenpyouExclusiveNo = 0
                        ' Turnaround behaves the same way; its numbered variants below only set
                        ' the index.
                        BlnRef_AnyCount = True

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_1 'ターンアラウンド,
                        IntCls_DenpyouExclusiveNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_2 'ターンアラウンド,
                        IntCls_DenpyouExclusiveNo = 1

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type 'ターンアラウンドType,
                        IntCls_DenpyouExclusiveNo = 2

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type_1 'ターンアラウンドType1,
                        IntCls_DenpyouExclusiveNo = 3

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki 'ターンアラウンド手書き,
                        ' The last Turnaround variant ends the family at index 4.
                        IntCls_DenpyouExclusiveNo = 4

                End Select
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
