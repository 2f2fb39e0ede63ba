' Sales-slip form code that fills date text boxes on the current slip kind (Cls_NowDenpyouKind)
' when a given text box is processed. SetSday2 and SetSday3 copy a date from a source field into
' an empty target field and shift it by a configured number of days. SetSeikyuDay works out the
' billing date from the customer's closing-day settings through GetSeikyuSimeDayInfo.
' GetSeikyuSimeDayInfo reports failure through a ByRef flag. All of these read shared form state:
' the slip kind's text box array and index settings, Int64Prv_CustomerID,
' ClsPrv_CustomerCommonInfo and IntCls64_ReadDataID. Exceptions are caught and dropped, so a
' failure leaves the fields unchanged.
Imports System.Data.OleDb

Imports NSD_DataTableInfo
Imports NSDInterFace
Imports NSDCustomer
Imports NSDModoriReason

Partial Public Class SFrm_UriageMain
    Inherits Form

    '表示中の伝票種類情報

#Region "顧客情報関連"
#End Region

#Region "伝票上設定値関連"
    ''' <summary>
    '''     日付2編集
    ''' </summary>
    ''' <param name="ClsVal_TextBox">設定対象テキストボックス</param>
    Private Sub SetSday2(ByVal ClsVal_TextBox As NSDTextBox)
        ' IntCls_SetDay2_TextBoxIndex is read as: (0) source box index, (1) target box index, (2)
        ' day offset. The method acts only when the processed box is the source.
        Try
            '日付2設定コントロールが存在する場合
            If (Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex IsNot Nothing) AndAlso _
                (Cls_NowDenpyouKind.Bln_Day2InitTime = True) Then
                '対象テキストボックスが日付2の場合
                If (ClsVal_TextBox.IndexNo = Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(0)) Then
                    ' The target is filled only while it is empty, so a date already in it is
                    ' never overwritten.
                    If (String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(1)).SetTextBox.Text) = True) Then
                        Dim ClsLow_Date As NSDDate = Nothing
                        Try
                            ClsLow_Date = New NSDDate
                            Dim StrLoc_Value As String
                            StrLoc_Value = Nothing
                            ' A source index of -1 leaves the value Nothing, so the empty check
                            ' below skips the write.
                            If (Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(0) <> -1) Then
                                StrLoc_Value = Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(0)).SetTextBox.Text
                            End If
                            ' An empty source writes nothing here; SetSday3 falls back to today in
                            ' the same case instead.
                            If (String.IsNullOrEmpty(StrLoc_Value) = False) Then
                                Dim DateLoc_CopyValue As Date
                                ' Text that IsDateData rejects is replaced by the current date and
                                ' time rather than aborting the copy.
                                DateLoc_CopyValue = Now
                                If (ClsLow_Date.IsDateData(StrLoc_Value)) Then
                                    DateLoc_CopyValue = ClsLow_Date.GetDateTime(StrLoc_Value)
                                End If
                                ' Example: a source on the 28th with an offset of 3 gives the
                                ' 31st; a negative offset moves the date back.
                                If (Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(2) <> 0) Then
                                    DateLoc_CopyValue = DateLoc_CopyValue.AddDays(Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(2))
                                End If
                                ' Only the date part is kept in the formatted text, so any time
                                ' part from Now is dropped.
                                Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.IntCls_SetDay2_TextBoxIndex(1)).SetTextBox.Text = ClsLow_Date.DateFormat(DateLoc_CopyValue, "yyyy/MM/dd")
                            End If
                        Catch ex As Exception
                        Finally
                            ClsLow_Date = Nothing
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    '''     日付3編集
    ''' </summary>
    ''' <param name="ClsVal_TextBox">設定対象テキストボックス</param>
    Private Sub SetSday3(ByVal ClsVal_TextBox As NSDTextBox)
        ' IntCls_SetDay3_TextBoxIndex is read as: (0) selector, (1) target box, (2) day offset,
        ' (3) and (4) the candidate source boxes.
        Try
            '日付3設定コントロールが存在する場合
            If (Cls_NowDenpyouKind.IntCls_SetDay3_TextBoxIndex IsNot Nothing) AndAlso _
                (Cls_NowDenpyouKind.Bln_Day3InitTime) Then
                Dim IntLoc_ControlIndex As Integer
                IntLoc_ControlIndex = -1
                ' Selector 0 takes the source from element 3 and selector 1 from element 4. Any
                ' other value leaves -1, so nothing is filled.
                Select Case Cls_NowDenpyouKind.IntCls_SetDay3_TextBoxIndex(0)
                    Case 0
                        IntLoc_ControlIndex = Cls_NowDenpyouKind.IntCls_SetDay3_TextBoxIndex(3)
                    Case 1
                        IntLoc_ControlIndex = Cls_NowDenpyouKind.IntCls_SetDay3_TextBoxIndex(4)
                End Select
                '対象コントロールが日付3算出コントロールの場合
                If (IntLoc_ControlIndex <> -1) AndAlso (ClsVal_TextBox.IndexNo = IntLoc_ControlIndex) Then
                    ' As with day 2, the target is filled only while it is empty.
                    If (String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.IntCls_SetDay3_TextBoxIndex(1)).SetTextBox.Text) = True) Then
                        Dim ClsLow_Date As NSDDate = Nothing
                        Try
                            ClsLow_Date = New NSDDate
                            Dim DateLoc_CopyValue As DateTime
                            Dim StrLoc_Value As String

                            StrLoc_Value = Nothing
                            If (IntLoc_ControlIndex <> -1) Then
                                StrLoc_Value = Cls_NowDenpyouKind.Cls_TextBox(IntLoc_ControlIndex).SetTextBox.Text
                            End If
                            ' An empty source is treated as today's date, so the target still gets
                            ' today plus the offset.
                            If (String.IsNullOrEmpty(StrLoc_Value) = True) Then
                                StrLoc_Value = ClsLow_Date.DateFormat(Now, "yyyy/MM/dd")
                            End If

                            DateLoc_CopyValue = Now
                            If (ClsLow_Date.IsDateData(StrLoc_Value)) Then
                                DateLoc_CopyValue = ClsLow_Date.GetDateTime(StrLoc_Value)
                            End If
                            ' The offset is applied to the parsed date, or to Now when the text is
                            ' not a date.
                            If (Cls_NowDenpyouKind.IntCls_SetDay3_TextBoxIndex(2) <> 0) Then
                                DateLoc_CopyValue = DateLoc_CopyValue.AddDays(Cls_NowDenpyouKind.IntCls_SetDay3_TextBoxIndex(2))
                            End If
                            Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.IntCls_SetDay3_TextBoxIndex(1)).SetTextBox.Text = ClsLow_Date.DateFormat(DateLoc_CopyValue, "yyyy/MM/dd")
                        Catch ex As Exception
                        Finally
                            ClsLow_Date = Nothing
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    '''     請求日編集
    ''' </summary>
    ''' <param name="ClsVal_TextBox">設定対象テキストボックス</param>
    Private Sub SetSeikyuDay(ByVal ClsVal_TextBox As NSDTextBox)
        ' Runs for the billing check-day box and also for the customer code box. A customer
        ' entered after the check day can then still produce a billing date.
        Dim ClsLow_Date As NSDDate = Nothing
        Try
            ClsLow_Date = New NSDDate
            Dim StrLoc_SetSeikyuDay As String
            StrLoc_SetSeikyuDay = Nothing
            '請求日データ用のチェック日の場合（得意先を後から入れた時も）
            If (ClsVal_TextBox.IndexNo = Cls_NowDenpyouKind.IntCls_SeikyuCheckDayIndex) OrElse (ClsVal_TextBox.IndexNo = IntCls_TextIndex_TCodeInput) Then
                ' A billing-date index of -1 means this slip kind has no billing date field, so
                ' nothing is computed.
                If (Cls_NowDenpyouKind.IntCls_SeikyuDayIndex <> -1) Then
                    Dim StrLoc_SeikyuDay As String
                    StrLoc_SeikyuDay = Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.IntCls_SeikyuDayIndex).SetTextBox.Text
                    ' The current billing date is kept so SetEditStyle receives it unchanged when
                    ' no new date is computed.
                    StrLoc_SetSeikyuDay = Mdl_LowLevelFunction.CloneStringValue(StrLoc_SeikyuDay)
                    '請求日データが空の場合
                    If (String.IsNullOrEmpty(StrLoc_SeikyuDay) = True) OrElse (IntCls64_ReadDataID = 0) Then
                        '0以外の場合、請求日を算出する
                        If (Int64Prv_CustomerID <> 0) Then
                            '請求日データ用のチェック日
                            Dim StrLoc_SeikyuCheckDay As String
                            ' The check-day box is read by IntCls_SeikyuCheckDayIndex even when
                            ' the trigger was the customer code box.
                            StrLoc_SeikyuCheckDay = Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.IntCls_SeikyuCheckDayIndex).SetTextBox.Text
                            '設定されている場合
                            If (String.IsNullOrEmpty(StrLoc_SeikyuCheckDay) = False) Then
                                '請求日データ用のチェック日を取得する
                                Dim DateLoc_SeikyuCheckDay As Date
                                ' No IsDateData check is made here; text GetDateTime cannot handle
                                ' throws into the outer Catch, and nothing is written.
                                DateLoc_SeikyuCheckDay = ClsLow_Date.GetDateTime(StrLoc_SeikyuCheckDay)
                                Dim DateLoc_SeikyuDay As Date
                                DateLoc_SeikyuDay = New Date
                                '請求日を取得する
                                Dim BlnLoc_CheckFlg As Boolean
                                ' Starts as True so a failure inside GetSeikyuSimeDayInfo, whose
                                ' exceptions it swallows without touching the flag, leaves the
                                ' field alone.
                                BlnLoc_CheckFlg = True
                                Call GetSeikyuSimeDayInfo(DateLoc_SeikyuCheckDay, DateLoc_SeikyuDay, BlnLoc_CheckFlg)
                                If (BlnLoc_CheckFlg = False) Then
                                    ' The value is read back from the box after writing, so
                                    ' SetEditStyle gets the formatted text.
                                    Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.IntCls_SeikyuDayIndex).SetTextBox.Text = ClsLow_Date.DateFormat(DateLoc_SeikyuDay, "yyyy/MM/dd")
                                    StrLoc_SetSeikyuDay = Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.IntCls_SeikyuDayIndex).SetTextBox.Text
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            '請求日データ用のチェック日の場合
            If (ClsVal_TextBox.IndexNo = Cls_NowDenpyouKind.IntCls_SeikyuCheckDayIndex) Then
                ' Style editing runs only for the check-day box, not when the customer code
                ' triggered the call.
                Call SetEditStyle(Int64Prv_CustomerID, StrLoc_SetSeikyuDay)
            End If
        Catch ex As Exception
        Finally
            ClsLow_Date = Nothing
        End Try
    End Sub
    ''' <summary>
    '''     請求締日情報取得
    ''' </summary>
    ''' <param name="DateVal_SeikyuCheckDay">請求日データ用のチェック日</param>
    ''' <param name="DateRef_SeikyuDay">請求日</param>
    ''' <param name="BlnRef_NotGet">請求日　取得不可設定</param>
    Private Sub GetSeikyuSimeDayInfo(ByVal DateVal_SeikyuCheckDay As Date, ByRef DateRef_SeikyuDay As Date, ByRef BlnRef_NotGet As Boolean)
        Dim ClsLow_Date As NSDDate = Nothing
        Dim ClsLow_List As ArrayList = Nothing
        Try
            ClsLow_Date = New NSDDate
            ClsLow_List = New ArrayList

            ' Each of the three closing-day sets holds a closing day, a month offset and a billing
            ' day, read from ClsPrv_CustomerCommonInfo.
            For IntLoc_LoopCnt As Integer = 0 To 2
                '1件目から3件目までの締日で請求月、請求日が入力されている情報でリスト作成
                Dim StrLoc_SimeInfo As String()
                StrLoc_SimeInfo = New String(2) {"", "", ""}
                Select Case IntLoc_LoopCnt
                    Case 0
                        StrLoc_SimeInfo(0) = Mdl_LowLevelFunction.CloneStringValue(ClsPrv_CustomerCommonInfo.Str_SimeDay1)
                        StrLoc_SimeInfo(1) = Mdl_LowLevelFunction.CloneStringValue(ClsPrv_CustomerCommonInfo.Str_SeikyuMonth1)
                        StrLoc_SimeInfo(2) = Mdl_LowLevelFunction.CloneStringValue(ClsPrv_CustomerCommonInfo.Str_SeikyuDay1)
                    Case 1
                        StrLoc_SimeInfo(0) = Mdl_LowLevelFunction.CloneStringValue(ClsPrv_CustomerCommonInfo.Str_SimeDay2)
                        StrLoc_SimeInfo(1) = Mdl_LowLevelFunction.CloneStringValue(ClsPrv_CustomerCommonInfo.Str_SeikyuMonth2)
                        StrLoc_SimeInfo(2) = Mdl_LowLevelFunction.CloneStringValue(ClsPrv_CustomerCommonInfo.Str_SeikyuDay2)
                    Case 2
                        StrLoc_SimeInfo(0) = Mdl_LowLevelFunction.CloneStringValue(ClsPrv_CustomerCommonInfo.Str_SimeDay3)
                        StrLoc_SimeInfo(1) = Mdl_LowLevelFunction.CloneStringValue(ClsPrv_CustomerCommonInfo.Str_SeikyuMonth3)
                        StrLoc_SimeInfo(2) = Mdl_LowLevelFunction.CloneStringValue(ClsPrv_CustomerCommonInfo.Str_SeikyuDay3)
                End Select

                '情報が数値として扱えない場合、この締日は使用不可とする
                Dim BlnLoc_NotDataFlg As Boolean
                BlnLoc_NotDataFlg = True
                For IntLoc_LoopCnt2 As Integer = 0 To (StrLoc_SimeInfo.Length - 1)
                    ' A set with any empty or non-numeric part is skipped whole, so the list can
                    ' hold zero to three entries.
                    If (String.IsNullOrEmpty(StrLoc_SimeInfo(IntLoc_LoopCnt2))) OrElse (IsNumeric(StrLoc_SimeInfo(IntLoc_LoopCnt2)) = False) Then
                        BlnLoc_NotDataFlg = False
                        Exit For
                    End If
                Next
                If (BlnLoc_NotDataFlg = False) Then Continue For

                Dim ClsLoc_SeikyuSimeDayInfo As NSD_PG_SeikyuSimeDayInfo
                ClsLoc_SeikyuSimeDayInfo = New NSD_PG_SeikyuSimeDayInfo
                With ClsLoc_SeikyuSimeDayInfo
                    .Str_SimeDay = StrLoc_SimeInfo(0)
                    .Int_SeikyuMonth = CInt(StrLoc_SimeInfo(1))
                    .Int_SeikyuOneDay = CInt(StrLoc_SimeInfo(2))
                End With
                Dim ClsLoc_Sort_StringKey As NSDSort.Item_StringSort
                ' Left-padding to three characters makes the string sort match numeric order.
                ' Example: 5, 20 and 31 become 005, 020 and 031; unpadded, "5" would sort after
                ' "20".
                ClsLoc_Sort_StringKey = New NSDSort.Item_StringSort(StrLoc_SimeInfo(0).PadLeft(3, "0"c), ClsLoc_SeikyuSimeDayInfo)
                ClsLow_List.Add(ClsLoc_Sort_StringKey)

            Next

            '作成したリストを昇順にソートする
            Using ClsLoc_ArraySort As New NSDSort.NSDArrayListDataSort
                ClsLoc_ArraySort.List = ClsLow_List
                ' The shell sort reorders ClsLow_List in place, and the selection below depends on
                ' that order.
                ClsLoc_ArraySort.ShellSort_ItemStringSort()
            End Using
            Dim IntLoc_SelectIndex As Integer
            ' Stays 0 when no closing day reaches the check day, so the first sorted set is used.
            IntLoc_SelectIndex = 0
            '取得できるかのチェック
            If (ClsLow_List.Count > 1) Then
                '選択する要素を取得
                For IntLoc_LoopCnt As Integer = (ClsLow_List.Count - 1) To 0 Step -1
                    Dim ClsLoc_SeikyuSimeDayInfo As NSD_PG_SeikyuSimeDayInfo
                    ' The scan runs from last to first, and each closing day at or after the check
                    ' day's day overwrites the choice. The smallest such day wins. Example:
                    ' closing days 10, 20, 31 and check day 15 visit 31, then 20, skip 10, and
                    ' select 20.
                    ClsLoc_SeikyuSimeDayInfo = CType(CType(ClsLow_List(IntLoc_LoopCnt), NSDSort.Item_StringSort).Data, NSD_PG_SeikyuSimeDayInfo)
                    If (CInt(ClsLoc_SeikyuSimeDayInfo.Str_SimeDay) >= DateVal_SeikyuCheckDay.Day) Then
                        IntLoc_SelectIndex = IntLoc_LoopCnt
                    End If
                Next
            Else
                ' With exactly one entry, index 0 is used without comparing days; with none, the
                ' caller is told no date is available.
                If (ClsLow_List.Count = 0) Then
                    '取得不可に設定
                    BlnRef_NotGet = True
                    ' Finally still runs after this Exit Sub and clears the list.
                    Exit Sub
                End If
            End If
            Dim ClsLoc_SelectSimeInfo As NSD_PG_SeikyuSimeDayInfo
            ClsLoc_SelectSimeInfo = CType(CType(ClsLow_List(IntLoc_SelectIndex), NSDSort.Item_StringSort).Data, NSD_PG_SeikyuSimeDayInfo)
            '作成に使用する値の取得
            '年
            Dim IntLoc_Year As Integer
            IntLoc_Year = ClsLow_Date.GetYear(DateVal_SeikyuCheckDay)
            '月
            Dim IntLoc_Month As Integer
            IntLoc_Month = DateVal_SeikyuCheckDay.Month
            ' The month offset moves the billing month forward. Example: check month 11 with
            ' offset 1 gives 12.
            IntLoc_Month += ClsLoc_SelectSimeInfo.Int_SeikyuMonth
            '日
            Dim IntLoc_Day As Integer
            IntLoc_Day = ClsLoc_SelectSimeInfo.Int_SeikyuOneDay
            ' With offset 0, a billing day earlier than the check day has already passed this
            ' month. Example: check day 25 and billing day 10 move to next month.
            If (IntLoc_Day < DateVal_SeikyuCheckDay.Day) AndAlso (ClsLoc_SelectSimeInfo.Int_SeikyuMonth = 0) Then
                '来月
                IntLoc_Month += 1
            End If
            ' A month past 12 rolls into the next year. Example: 12 plus 1 becomes month 1 of the
            ' following year. The result is built by NSDDate.GetDateTime with the Style_LastDay
            ' style.
            If (IntLoc_Month > 12) Then
                '来年
                IntLoc_Year += 1
                '月を補正
                IntLoc_Month -= 12
            End If
            '戻り値生成
            DateRef_SeikyuDay = ClsLow_Date.GetDateTime(IntLoc_Year, IntLoc_Month, IntLoc_Day, NSDDate.NSD_DayStyle.Style_LastDay)

            '取得可に設定
            BlnRef_NotGet = False
        Catch ex As Exception
        Finally
            ' The list is cleared on every path, including the early exit and exceptions.
            If (ClsLow_List IsNot Nothing) Then
                ClsLow_List.Clear()
                ClsLow_List = Nothing
            End If
            ClsLow_Date = Nothing
        End Try
    End Sub

    ''' <summary>
    '''     債権情報表示
    ''' </summary>
    ''' <param name="ClsVal_Saiken">債権情報</param>
    Private Sub DispSaikenInfo(ByVal ClsVal_Saiken As Object)
        Try
            ' The date helper is created before the Nothing check; any exception here is dropped.
            Dim ClsLow_Date As NSDDate = New NSDDate

            '指定がNothingだったらなにもしない
            If (ClsVal_Saiken Is Nothing) Then Exit Sub
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
