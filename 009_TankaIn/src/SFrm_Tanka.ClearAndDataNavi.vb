' Reads one record at a time from the data file and shows it on the form, and moves between
' records with four buttons and a number spinner. The buttons only change NUD_DispData.Value, so
' its ValueChanged handler decides what happens: 0 clears the form, and any other number goes to
' Disp_SearchData. Disp_SearchData takes the record number from Cls_SearchKeyList when a search
' result is held, or otherwise asks the data file for the first, last or numbered key.
' DataReadAndDisp then reads that record, fills the search boxes, saves the read IDs and change
' counts in class fields, and calls Disp_SearchAndDisp, which keeps the search style and IDs so
' the same search can be run again. ClearData resets the display and sets Cls_SearchKeyList to
' Nothing, which switches navigation back to reading keys from the file.
Partial Public Class SFrm_Tanka
    Inherits System.Windows.Forms.Form

    'データ検索保持用

    '========================================================================================
    '   クラス内ｸﾞﾛｰﾊﾞﾙ変数宣言
    '========================================================================================
    '検索用コントロ－ル情報クラス

    '検索情報クラス
    'データリード用


    '排他制御フラグ

    ''' <summary>
    ''' 準備処理時読込情報設定
    ''' </summary>
    ''' <param name="ClsRef_DataWrite">[Out]  ClsRef_DataWrite クラス情報</param>
    ''' <param name="IntRef_TableFileNoList">[Out]ファイル番号情報</param>
    ''' <param name="IntVal_TableNo">[In]テーブル番号</param>
    ''' <param name="IntRef_LinkDataInfo">[Out]連動情報</param>
    ''' <returns>0未満：エラー　0以上：クラスインデックス</returns>
    ''' <remarks>クラス情報を１件追加する　Mdl_PG以外から呼ばない事</remarks>
    Private Function SetReadDataInfo(ByRef ClsRef_DataWrite As Object(),
                                          ByRef IntRef_TableFileNoList As CYRIBEXDataFile.NSD_FILE_NO(),
                                          ByVal IntVal_TableNo As CYRIBEXSystemTable.TableNo,
                                          ByRef IntRef_LinkDataInfo As CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID()) As Integer
        ' The result starts at -1 and stays -1 if Cls_MainCtrlInfo is Nothing or any later step
        ' throws, because the Catch below ignores the exception; callers must check for a negative
        ' result before using it as an index.
        SetReadDataInfo = -1

        Try
            If Cls_MainCtrlInfo Is Nothing Then
                Exit Try
            End If

            'クラス情報を１件追加
            Dim IntWk_ClassCount As Integer
            ' The new slot's index is the current length, so a Nothing array gives index 0. For
            ' example, with 2 entries the arrays are grown to upper bound 2 (3 elements) and the
            ' new entry is written at index 2.
            IntWk_ClassCount = 0
            If ClsRef_DataWrite IsNot Nothing Then
                IntWk_ClassCount = ClsRef_DataWrite.Length
            End If
            ' All three ByRef arrays are grown to the same upper bound so that one index addresses
            ' matching entries in each; the caller's arrays are replaced by the grown ones.
            ReDim Preserve ClsRef_DataWrite(IntWk_ClassCount)
            ReDim Preserve IntRef_TableFileNoList(IntWk_ClassCount)
            ReDim Preserve IntRef_LinkDataInfo(IntWk_ClassCount)

            ' For any table number other than the two handled below, the link ID stays ID_UNKNOWN
            ' and the new data slot stays Nothing, while the file number is still set.
            Dim IntWk_LinkDataID As CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_UNKNOWN
            Select Case IntVal_TableNo
                Case CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo
                    ClsRef_DataWrite(IntWk_ClassCount) = New CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo
                    With DirectCast(ClsRef_DataWrite(IntWk_ClassCount), CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo)
                        ' New Int64(9) {} gives 10 elements, indices 0 to 9, for the customer
                        ' record's link IDs.
                        .Int64_LinkDataID = New Int64(9) {}
                    End With
                    IntWk_LinkDataID = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerCommonInfo

                Case CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo
                    ClsRef_DataWrite(IntWk_ClassCount) = New CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo
                    With DirectCast(ClsRef_DataWrite(IntWk_ClassCount), CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo)
                        ' New Int64(13) {} gives 14 elements, indices 0 to 13, for the goods
                        ' record's link IDs.
                        .Int64_LinkDataID = New Int64(13) {}
                    End With
                    IntWk_LinkDataID = CYRIBEXSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerCommonInfo

            End Select

            'ファイルネンバー
            IntRef_TableFileNoList(IntWk_ClassCount) = Mdl_Common.ClsPub_Table.IntPub_TableFileNo(IntVal_TableNo)
            ' The link ID is stored at the same index as the data object and the file number,
            ' which keeps the three arrays parallel.
            IntRef_LinkDataInfo(IntWk_ClassCount) = IntWk_LinkDataID

            ' The returned index is the position of the new entry in all three arrays; it is only
            ' reached when every step above succeeded.
            SetReadDataInfo = IntWk_ClassCount

        Catch ex As Exception
        End Try

    End Function

    '========================================================================================
    '   関数名  :ClearData
    '   機能説明:データ情報クリア
    '   引数    :BlnVal_MoveCtrl : コントロール移動要否（デフォルト:True　要）
    '   備考    :
    '========================================================================================
    Private Sub ClearData(Optional BlnVal_MoveCtrl As Boolean = True)
        Dim IntLoopCnt As Integer
        ' A nested call made while clearing, for example from the handlers this method calls,
        ' returns immediately, before the Try, so that its Finally does not release the outer
        ' call's flag. The flag is reset in Finally, so an exception cannot leave clearing blocked.
        If BlnCls_CheckRun_ClearData = True Then Exit Sub
        Try
            BlnCls_CheckRun_ClearData = True

            '表示クリア
            With LV_Data
                ' The Tag of each row is set to Nothing before the rows are removed, so no removed
                ' row still holds its data object.
                For IntLoopCnt = 0 To .Items.Count - 1
                    .Items(IntLoopCnt).Tag = Nothing
                Next
                .Items.Clear()
            End With

            '検索情報クリア
            If Cls_SearchTextBox IsNot Nothing Then
                For IntLoopCnt = 0 To Cls_SearchTextBox.Length - 1
                    If Cls_SearchTextBox(IntLoopCnt) IsNot Nothing Then
                        If Cls_SearchTextBox(IntLoopCnt).SetTextBox IsNot Nothing Then
                            Cls_SearchTextBox(IntLoopCnt).SetTextBox.Text = Nothing
                        End If
                    End If
                Next
            End If
            ' With the search result set to Nothing, the navigation handlers stop using list
            ' indices and go back to asking the data file for keys.
            Cls_SearchKeyList = Nothing

            Txt_GroupNo.Text = Nothing
            Txt_GroupNo.Tag = Nothing
            ' The group number box and its Tag are emptied, and the help label is set back to the
            ' text shown when no group is chosen.
            Lbl_GroupNo_Help.Text = "グループ指定なし"

            Call Cmb_SelectStd_SelectedIndexChanged_Sub()
            ' The column layout is rebuilt after the standard-selection handling has run, so the
            ' list view starts empty with its columns in place.
            Call Init_LV_Colums()


            ' Edit, delete and output stay disabled, and GB_Tanka stays disabled, until
            ' DataReadAndDisp reads a record and enables Edit and the group again.
            Btn_Edit.Enabled = False
            Btn_Delete.Enabled = False
            Call Btn_OutPut_Enabled(False)

            'コントロール不可
            GB_Tanka.Enabled = False

        Catch ex As Exception
        Finally
            ' Resetting the flag here runs on both normal exit and exception, so a later ClearData
            ' call is not blocked.
            BlnCls_CheckRun_ClearData = False
        End Try


    End Sub


    '========================================================================================
    '   関数名  :ClearReadID
    '   機能説明:データID情報クリア
    '   引数    :なし
    '   備考    :
    '========================================================================================
    Private Sub ClearReadID()
        Try
            If Int64Cls_ReadDataID IsNot Nothing Then
                Int64Cls_ReadDataID = Nothing
            End If
            If Int32Cls_ChangeCount IsNot Nothing Then
                Int32Cls_ChangeCount = Nothing
            End If
            ' Both arrays are replaced with zero-filled arrays of Int32Cls_ReadDataID_MaxCount + 1
            ' elements; for example, a maximum count of 9 gives 10 slots, indices 0 to 9.
            Int64Cls_ReadDataID = New Int64(Int32Cls_ReadDataID_MaxCount) {}
            Int32Cls_ChangeCount = New Int32(Int32Cls_ReadDataID_MaxCount) {}

            ' Edit is disabled because the zero-filled ID array no longer names a record that has
            ' been read.
            Btn_Edit.Enabled = False

        Catch ex As Exception
        End Try
    End Sub

    '========================================================================================
    '   設定変更コントロール使用要否
    '------------------------------------------------------------------------------------------
    '   関数名  :UsedChangeCtrl
    '   機能説明:コントロール制御する/しない
    '   引数    :BlnVal_Used : True:使用許可　False：使用不許可
    '   備考    :
    '========================================================================================
    Private Sub UsedChangeCtrl(BlnVal_Used As Boolean)
        Try

        Catch ex As Exception
        End Try
    End Sub

    '========================================================================================
    '   関数名  :PgEnd
    '   機能説明:本画面終了
    '   引数    :なし
    '   備考    :
    '========================================================================================
    Private Sub PgEnd()
        ' Close runs the form's normal closing sequence, so FormClosing and FormClosed handlers
        ' run as they do when the user closes the window.
        Try
            '明示的にクローズするときに使用

            Close()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When any of the five navigation buttons takes focus, the search group border takes the
    ''' system title color; Refresh repaints it at once instead of waiting for the next paint.
    ''' </summary>
    Private Sub Btn_SearchData_GotFocus(sender As Object, e As EventArgs) Handles Btn_FirstData.GotFocus, Btn_NextData.GotFocus, Btn_BeforeData.GotFocus, Btn_LastData.GotFocus, Btn_HelpList.GotFocus
        Try
            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            GB_Search.Refresh()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Losing focus from any of the same five buttons sets the border back to white, matching the
    ''' GotFocus handler above.
    ''' </summary>
    Private Sub Btn_SearchData_LostFocus(sender As Object, e As EventArgs) Handles Btn_FirstData.LostFocus, Btn_NextData.LostFocus, Btn_BeforeData.LostFocus, Btn_LastData.LostFocus, Btn_HelpList.LostFocus
        Try
            GB_Search.BorderColor = Color.White
            GB_Search.Refresh()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub NUD_DispData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUD_DispData.GotFocus
        Try
            ' While the spinner has focus it gets the input background color and the font size
            ' that GetTextFontSize returns for SIZE_UNKNOWN, keeping its font family.
            DirectCast(sender, NumericUpDown).BackColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor

            DirectCast(sender, NumericUpDown).Font = New Font(DirectCast(sender, NumericUpDown).Font.FontFamily, Mdl_Common.GetTextFontSize(CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STYLE_UNKNOWN, CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_UNKNOWN))

            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            GB_Search.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NUD_DispData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUD_DispData.LostFocus
        Try
            DirectCast(sender, NumericUpDown).BackColor = Color.White
            ' When the normal-size lookup returns 0 the font is left as it is, because a Font
            ' cannot be built with size 0; otherwise the normal size is applied.
            If Mdl_Common.GetTextFontSize(CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STYLE_UNKNOWN, CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL) = 0 Then
            Else
                DirectCast(sender, NumericUpDown).Font = New Font(DirectCast(sender, NumericUpDown).Font.FontFamily, Mdl_Common.GetTextFontSize(CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STYLE_UNKNOWN, CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL))
            End If
            GB_Search.BorderColor = Color.White
            GB_Search.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    '最初のデータ
    Private Sub Btn_FirstData_Click(sender As Object, e As EventArgs) Handles Btn_FirstData.Click
        Try
            Call Btn_FirstData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub
    '最初のデータ
    Private Sub Btn_FirstData_Click_Sub()
        Try
            ' Setting Value to the number it already has raises no ValueChanged, so when 1 is
            ' already shown the first record is displayed directly, with list index 0.
            If NUD_DispData.Value <> 1 Then
                NUD_DispData.Value = 1
            Else
                'データ表示
                Call Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_First, 0)
            End If
        Catch ex As Exception
        End Try
    End Sub

    '前のデータ
    Private Sub Btn_BeforeData_Click(sender As Object, e As EventArgs) Handles Btn_BeforeData.Click
        Try
            Call Btn_BeforeData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub
    '前のデータ
    Private Sub Btn_BeforeData_Click_Sub()
        Try
            With NUD_DispData
                ' This stops at 1, so Back never reaches 0, the value that clears the form, even
                ' when Minimum is 0.
                If .Value <> 1 Then
                    If .Value > .Minimum Then
                        .Value -= 1
                    End If
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
    '次のデータ
    Private Sub Btn_NextData_Click(sender As Object, e As EventArgs) Handles Btn_NextData.Click
        Try
            Call Btn_NextData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub
    '次のデータ
    Private Sub Btn_NextData_Click_Sub()
        Try
            With NUD_DispData
                ' Next stops at Maximum; each step raises ValueChanged, which does the actual
                ' display.
                If .Value < .Maximum Then
                    .Value += 1
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    '最後のデータ
    Private Sub Btn_LastData_Click(sender As Object, e As EventArgs) Handles Btn_LastData.Click
        Try
            Call Btn_LastData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub
    '最後のデータ
    Private Sub Btn_LastData_Click_Sub()
        Try
            With NUD_DispData
                ' As with First, re-selecting the value already shown raises no event, so the last
                ' record is displayed directly. Maximum - 1 is its zero-based index because the
                ' shown numbers start at 1.
                If .Value <> .Maximum Then
                    .Value = .Maximum
                Else
                    'データ表示
                    Call Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_Last, .Maximum - 1)
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NUD_DispData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUD_DispData.KeyDown

    End Sub

    Private Sub NUD_DispData_ValueChanged(sender As Object, e As EventArgs) Handles NUD_DispData.ValueChanged
        Try
            ' The flag makes a ValueChanged raised during handling return at once. This happens
            ' when NUD_DispData_ValueChanged_Sub puts the previous number back into the spinner.
            If BlnCls_NUD_DispData_ValueChanged_Flag = True Then
                Exit Try
            End If
            BlnCls_NUD_DispData_ValueChanged_Flag = True

            With DirectCast(sender, NumericUpDown)
                ' The spinner's current value and maximum are passed as Integers to the routine
                ' that decides between clearing and displaying.
                Call NUD_DispData_ValueChanged_Sub(.Value, .Maximum)
            End With

            BlnCls_NUD_DispData_ValueChanged_Flag = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NUD_DispData_ValueChanged_Sub(IntVal_DataNo As Integer, IntVal_Max As Integer)
        Try
            'データ表示

            '検索されていない
            If (Cls_SearchKeyList Is Nothing) OrElse (Cls_SearchKeyList.Length = 0) Then
                '新規追加状態に戻す
                If IntVal_DataNo = 0 Then
                    'クリアデータ
                    ClearData()

                Else
                    'データ表示
                    Call Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, IntVal_DataNo)

                End If
            Else
                ' With a search result held, 0 means going back to the new state and needs
                ' confirmation. Any other shown number N maps to list index N - 1, so 3 displays
                ' Cls_SearchKeyList(2).
                If IntVal_DataNo = 0 Then
                    If Mdl_Msg.CYRIBEXMsgBox("呼び出しデータを初期化して、新規状態に戻します。" + Chr(13) + Chr(10) + _
                                 "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                        'クリアデータ
                        ClearData()
                    Else
                        ' On No, the last displayed number is put back into the spinner. When
                        ' IntCls_DispDataNo is -1, no record has been shown yet and the spinner
                        ' stays at 0 without clearing.
                        If IntCls_DispDataNo <> -1 Then
                            ' This assignment raises ValueChanged again, and the handler's flag
                            ' makes that nested call do nothing.
                            NUD_DispData.Value = New Decimal(IntCls_DispDataNo)
                            Exit Try
                        End If
                    End If
                Else
                    'データ表示
                    Call Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, IntVal_DataNo - 1)

                End If
            End If

        Catch ex As Exception
        Finally
        End Try
    End Sub

    '========================================================================================
    '   関数名  :Disp_SearchData
    '   機能説明:指定No.のデータを表示
    '   引数    :IntVal_SearchStyle : 検索種別
    '            IntVal_DataNo      : データNO
    '   戻り値  :
    '   備考    :
    '========================================================================================
    Private Sub Disp_SearchData(ByVal IntVal_SearchStyle As CYRIBEXClass.NSD_PG_SearchDataNoStyle, ByVal IntVal_DataNo As Integer)
        Try
            '情報ファイル
            If Cls_FileInfo Is Nothing Then Exit Try

            Dim Cls_SearchInfo As CYRIBEXDataFile.NSD_SEARCH_DATA_NAME_INFO
            ' The search definition, including its key field names, is chosen by
            ' IntCls_SearchInfoNo from the open file info. It is used for the file key lookups and
            ' later for reading search values back.
            Cls_SearchInfo = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo)

            Dim Int64Wk_RecodeNo As Int64 = 0
            Dim BlnWk_DataExistence As Boolean = False

            ' Without a search result the record number comes from a key lookup in the data file;
            ' only the numbered lookup uses IntVal_DataNo, while First and Last ignore it.
            If (Cls_SearchKeyList Is Nothing) OrElse (Cls_SearchKeyList.Length = 0) Then
                Select Case IntVal_SearchStyle
                    Case CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_First
                        '検索キー情報クリア
                        Cls_SearchKey = Nothing
                        '一番最初データのキー取得
                        BlnWk_DataExistence = _
                            Mdl_Common.ClsPub_DataFile.GetFirstSearchKeyData( _
                                Cls_SearchInfo, _
                                CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK, _
                                IntCls_SearchInfoNo, _
                                Cls_FileInfo, _
                                Cls_SearchKey)
                    Case CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_Last
                        '検索キー情報クリア
                        Cls_SearchKey = Nothing
                        '一番最後のデータのキー取得
                        BlnWk_DataExistence = _
                            Mdl_Common.ClsPub_DataFile.GetLastSearchKeyData( _
                                Cls_SearchInfo, _
                                CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK, _
                                IntCls_SearchInfoNo, _
                                Cls_FileInfo, _
                                Cls_SearchKey)
                    Case Else
                        '検索キー情報クリア
                        Cls_SearchKey = Nothing
                        'データ番号データのキー取得
                        BlnWk_DataExistence = _
                            Mdl_Common.ClsPub_DataFile.GetSelectNoSearchKeyData( _
                                Cls_SearchInfo, _
                                CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK, _
                                IntCls_SearchInfoNo, _
                                Cls_FileInfo, _
                                IntVal_DataNo, _
                                Cls_SearchKey)
                End Select

                '検索キー情報を取得できたか？
                If BlnWk_DataExistence Then
                    ' A lookup that reports success but returns no key is treated as not found, so
                    ' the record number is only taken from a real key.
                    If (Cls_SearchKey IsNot Nothing) Then
                        Int64Wk_RecodeNo = Cls_SearchKey.Int64_RecodeNo
                    Else
                        BlnWk_DataExistence = False
                    End If
                End If
            Else
                '最後の検索データの範囲内はどうか
                If Cls_SearchKeyList.Length - 1 >= IntVal_DataNo Then
                    Int64Wk_RecodeNo = Cls_SearchKeyList(IntVal_DataNo).Int64_RecodeNo
                    BlnWk_DataExistence = True
                Else
                    BlnWk_DataExistence = False
                End If
            End If

            If BlnWk_DataExistence = True Then
                ' From here the flag means "the record was read and shown". This is how the two
                ' messages are told apart: a key was found but could not be read, or no key was
                ' found at all.
                BlnWk_DataExistence = False

                '検索データがあった場合、データ取得
                If Not DataReadAndDisp(Int64Wk_RecodeNo) Then
                Else
                    BlnWk_DataExistence = True
                End If

                'データが見つからなかった
                If Not BlnWk_DataExistence Then
                    Call Mdl_Msg.CYRIBEXMsgBox("データが読み込めません。",
                                           MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error,
                                           MessageBoxDefaultButton.Button1, Me)
                End If
            Else
                '検索データが見つからなかった
                Call Mdl_Msg.CYRIBEXMsgBox("データがありません。",
                                       MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error,
                                       MessageBoxDefaultButton.Button1, Me)
            End If

        Catch ex As Exception
        End Try
    End Sub

    '========================================================================================
    '   関数名  :DataReadAndDisp
    '   機能説明:データRead後表示
    '   引数    :Int64Val_RecodeNo : 読込レコードNo
    '   備考    :
    '========================================================================================
    Private Function DataReadAndDisp(ByVal Int64Val_RecodeNo As Int64) As Boolean

        DataReadAndDisp = False
        Try
            'ReadData作成
            Dim ClsWk_DataReadWriteInfo As New NSD_PG_DataReadWriteInfo
            ' The read info built here supplies the data object array, table file numbers and link
            ' information passed to Read_DataFile below.
            Init_DataReadWriteInfo(ClsWk_DataReadWriteInfo, Nothing)

            Dim Int64_CustomerIDList() As Int64
            Dim Int64_DataIDList() As Int64
            Dim Int32_ChangeCount() As Int32

            'データ読込
            Int64_CustomerIDList = Nothing
            Int64_DataIDList = Nothing
            Int32_ChangeCount = Nothing
            ' When the read succeeds, the code below uses element 0 of the data objects and of the
            ' ID list, and the change counts, as filled by this call.
            If Mdl_Common.ClsPub_DataFile.Read_DataFile(ClsWk_DataReadWriteInfo.Obj_ClsData, _
                                               Int32_ChangeCount, _
                                               ClsWk_DataReadWriteInfo.Int_TableFileNoList, _
                                               Int64Val_RecodeNo, _
                                               Int64_CustomerIDList, _
                                               Int64_DataIDList, _
                                               ClsWk_DataReadWriteInfo.Int_LinkDataInfo) Then

                '検索用ID取り出し
                Dim Int64_CustomerID As Int64 = 0
                Dim Int64_GoodsID As Int64 = 0
                Dim StrWk_SelectName As String = Nothing
                ' The search style decides whether element 0 is read as a customer or a goods
                ' record. Its first ID becomes either the customer ID or the goods ID, and the
                ' other stays 0 for the search below.
                Select Case IntCls_SearchDataStyle
                    Case CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                        StrWk_SelectName = DirectCast(ClsWk_DataReadWriteInfo.Obj_ClsData(0), CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo).Str_RName
                        Int64_CustomerID = Int64_DataIDList(0)
                    Case CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                        StrWk_SelectName = DirectCast(ClsWk_DataReadWriteInfo.Obj_ClsData(0), CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo).Str_RName
                        Int64_GoodsID = Int64_DataIDList(0)
                End Select
                Lbl_SelectNameValue.Text = StrWk_SelectName

                '変更通知可
                Call UsedChangeCtrl(True)


                Dim StrWk_SearchValue() As Object
                StrWk_SearchValue = Nothing

                'データ検索値取り出し
                Call Mdl_Common.ClsPub_DataFile.GetSearchKeyDataValue( _
                    ClsWk_DataReadWriteInfo.Obj_ClsData(0), _
                    Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames, _
                    StrWk_SearchValue)

                ' Each search value is written into the search text box at the same position, in
                ' the order of the search definition's field names.
                For IntWk_LoopCnt As Integer = 0 To StrWk_SearchValue.Length - 1
                    Cls_SearchTextBox(IntWk_LoopCnt).SetTextBox.Text = StrWk_SearchValue(IntWk_LoopCnt)
                Next

                'データリードIDコピー
                Int64Cls_ReadDataID = DirectCast(Int64_DataIDList.Clone, Int64())
                Int64Cls_NowReadDataID = Int64_DataIDList(0)

                '検索データ再表示
                Call Disp_SearchAndDisp(True,
                                        IntCls_SearchDataStyle,
                                        Int64_CustomerID,
                                        Int64_GoodsID)

                '変更回数コピー
                Int32Cls_ChangeCount = DirectCast(Int32_ChangeCount.Clone, Int32())

                '現在表示ナンバー取得
                IntCls_DispDataNo = Convert.ToInt32(NUD_DispData.Value)

                'コントロール可
                GB_Tanka.Enabled = True

                Btn_Edit.Enabled = True
                ' Edit is enabled and takes focus only after a successful read, so editing always
                ' starts from a loaded record.
                Btn_Edit.Focus()

                DataReadAndDisp = True

                ' Leaving here skips the line below, which only runs when the read fails.
                Exit Try

            End If

            ' A failed read disables Edit but leaves the previous display, IDs and change counts
            ' in place.
            Btn_Edit.Enabled = False

        Catch ex As Exception
        End Try

    End Function


    '----------------------------------------------------------------------------------------
    '   関数名  : Disp_SearchAndDisp
    '   機能説明: 検索結果の表示部
    '   引数    : BlnVal_NewSearch  :新規検索実行　True : 実行　False：ID記憶データから
    '             IntVal_SearchDataStyle :検索種別（得意先/商品）
    '             IntVal_CustomerID   :取引先ID
    '             IntVal_GoodsID      :商品ID
    '   戻り値  :なし
    '   備考    :
    '----------------------------------------------------------------------------------------
    Private Sub Disp_SearchAndDisp(ByVal BlnVal_NewSearch As Boolean,
                                   ByVal IntVal_SearchDataStyle As CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE,
                                   ByVal IntVal_CustomerID As Int64,
                                   ByVal IntVal_GoodsID As Int64)

        Try
            Dim Int64Wk_CustomerID As Int64
            Dim Int64Wk_GoodsID As Int64
            Dim IntWk_SearchDataStyle As CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE
            ' False reruns the last search from the stored IntCls_BK_* values and ignores the
            ' three arguments; True uses the arguments and stores them for later reruns.
            If BlnVal_NewSearch = False Then
                IntWk_SearchDataStyle = IntCls_BK_SearchDataStyle
                Int64Wk_CustomerID = IntCls_BK_CustomerID
                Int64Wk_GoodsID = IntCls_BK_GoodsID

            ElseIf BlnVal_NewSearch = True Then
                IntWk_SearchDataStyle = IntVal_SearchDataStyle
                Int64Wk_CustomerID = IntVal_CustomerID
                Int64Wk_GoodsID = IntVal_GoodsID

                IntCls_BK_SearchDataStyle = IntWk_SearchDataStyle
                IntCls_BK_CustomerID = Int64Wk_CustomerID
                IntCls_BK_GoodsID = Int64Wk_GoodsID

            End If

            ' The search object is disposed when the Using block ends, so its result list is
            ' handed to Disp_SearchList while the object is still alive.
            Using SearchClass As New CYRIBEX_TableSearch
                'データ検索
                Call SearchClass.SearchTanka(IntWk_SearchDataStyle,
                                             Int64Wk_CustomerID,
                                             Int64Wk_GoodsID,
                                             CYRIBEX_TableSearch.CYRIBEX_SearchGetStyle.Style_All)

                '検索結果表示
                Call Disp_SearchList(SearchClass.SearchKeyList)
            End Using

        Catch ex As Exception
        End Try
    End Sub


End Class
