Option Strict Off
Option Explicit On

Partial Public Class SFrm_SeikyuMain
    Inherits System.Windows.Forms.Form

    '請求書の種類(レイアウトの番号)ごとの請求書クラス
    Private Shared ReadOnly IntCstCls_SeikyuHeaderKind() As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = {
        NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02,
        NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi,
        NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C,
        NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports,
        NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround}

#Region "請求書レイアウトの読込み"
    ''' <summary>
    ''' 使用している伝票の種類ごとに請求書クラスを作り、その請求書レイアウトを読み込む(無ければ標準を作って保存する)。
    ''' 伝票の種類が登録されていなければ、全ての種類を読み込む。
    ''' </summary>
    Private Sub ReadSeikyuLayoutInfo()
        ' Each enabled kind gets its own print object and layout, indexed by the kind value. A
        ' failure inside the loop stops the loading of the remaining kinds, because the single
        ' Catch wraps the whole loop.
        Try
            ' The order of the kinds in IntCstCls_SeikyuHeaderKind matters. The fallback below
            ' picks the first loaded kind in this order as the default invoice kind.
            For Each IntLocal_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND In IntCstCls_SeikyuHeaderKind
                ' The filter applies only when style info and its style-number list both exist. If
                ' either is Nothing, every kind in the table is loaded.
                If ClsPub_DenpyouStyleInfo IsNot Nothing AndAlso ClsPub_DenpyouStyleInfo.IntCls_DenpyouStyleNo IsNot Nothing Then
                    ' A kind that is not registered gets no print object and no layout in this
                    ' pass. It can then never be the default chosen below.
                    If ClsPub_DenpyouStyleInfo.IsStyleNo(IntLocal_Kind) = False Then
                        Continue For
                    End If
                End If

                ' The table has exactly nine kinds and each has a Case below. So for any kind
                ' reached here, ObjLocal_SeikyuPrint is set to a new print object before it is
                ' stored and used.
                Dim ObjLocal_SeikyuPrint As Object = Nothing
                Select Case IntLocal_Kind
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                        ObjLocal_SeikyuPrint = New NSD_SeikyuPrint.NSDSeikyu_Hyakaten01
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                        ObjLocal_SeikyuPrint = New NSD_SeikyuPrint.NSDSeikyu_Hyakaten02
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                        ObjLocal_SeikyuPrint = New NSD_SeikyuPrint.NSDSeikyu_Kagu
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                        ObjLocal_SeikyuPrint = New NSD_SeikyuPrint.NSDSeikyu_Kashi
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                        ObjLocal_SeikyuPrint = New NSD_SeikyuPrint.NSDSeikyu_Gyousai
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                        ObjLocal_SeikyuPrint = New NSD_SeikyuPrint.NSDSeikyu_TypeC
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                        ObjLocal_SeikyuPrint = New NSD_SeikyuPrint.NSDSeikyu_TypeE
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                        ObjLocal_SeikyuPrint = New NSD_SeikyuPrint.NSDSeikyu_Sports
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                        ObjLocal_SeikyuPrint = New NSD_SeikyuPrint.NSDSeikyu_Turnaround
                End Select
                ' The print object is stored before the layout is read. The same object is then
                ' passed to the file-name and layout calls, so they work on the class for this
                ' kind.
                Cls_SeikyuPrint(IntLocal_Kind) = ObjLocal_SeikyuPrint

                'レイアウトの保存先(請求書の印刷情報フォルダー\請求書の種類)を作っておく
                Dim ClsLocal_Layout As New NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo
                ' The NSD_SeikyuPrint helper is used only for the file-name and layout calls.
                ' Using disposes it even if one of them throws.
                Using ClsLocal_File As New NSD_SeikyuPrint
                    ' StrLocal_Folder starts as the printer information folder. It is handed to
                    ' GetSeikyuLayoutFileName before CreateFolder, so the folder that gets created
                    ' is whatever that call leaves in the variable.
                    Dim StrLocal_Folder As String = Cls_PrinterInfo.InformationFolder
                    Call ClsLocal_File.GetSeikyuLayoutFileName(StrLocal_Folder, ObjLocal_SeikyuPrint)
                    ' The folder must exist before Init_LayoutReadOrSetting runs. Per the summary,
                    ' that call saves a standard layout when none can be read.
                    Call CreateFolder(StrLocal_Folder)

                    ' This fills ClsLocal_Layout with either the stored layout or a standard one.
                    ' It receives the base information folder, not StrLocal_Folder.
                    Call ClsLocal_File.Init_LayoutReadOrSetting(Cls_PrinterInfo.InformationFolder, ObjLocal_SeikyuPrint, ClsLocal_Layout)
                End Using

                ' The style number and name are overwritten after loading. Whatever a stored file
                ' contains, the layout always carries the kind it was loaded for and its current
                ' display name.
                With ClsLocal_Layout
                    .Int_StyleNo = IntLocal_Kind
                    .Str_Name = New NSD_DenpyoDataInfo().GetDenpyouHeaderKindName(IntLocal_Kind)
                    ' A layout read without run information gets a fresh RunInfoEntry. Later code
                    ' can then use Cls_RunInfo without a null check.
                    If .Cls_RunInfo Is Nothing Then
                        .Cls_RunInfo = New NSDPrinterInfo.RunInfoEntry
                    End If
                    '印刷・プレビューのページ描画と、レイアウト画面のプレビュー
                    .Int_Instance_Event_PrintPage = AddressOf PrintPage_Seikyusyo
                    .Int_Instance_Event_PrintPreviewShow = AddressOf ClsPub_DenpyouPrint.Seikyu_PrintPreview
                End With
                ' Only kinds that passed the filter get an entry here. Btn_PrintOut_Click_Sub
                ' refuses to print when the selected kind has no entry.
                Cls_SeikyuLayoutInfo(IntLocal_Kind) = ClsLocal_Layout
            Next

            '請求書の種類が未選択なら、最初に読み込んだ種類にする
            If IntCls_SeikyuCustomerHeaderKind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown OrElse _
               Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind) Is Nothing Then
                ' This runs when no kind is selected or the selected kind was not loaded. Example:
                ' if only D_Kagu and D_Sports are registered, D_Kagu is chosen because it comes
                ' first in the table. If nothing loaded, the selection stays unchanged and
                ' printing later reports that the layout cannot be read.
                For Each IntLocal_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND In IntCstCls_SeikyuHeaderKind
                    If Cls_SeikyuLayoutInfo(IntLocal_Kind) IsNot Nothing Then
                        IntCls_SeikyuCustomerHeaderKind = IntLocal_Kind
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "一覧ボタン"
    ''' <summary>
    ''' GetTextIndexNo turns the clicked button into the index of its text box. The work is kept in
    ''' a separate Sub so it can also be called with an index directly.
    ''' </summary>
    Private Sub Btn_HelpList_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Call Btn_HelpList_Click_Sub(GetTextIndexNo(sender))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 取引先の一覧を表示する(選ばれた取引先は HelpListResultEvent でテキストボックスに入る)
    ''' </summary>
    Private Sub Btn_HelpList_Click_Sub(ByVal IntVal_TextBoxIndex As NSD_PG_TextBox_Index)
        Try
            ' Only the two customer range boxes open a list. Any other index does nothing.
            Select Case IntVal_TextBoxIndex
                Case NSD_PG_TextBox_Index.Index_Customer1, NSD_PG_TextBox_Index.Index_Customer2
                    '現在ヘルプを表示していない場合
                    If BlnCls_HelpShow = False Then
                        BlnCls_HelpShow = True
                        Try
                            'ヘルプを呼び出したテキストboxのインデックスを記憶
                            IntCls_HelpTextBoxIndex = IntVal_TextBoxIndex

                            With Cls_HelpList(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
                                .Tag = Nothing
                                .ShowDialog()
                            End With
                        Catch ex As Exception
                        Finally
                            ' The flag is reset in Finally, so a failure while showing the dialog
                            ' does not block the button for good.
                            BlnCls_HelpShow = False
                        End Try
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "請求書の印刷"
    ''' <summary>
    ''' 請求〆日・請求日・取引先の範囲・グループで取引先を検索し、取引先ごとに前回請求からの入金と売上を集計して
    ''' 請求書を印刷し、請求(債権)データを保存する
    ''' </summary>
    Private Sub Btn_PrintOut_Click_Sub()
        '検索中であれば検索の中止を行う
        If BlnCls_Searching = True Then
            ' A second press during a search only requests a stop. The customer loop below calls
            ' IsStop() before each customer and exits.
            BlnCls_SearchStopCheck = True
            Exit Sub
        End If

        ' This counts customers whose invoice was printed and saved. Zero at the end, when no stop
        ' was requested, leads to the not-found message.
        Dim IntLocal_PrintCount As Integer = 0
        Try
            '請求〆日・請求日
            IntCls_SeikyuSimeDay = ConvertInt32(Cls_TextBox(NSD_PG_TextBox_Index.Index_SeikyuSime).SetTextBox.Text)
            ' The request date is required. The printed closing date and issue date are optional
            ' and fall back to defaults below.
            If Cls_Date.IsDateData(Cls_TextBox(NSD_PG_TextBox_Index.Index_SeikyuDay).SetTextBox.Text) = False Then
                Call NSDMsgBox("請求日を指定してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                Cls_TextBox(NSD_PG_TextBox_Index.Index_SeikyuDay).SetTextBox.Focus()
                Exit Sub
            End If
            ' The time part is dropped so the date comparisons in PrintOneCustomer match on the
            ' day only. The yyyy/MM/dd string is the end key for all three date-range searches.
            DateCls_SeikyuYMD = Cls_Date.GetDateTime(Cls_TextBox(NSD_PG_TextBox_Index.Index_SeikyuDay).SetTextBox.Text).Date
            StrCls_SeikyuYMD = Cls_Date.GetDay_DateFormat("yyyy/MM/dd", DateCls_SeikyuYMD)

            '請求書に印字する〆日・発行日(指定のない場合は請求日・今日)
            DateCls_Seikyu_PrintSimeDay = DateCls_SeikyuYMD
            ' The printed closing date defaults to the request date and is replaced only by a
            ' valid date in its box. Unlike the request date, it is not cut to .Date.
            If Cls_Date.IsDateData(Cls_TextBox(NSD_PG_TextBox_Index.Index_PrintSimeDay).SetTextBox.Text) = True Then
                DateCls_Seikyu_PrintSimeDay = Cls_Date.GetDateTime(Cls_TextBox(NSD_PG_TextBox_Index.Index_PrintSimeDay).SetTextBox.Text)
            End If
            ' The issue date defaults to today.
            DateCls_Seikyu_PrintOutDay = Now.Date
            If Cls_Date.IsDateData(Cls_TextBox(NSD_PG_TextBox_Index.Index_PrintOutDay).SetTextBox.Text) = True Then
                DateCls_Seikyu_PrintOutDay = Cls_Date.GetDateTime(Cls_TextBox(NSD_PG_TextBox_Index.Index_PrintOutDay).SetTextBox.Text)
            End If
            ' The processing date is the issue date. It is written to the new record as
            ' Date_Seikyu_ProcessDay.
            DateCls_SeikyuSyoriDay = DateCls_Seikyu_PrintOutDay

            'グループ・発行区分・再発行の条件・請求額0円
            IntCls_GetGroupNo = ConvertInt32(Cls_TextBox(NSD_PG_TextBox_Index.Index_CustomerGroup).SetTextBox.Text)
            ' PrintStyle02 means reissue, PrintStyle03 means all, and anything else means new
            ' issue. Only new and reissue make PrintOneCustomer skip customers; "all" skips no one
            ' at that step.
            If RB_PrintStyle02.Checked = True Then
                IntCls_PrintKbn = CYRIBEX_PG_RadioButton_Index.Index_PrintOld
            ElseIf RB_PrintStyle03.Checked = True Then
                IntCls_PrintKbn = CYRIBEX_PG_RadioButton_Index.Index_PrintAll
            Else
                IntCls_PrintKbn = CYRIBEX_PG_RadioButton_Index.Index_PrintNew
            End If
            ' Check1 makes a reissue print only when the amounts differ from the issued record.
            ' Check2 always reprints.
            If RB_Check1.Checked = True Then
                IntCls_ReNewCheck = CYRIBEX_PG_RadioButton_Index.Index_Check1
            Else
                IntCls_ReNewCheck = CYRIBEX_PG_RadioButton_Index.Index_Check2
            End If
            ' SeikyuZero1 suppresses invoices whose amount comes to zero. SeikyuZero2 prints them.
            If RB_SeikyuZero01.Checked = True Then
                IntCls_SeikyuZero = CYRIBEX_PG_RadioButton_Index.Index_SeikyuZero1
            Else
                IntCls_SeikyuZero = CYRIBEX_PG_RadioButton_Index.Index_SeikyuZero2
            End If

            '取引先の範囲
            Dim StrLocal_Customer1 As String = Cls_TextBox(NSD_PG_TextBox_Index.Index_Customer1).SetTextBox.Text
            Dim StrLocal_Customer2 As String = Cls_TextBox(NSD_PG_TextBox_Index.Index_Customer2).SetTextBox.Text
            ' The order is checked only when both ends are filled in, and the comparison is
            ' ordinal. Example: start "9" and end "10" is rejected, because "9" sorts after "10"
            ' character by character.
            If String.IsNullOrEmpty(StrLocal_Customer1) = False AndAlso String.IsNullOrEmpty(StrLocal_Customer2) = False AndAlso _
               String.CompareOrdinal(StrLocal_Customer1, StrLocal_Customer2) > 0 Then
                Call NSDMsgBox("取引先の範囲が正しくありません。" & vbCrLf & "開始の取引先は終了の取引先以前を指定してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                Cls_TextBox(NSD_PG_TextBox_Index.Index_Customer1).SetTextBox.Focus()
                Exit Sub
            End If

            '請求書のレイアウト
            Dim ClsLocal_Layout As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing
            ' The layout comes from the currently selected kind, which ReadSeikyuLayoutInfo may
            ' have set as a default.
            If IntCls_SeikyuCustomerHeaderKind <> NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown Then
                ClsLocal_Layout = Cls_SeikyuLayoutInfo(IntCls_SeikyuCustomerHeaderKind)
            End If
            If ClsLocal_Layout Is Nothing Then
                Call NSDMsgBox("請求書のレイアウトが読み込めません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If

            ' The searching flag is set here and cleared in Finally. The stop flags are reset so a
            ' stop requested earlier does not end this run immediately.
            BlnCls_Searching = True
            BlnCls_SearchStopCheck = False
            BlnCls_SearchStop = False
            Call SetWaiteAnime(True)
            ToolStripStatusLabel1.Text = "取引先検索中..."

            '取引先を検索する(〆日・請求書の種類・グループは SearchGetCustomerOneDataEventHandler で絞る)
            Dim ClsLocal_CustomerArg As New CYRIBEX_PG_SetSearchArgumentInfo
            With ClsLocal_CustomerArg
                ' Search index 0 is used on the customer file, with the two range boxes as start
                ' and end. Per the comment above, the event handler narrows customers by closing
                ' day, kind and group.
                .IntCls_SearchInfoNo = 0
                .Cls_FileInfo = Cls_CustomerFileInfo
                .StrCls_StartData = New String() {StrLocal_Customer1}
                .StrCls_EndData = New String() {StrLocal_Customer2}
            End With
            Dim ClsLocal_CustomerKeys() As NSDDataFile.NSD_DATA_SearchKeyInfo = GetSearchKeyList(ClsLocal_CustomerArg, AddressOf SearchGetCustomerOneDataEventHandler)

            ' When the search was stopped or found no customer, nothing is printed and the count
            ' stays 0.
            If IsStop() = False AndAlso ClsLocal_CustomerKeys IsNot Nothing Then
                '検索した伝票を読むための印刷情報
                AddHandler ClsPub_DenpyouPrint.Event_PrintReadData, AddressOf Event_PrintReadData
                Try
                    For Each ClsLocal_Key As NSDDataFile.NSD_DATA_SearchKeyInfo In ClsLocal_CustomerKeys
                        If IsStop() = True Then Exit For
                        ' The customer's record number is passed on. PrintOneCustomer returns True
                        ' only when it both printed and wrote the request record.
                        If PrintOneCustomer(ClsLocal_Key.Int64_RecodeNo, ClsLocal_Layout) = True Then
                            IntLocal_PrintCount += 1
                        End If
                    Next
                Finally
                    RemoveHandler ClsPub_DenpyouPrint.Event_PrintReadData, AddressOf Event_PrintReadData
                End Try
            End If

            ' A stopped run shows no message. A completed run shows one even when customers were
            ' found but all were skipped by the issue conditions.
            If IsStop() = False AndAlso IntLocal_PrintCount = 0 Then
                ' The animation is stopped before the modal message box so it does not keep
                ' running behind it. Finally stops it again harmlessly.
                Call SetWaiteAnime(False)
                Call NSDMsgBox("指定された範囲のデータが見つかりません。" & vbCrLf & "検索の内容を変更して、再度印刷してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
            End If

        Catch ex As Exception

        Finally
            ' This cleanup runs on every path after the range checks, including an exception.
            Call SetWaiteAnime(False)
            ToolStripStatusLabel1.Text = Nothing
            BlnCls_Searching = False
        End Try
    End Sub

    ''' <summary>
    ''' 1取引先の請求書：前回の請求(債権)データの後から請求日までの入金・売上を集計し、発行区分に合えば印刷して保存する
    ''' </summary>
    ''' <returns>True:印刷した</returns>
    Private Function PrintOneCustomer(ByVal Int64Val_CustomerNo As Long, ByRef ClsRef_Layout As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo) As Boolean
        ' Every early exit returns False: no customer, skipped by issue type, unchanged reissue,
        ' zero amount, a stop request, a failed calculation or an exception.
        PrintOneCustomer = False
        Try
            Dim ClsLocal_Customer As NSDSystemTable.NSDTbl_CustomerCommonInfo = GetCustomerData(Int64Val_CustomerNo)
            If ClsLocal_Customer Is Nothing Then Exit Function
            ' The customer's record number as text is the key that request, payment and sales
            ' records are matched against.
            Dim StrLocal_LinkNo As String = Int64Val_CustomerNo.ToString

            '前回と今回(同じ請求日)の請求データ
            Dim ClsLocal_Saiken As New CYRIBEX_PG_SearchSaikenArgumentInfo
            ClsLocal_Saiken.IntCls_CustomerID = Int64Val_CustomerNo
            ClsLocal_Saiken.DateCls_EndDay = DateCls_SeikyuYMD
            ' (請求〆切日で検索し、請求先はデータを読んで絞る)
            Dim ClsLocal_SaikenArg As New CYRIBEX_PG_SetSearchArgumentInfo
            With ClsLocal_SaikenArg
                ' Request records are searched by closing day up to and including the request
                ' date, with no start value. Records of other customers are dropped while reading,
                ' because the index does not hold the customer.
                .IntCls_SearchInfoNo = NSDSystemTable.NSDSearch_Saiken.NSD_SearchIndexNo.Index_Seikyu_EndDay
                .Cls_FileInfo = Cls_SaikenFileInfo
                .StrCls_StartData = New String() {Nothing}
                .StrCls_EndData = New String() {StrCls_SeikyuYMD}
            End With
            Dim ClsLocal_SaikenKeys() As NSDDataFile.NSD_DATA_SearchKeyInfo = GetSearchKeyList(ClsLocal_SaikenArg, AddressOf SearchGetOneDataEventHandler)
            If ClsLocal_SaikenKeys IsNot Nothing Then
                For Each ClsLocal_Key As NSDDataFile.NSD_DATA_SearchKeyInfo In ClsLocal_SaikenKeys
                    Dim IntLocal_ChangeCount As Integer = 0
                    Dim ClsLocal_Read As NSDSystemTable.CYRIBEXTbl_Saiken = GetSaikenData(ClsLocal_Key.Int64_RecodeNo, IntLocal_ChangeCount)
                    ' Records that cannot be read or belong to another customer are ignored.
                    If ClsLocal_Read Is Nothing OrElse ClsLocal_Read.Str_Seikyu_LinkNo <> StrLocal_LinkNo Then Continue For
                    ' A record closing on the request date means this invoice was already issued.
                    ' Its record number and change count are kept so the save below rewrites it.
                    If ClsLocal_Read.Date_Seikyu_EndDay.Date = DateCls_SeikyuYMD Then
                        ClsLocal_Saiken.IntCls_Equal_SaikenID = ClsLocal_Key.Int64_RecodeNo
                        ClsLocal_Saiken.Cls_Equal_Tbl_Saiken = ClsLocal_Read
                        ClsLocal_Saiken.IntCls32_Equal_SaikenChangeCount = IntLocal_ChangeCount
                    ElseIf ClsLocal_Read.Date_Seikyu_EndDay.Date < DateCls_SeikyuYMD Then
                        ' Among earlier records, the one with the latest closing day wins.
                        ' Example: records closing 60 and 30 days before the request date leave
                        ' the 30-day one as the previous invoice.
                        If ClsLocal_Saiken.Cls_Old_Tbl_Saiken Is Nothing OrElse ClsLocal_Saiken.Cls_Old_Tbl_Saiken.Date_Seikyu_EndDay < ClsLocal_Read.Date_Seikyu_EndDay Then
                            ClsLocal_Saiken.IntCls_Old_SaikenID = ClsLocal_Key.Int64_RecodeNo
                            ClsLocal_Saiken.Cls_Old_Tbl_Saiken = ClsLocal_Read
                        End If
                    End If
                Next
            End If

            '発行区分(新規発行は未発行の取引先、再発行は発行済みの取引先)
            Select Case IntCls_PrintKbn
                Case CYRIBEX_PG_RadioButton_Index.Index_PrintNew
                    ' New issue skips customers already issued for this date. Reissue skips those
                    ' not yet issued. "All" leaves BlnCls_Skip untouched.
                    ClsLocal_Saiken.BlnCls_Skip = (ClsLocal_Saiken.Cls_Equal_Tbl_Saiken IsNot Nothing)
                Case CYRIBEX_PG_RadioButton_Index.Index_PrintOld
                    ClsLocal_Saiken.BlnCls_Skip = (ClsLocal_Saiken.Cls_Equal_Tbl_Saiken Is Nothing)
            End Select
            If ClsLocal_Saiken.BlnCls_Skip = True Then Exit Function

            '今回の請求期間(前回の請求日の翌日から)
            Dim DateLocal_Start As Date = Date.MinValue
            ' With a previous invoice, the period starts the day after its closing day. Without
            ' one, the start stays Date.MinValue and the start key is Nothing, so the searches
            ' have no lower bound.
            If ClsLocal_Saiken.Cls_Old_Tbl_Saiken IsNot Nothing Then
                DateLocal_Start = ClsLocal_Saiken.Cls_Old_Tbl_Saiken.Date_Seikyu_EndDay.Date.AddDays(1)
            End If
            Dim StrLocal_Start As String = Nothing
            If DateLocal_Start <> Date.MinValue Then
                StrLocal_Start = Cls_Date.GetDay_DateFormat("yyyy/MM/dd", DateLocal_Start)
            End If

            '入金伝票(入金処理日で検索し、入金先は伝票を読んで絞る)
            Dim ClsLocal_NyukinArg As New CYRIBEX_PG_SetSearchArgumentInfo
            With ClsLocal_NyukinArg
                ' Payments are searched by processing day within the period.
                ' GetCustomerDenpyouKeys keeps only slips whose header field Str_Nyukin_LinkNo
                ' equals this customer's number.
                .IntCls_SearchInfoNo = NSDSystemTable.NSDSearch_NyuukinDenpyou.NSD_SearchIndexNo.Index_NyukinProcessDay
                .Cls_FileInfo = Cls_NyuukinDenpyouHeaderFileInfo
                .StrCls_StartData = New String() {StrLocal_Start}
                .StrCls_EndData = New String() {StrCls_SeikyuYMD}
            End With
            ClsLocal_NyukinArg.Cls_SearchKeyList = GetCustomerDenpyouKeys(GetSearchKeyList(ClsLocal_NyukinArg, AddressOf SearchGetOneDataEventHandler), _
                                                                          NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin, "Str_Nyukin_LinkNo", StrLocal_LinkNo)

            '売上伝票(請求日で検索し、得意先は伝票を読んで絞る)
            Dim ClsLocal_UriageArg As New CYRIBEX_PG_SetSearchArgumentInfo
            With ClsLocal_UriageArg
                ' Sales are searched by billing day within the period and filtered on
                ' Str_CustomerLinkNo. The resulting key lists feed both the totals and the
                ' printing.
                .IntCls_SearchInfoNo = NSDSystemTable.NSDSearch_UriageCommonHeader.NSD_SearchIndexNo.Index_SeikyuDay
                .Cls_FileInfo = Cls_UriageDenpyouHeaderFileInfo
                .StrCls_StartData = New String() {StrLocal_Start}
                .StrCls_EndData = New String() {StrCls_SeikyuYMD}
            End With
            ClsLocal_UriageArg.Cls_SearchKeyList = GetCustomerDenpyouKeys(GetSearchKeyList(ClsLocal_UriageArg, AddressOf SearchGetOneDataEventHandler), _
                                                                          NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, "Str_CustomerLinkNo", StrLocal_LinkNo)
            ' Stopping here discards this customer before any record is built or printed.
            If IsStop() = True Then Exit Function

            '請求(債権)データを作る
            Dim ClsLocal_New As New NSDSystemTable.CYRIBEXTbl_Saiken
            With ClsLocal_New
                .Str_Seikyu_LinkNo = StrLocal_LinkNo
                .Date_Seikyu_StartDay = DateLocal_Start
                .Date_Seikyu_EndDay = DateCls_SeikyuYMD
                .Date_Seikyu_ProcessDay = DateCls_SeikyuSyoriDay
                .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                If ClsLocal_Saiken.Cls_Old_Tbl_Saiken IsNot Nothing Then
                    ' The carried-over amount is the previous invoice's billed amount.
                    .Int_KurikosiMoney = ClsLocal_Saiken.Cls_Old_Tbl_Saiken.Int_SeikyuMoney
                End If
            End With
            ' Payments are totalled first, then sales. If either calculation fails, nothing is
            ' printed or saved for this customer.
            If Calc_Saiken(NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin, ClsLocal_NyukinArg, ClsLocal_Customer, ClsLocal_New) = False Then Exit Function
            If Calc_Saiken(NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, ClsLocal_UriageArg, ClsLocal_Customer, ClsLocal_New) = False Then Exit Function
            If IsStop() = True Then Exit Function
            With ClsLocal_New
                ' Example: carried over 10000, payments 8000, sales 5000, tax 500 gives a billed
                ' amount of 10000 - 8000 + 5000 + 500 = 7500.
                .Int_TotalNyuukinMoney = .Int_NyuukinMoney1 + .Int_NyuukinMoney2 + .Int_NyuukinMoney3
                .Int_TotalUriagekinMoney = .Int_UriagekinMoney1 + .Int_UriagekinMoney2 + .Int_UriagekinMoney3 + .Int_UriagekinMoney4
                .Int_SeikyuMoney = .Int_KurikosiMoney - .Int_TotalNyuukinMoney + .Int_TotalUriagekinMoney + .Int_UriageTax
            End With

            '再発行で「債権内容に変更があるときのみ発行」の場合は、発行済みと同じ内容なら発行しない
            If ClsLocal_Saiken.Cls_Equal_Tbl_Saiken IsNot Nothing AndAlso IntCls_ReNewCheck = CYRIBEX_PG_RadioButton_Index.Index_Check1 Then
                With ClsLocal_Saiken.Cls_Equal_Tbl_Saiken
                    If .Int_KurikosiMoney = ClsLocal_New.Int_KurikosiMoney AndAlso .Int_TotalNyuukinMoney = ClsLocal_New.Int_TotalNyuukinMoney AndAlso _
                       .Int_TotalUriagekinMoney = ClsLocal_New.Int_TotalUriagekinMoney AndAlso .Int_UriageTax = ClsLocal_New.Int_UriageTax AndAlso _
                       .Int_SeikyuMoney = ClsLocal_New.Int_SeikyuMoney Then
                        Exit Function
                    End If
                End With
            End If

            '請求額0円の請求書は印刷しない
            If ClsLocal_New.Int_SeikyuMoney = 0 AndAlso IntCls_SeikyuZero = CYRIBEX_PG_RadioButton_Index.Index_SeikyuZero1 Then
                Exit Function
            End If

            '印刷する
            ToolStripStatusLabel1.Text = "請求書印刷中... (" & ClsLocal_Customer.Str_No & ") " & ClsLocal_Customer.Str_RName
            ' ClsPub_DenpyouPrint is shared by every customer in the loop. All counters, page
            ' number and page flags are reset here so nothing from the previous customer's invoice
            ' carries over.
            With ClsPub_DenpyouPrint
                .CustomerCommonInfo = ClsLocal_Customer
                .NewTblSaiken = ClsLocal_New
                .Nyuukin_SearchKeyList = ClsLocal_NyukinArg.Cls_SearchKeyList
                .Uriage_SearchKeyList = ClsLocal_UriageArg.Cls_SearchKeyList
                .NyuukinDenpyouCount = 0
                .NyuukinMeisaiCount = 0
                .UriageDenpyouCount = 0
                .UriageMeisaiCount = 0
                .NyuukinTotalLineCount = 0
                If ClsLocal_NyukinArg.Cls_SearchKeyList IsNot Nothing Then
                    ' The payment total-line count is the number of matched payment slips, or 0
                    ' when there are none.
                    .NyuukinTotalLineCount = ClsLocal_NyukinArg.Cls_SearchKeyList.Length
                End If
                .PrintNyuukinTotalLine = False
                .PrintPageNo = 0
                .PrintHikaePage = False
                .PrintNextPage = False
                ' KeysList receives the sales record numbers in search order.
                .KeysList = New ArrayList
                If ClsLocal_UriageArg.Cls_SearchKeyList IsNot Nothing Then
                    For Each ClsLocal_Key As NSDDataFile.NSD_DATA_SearchKeyInfo In ClsLocal_UriageArg.Cls_SearchKeyList
                        .KeysList.Add(ClsLocal_Key.Int64_RecodeNo)
                    Next
                End If
                ' The layout is passed ByRef and shared by all customers, so its customer info is
                ' replaced before every print.
                ClsRef_Layout.Cls_CustomerInfo = ClsLocal_Customer
                ' Drawing goes through the PrintPage delegate that ReadSeikyuLayoutInfo stored in
                ' this layout.
                .OneSeikyu_Print(Cls_SeikyuPrinterInfo, ClsRef_Layout, ClsRef_Layout.Int_Instance_Event_PrintPage)
            End With

            '請求(債権)データを保存する(発行済みの請求日なら書き換える)
            Dim Int64Local_WriteNo As Long = ClsLocal_Saiken.IntCls_Equal_SaikenID
            Dim IntLocal_Change As Integer = ClsLocal_Saiken.IntCls32_Equal_SaikenChangeCount
            Call ClsPub_DataFile.Write_DataFile(ClsLocal_New, IntLocal_Change, Cls_SaikenFileInfo.FileNo, Int64Local_WriteNo)

            ' This is reached only after printing and the write call have both returned without an
            ' exception.
            PrintOneCustomer = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' 伝票のキー一覧から、ヘッダーの取引先(StrVal_LinkField)が StrVal_LinkNo の伝票だけを返す(無ければ Nothing)
    ''' </summary>
    Private Function GetCustomerDenpyouKeys(ByVal ClsVal_Keys() As NSDDataFile.NSD_DATA_SearchKeyInfo, ByVal IntVal_SaikenStyle As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE, _
                                            ByVal StrVal_LinkField As String, ByVal StrVal_LinkNo As String) As NSDDataFile.NSD_DATA_SearchKeyInfo()
        GetCustomerDenpyouKeys = Nothing
        Try
            ' A Nothing key list gives Nothing without reading any slip.
            If ClsVal_Keys Is Nothing Then Exit Function
            Dim ClsLocal_List As New List(Of NSDDataFile.NSD_DATA_SearchKeyInfo)
            Dim ClsLocal_Read As New NSD_DenpyoDataInfo
            For Each ClsLocal_Key As NSDDataFile.NSD_DATA_SearchKeyInfo In ClsVal_Keys
                Dim ClsLocal_Denpyou As NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO = Nothing
                ' Slips that cannot be read are dropped.
                If ClsLocal_Read.ReadDenpyouData(ClsLocal_Key.Int64_RecodeNo, IntVal_SaikenStyle, ClsLocal_Denpyou) = False Then Continue For
                ' The link field is looked up by name on the first header's runtime type. If the
                ' name does not match a public field there, GetField returns Nothing and the slip
                ' is excluded.
                Dim ClsLocal_Field As System.Reflection.FieldInfo = ClsLocal_Denpyou.Cls_HeaerData(0).GetType.GetField(StrVal_LinkField)
                ' The field value is converted with CStr and compared exactly with the customer
                ' number text.
                If ClsLocal_Field IsNot Nothing AndAlso CStr(ClsLocal_Field.GetValue(ClsLocal_Denpyou.Cls_HeaerData(0))) = StrVal_LinkNo Then
                    ClsLocal_List.Add(ClsLocal_Key)
                End If
            Next
            ' An empty result becomes Nothing. Callers therefore see "no matching slips" the same
            ' way as "search found nothing", and the print setup treats Nothing as zero slips.
            If ClsLocal_List.Count > 0 Then
                GetCustomerDenpyouKeys = ClsLocal_List.ToArray
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' 開始データ・終了データの範囲で検索し、該当データのキー一覧を返す(無ければ Nothing)
    ''' </summary>
    Private Function GetSearchKeyList(ByRef ClsRef_AInfo As CYRIBEX_PG_SetSearchArgumentInfo, _
                                      ByVal DlgVal_GetOneData As NSDDataFile.SearchGetOneDataEventHandler) As NSDDataFile.NSD_DATA_SearchKeyInfo()
        GetSearchKeyList = Nothing
        Try
            ' SetSearchArgumentInfo fills the style arrays and search structures from the start
            ' and end data. The end styles are rebuilt here to match the number of start styles.
            Call SetSearchArgumentInfo(ClsRef_AInfo, True)
            With ClsRef_AInfo
                ' Every end condition is "less than or equal". Example: with the request date as
                ' end key, slips dated on that day are included.
                ReDim .IntCls_GetEndStyle(.IntCls_GetStyle.Length - 1)
                For i As Integer = 0 To .IntCls_GetEndStyle.Length - 1
                    .IntCls_GetEndStyle(i) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                Next
                ' The key list is cleared first, so a search that fails cannot return the result
                ' of an earlier search that used this argument.
                .Cls_SearchKeyList = Nothing
                ' Both handlers are attached only for this one search and removed in Finally.
                ' Because each customer runs several searches, this keeps ClsPub_DataFile from
                ' collecting duplicate handlers.
                AddHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchOneDataCheckEventHandler
                AddHandler ClsPub_DataFile.Event_SearchGetOneData, DlgVal_GetOneData
                Try
                    If ClsPub_DataFile.GetInputSearchKeyData(.Cls_SearchArgumentInfo, .IntCls_GetStyle, .IntCls_GetEndStyle, .Cls_FSearchInfo, _
                                                             .IntCls_SearchInfoNo, .Cls_SearchKeyList, 0, _
                                                             NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) = True Then
                        ' A successful search with no keys returns Nothing rather than an empty
                        ' array.
                        If .Cls_SearchKeyList IsNot Nothing AndAlso .Cls_SearchKeyList.Length > 0 Then
                            GetSearchKeyList = .Cls_SearchKeyList
                        End If
                    End If
                Finally
                    RemoveHandler ClsPub_DataFile.Event_SearchGetOneData, DlgVal_GetOneData
                    RemoveHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchOneDataCheckEventHandler
                End Try
            End With
        Catch ex As Exception

        End Try
    End Function
#End Region

End Class
