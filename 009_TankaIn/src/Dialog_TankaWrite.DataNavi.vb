' Code behind the record-navigation part of a unit-price editing dialog. The First, Before, Next
' and Last buttons mostly work by changing NUD_DispData.Value. Its ValueChanged handler, guarded
' by a re-entry flag, passes the number to Disp_SearchData. Disp_SearchData turns the number into
' a record number, either through the data file's search-key lookups or, when Cls_SearchKeyList
' holds entries, from that list. DataReadAndDisp then reads the record, fills the search text
' boxes and name label, finds or defaults the matching unit-price row and shows it with
' SetDispOneData. SetTankaDisp loads and shows a unit-price row from an id or a customer/goods
' search, and the focus handlers colour the GB_Search border while a navigation control is active.
Partial Public Class Dialog_TankaWrite
    Inherits System.Windows.Forms.Form

    Private Sub UsedChangeCtrl(ByVal BlnVal_Used As Boolean)
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes the form; any exception raised while closing is swallowed, so callers get no error
    ''' back.
    ''' </summary>
    Private Sub PgEnd()
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    '　機能：検索キーへフォーカスが来た際の処理
    '　引数：sender:        イベント発生元のオブジェクト
    '　　　：e:             発生したイベント情報
    '　戻値：なし
    '----------------------------------------------------------------------------------------
    Private Sub Btn_SearchData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_FirstData.GotFocus, Btn_BeforeData.GotFocus, Btn_NextData.GotFocus, Btn_LastData.GotFocus, Btn_HelpList.GotFocus
        Try
            ' The border takes the title colour from the system colour settings while any of the
            ' five navigation buttons has focus. The matching LostFocus handler resets it to
            ' white, and Refresh repaints the border at once instead of waiting for the next
            ' paint.
            Me.GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            Me.GB_Search.Refresh()

        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    '　機能：検索キーからフォーカスが離れた際の処理
    '　引数：sender:        イベント発生元のオブジェクト
    '　　　：e:             発生したイベント情報
    '　戻値：なし
    '----------------------------------------------------------------------------------------
    Private Sub Btn_SearchData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_FirstData.LostFocus, Btn_BeforeData.LostFocus, Btn_NextData.LostFocus, Btn_LastData.LostFocus, Btn_HelpList.LostFocus
        Try
            ' Puts back the white border set before focus arrived; Refresh makes the change
            ' visible immediately.
            Me.GB_Search.BorderColor = Color.White
            Me.GB_Search.Refresh()

        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    '　機能：読み込みNo部分にフォーカスが来た場合に実行
    '　引数：なし
    '　戻値：なし
    '----------------------------------------------------------------------------------------
    Private Sub NUD_DispData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUD_DispData.GotFocus
        Try
            ' While the number box has focus it gets the input background colour, and the font
            ' size comes from GetTextFontSize with its default arguments. A new Font is built on
            ' each focus because a font's size cannot be changed in place.
            CType(sender, NumericUpDown).BackColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor 'フォーカス色設定
            CType(sender, NumericUpDown).Font = New Font(CType(sender, NumericUpDown).Font.FontFamily, GetTextFontSize())
                                                                                    '文字ポイント設定

            Me.GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            Me.GB_Search.Refresh()

        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    '　機能：読み込みNo部分からフォーカスが離れた場合に実行
    '　引数：なし
    '　戻値：なし
    '----------------------------------------------------------------------------------------
    Private Sub NUD_DispData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUD_DispData.LostFocus
        Try
            CType(sender, NumericUpDown).BackColor = Color.White                                'フォーカス色設定解除
            ' The font is restored to the normal input size only when GetTextFontSize reports a
            ' non-zero size for SIZE_NORMAL; on zero the enlarged focus font stays on the control.
            If GetTextFontSize(, CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL) <> 0.0 Then   '規定値でない場合
                CType(sender, NumericUpDown).Font = New Font(CType(sender, NumericUpDown).Font.FontFamily, GetTextFontSize(, CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL))
            End If

            Me.GB_Search.BorderColor = Color.White
            Me.GB_Search.Refresh()

        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    '　機能：先頭データを読み込む
    '　引数：なし
    '　戻値：なし
    '----------------------------------------------------------------------------------------
    Private Sub Btn_FirstData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_FirstData.Click
        Try
            Call Btn_FirstData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Setting the value to 1 raises ValueChanged, and that handler does the loading. When the
    ''' value is already 1 no event would fire, so the first entry is loaded directly as index 0
    ''' with Data_First, which reloads the current first record.
    ''' </summary>
    Private Sub Btn_FirstData_Click_Sub()
        Try
            If Me.NUD_DispData.Value <> 1 Then
                Me.NUD_DispData.Value = 1
            Else
                Call Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_First, 0)
            End If

        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    '　機能：前データを読み込む
    '　引数：なし
    '　戻値：なし
    '----------------------------------------------------------------------------------------
    Private Sub Btn_BeforeData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_BeforeData.Click
        Try
            Call Btn_BeforeData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Stops at 1 so that Before never moves the box to 0, which ValueChanged_Sub treats as a
    ''' request to clear the form. For example, a value of 5 becomes 4 and ValueChanged loads entry
    ''' 4. A value at or below Minimum is left unchanged.
    ''' </summary>
    Private Sub Btn_BeforeData_Click_Sub()
        Try
            With Me.NUD_DispData
                If .Value = 1 Then
                    Exit Sub
                End If
                If .Value > .Minimum Then
                    .Value -= 1
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    '　機能：次データを読み込む
    '　引数：なし
    '　戻値：なし
    '----------------------------------------------------------------------------------------
    Private Sub Btn_NextData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_NextData.Click
        Try
            Call Btn_NextData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Steps up by one through ValueChanged, so loading happens there. At Maximum the click does
    ''' nothing. From 0 the box goes to 1, which loads the first entry.
    ''' </summary>
    Private Sub Btn_NextData_Click_Sub()
        Try
            With Me.NUD_DispData
                If .Value < .Maximum Then
                    .Value += 1
                End If
            End With

        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    '　機能：最後のデータを読み込む
    '　引数：なし
    '　戻値：なし
    '----------------------------------------------------------------------------------------
    Private Sub Btn_LastData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_LastData.Click
        Try
            Call Btn_LastData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Works like First. If the box is below Maximum, setting it to Maximum lets ValueChanged load
    ''' the entry. If it is already at Maximum, the last entry is reloaded directly.
    ''' </summary>
    Private Sub Btn_LastData_Click_Sub()

        Try
            With Me.NUD_DispData
                If .Value <> .Maximum Then
                    .Value = .Maximum
                Else
                    ' Maximum is turned into a zero-based index. With Maximum 10 the index is 9,
                    ' the tenth entry of Cls_SearchKeyList when a key list is in use.
                    Call Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_Last, CInt(.Maximum) - 1)
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    '　機能：入力データが変更された場合
    '　引数：sender:        イベント発生元のオブジェクト
    '　　　：e:             キーイベント情報
    '　戻値：なし
    '----------------------------------------------------------------------------------------
    Private Sub NUD_DispData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUD_DispData.KeyDown

    End Sub
    ''' <summary>
    ''' BlnCls_NUD_DispData_ValueChanged_Flag blocks re-entry. When ValueChanged_Sub puts back the
    ''' previous number after a declined reset, that assignment raises ValueChanged again, and the
    ''' flag makes it return without loading or asking twice.
    ''' </summary>
    Private Sub NUD_DispData_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NUD_DispData.ValueChanged
        Try
            If Me.BlnCls_NUD_DispData_ValueChanged_Flag = False Then
                Me.BlnCls_NUD_DispData_ValueChanged_Flag = True

                With CType(sender, NumericUpDown)
                    Call Me.NUD_DispData_ValueChanged_Sub(CInt(.Value), CInt(.Maximum))
                End With
                Me.BlnCls_NUD_DispData_ValueChanged_Flag = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The way the number is used depends on Cls_SearchKeyList. With no list, 0 clears the form and
    ''' any other number is passed unchanged as the selected number. With a list, 0 asks the user to
    ''' confirm the reset, and a number n becomes list index n - 1, so 3 loads entry index 2.
    ''' IntVal_Max is not read here.
    ''' </summary>
    Private Sub NUD_DispData_ValueChanged_Sub(ByVal IntVal_DataNo As Integer, ByVal IntVal_Max As Integer)
        Try
            If Cls_SearchKeyList Is Nothing OrElse Cls_SearchKeyList.Length = 0 Then
                If IntVal_DataNo = 0 Then
                    Me.ClearData(True)
                Else
                    Call Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, IntVal_DataNo)
                End If
            Else
                ' Zero with a key list means going back to a new, empty state. The user is asked
                ' to confirm with Yes/No, and Yes clears the form.
                If IntVal_DataNo = 0 Then
                    '新規モード
                    If CYRIBEXMsgBox("呼び出しデータを初期化して、新規状態に戻します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, , MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = DialogResult.Yes Then
                        '確認メッセージ
                        Me.ClearData(True)
                    Else
                        ' If the user declines, the previously displayed number is put back in the
                        ' box. When IntCls_DispDataNo is -1, nothing is restored and the box stays
                        ' at 0 without clearing.
                        If Me.IntCls_DispDataNo <> -1 Then
                            Me.NUD_DispData.Value = Me.IntCls_DispDataNo
                            Exit Sub
                        End If
                    End If
                Else
                    Call Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, IntVal_DataNo - 1)
                End If
            End If

            Exit Sub
        Catch ex As Exception
        Finally
        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    '　機能：表示データ検索処理
    '　引数：IntVal_SearchStyle  : 検索パターン
    '　　　：IntVal_DataNo       : データNo
    '　戻値：なし
    '----------------------------------------------------------------------------------------
    Private Sub Disp_SearchData(ByVal IntVal_SearchStyle As CYRIBEXClass.NSD_PG_SearchDataNoStyle, ByVal IntVal_DataNo As Integer)
        ' Turns a navigation request into a record number and then displays that record. Without a
        ' key list, the data file's first, last or selected-number search is used with the USE_OK
        ' kind. With a key list, the record number is taken from the list at IntVal_DataNo.
        ' Nothing happens when Cls_FileInfo is Nothing.
        Try
            Dim BlnWrkLocal_RetResult As Boolean
            Dim ClsWrkLocal_SerchNameData As CYRIBEXDataFile.NSD_SEARCH_DATA_NAME_INFO
            Dim Int64Wrk_RecodeNo As Long

            If Cls_FileInfo Is Nothing Then
                Exit Sub
            End If
            ' The search definition chosen by IntCls_SearchInfoNo is used both for the lookup here
            ' and later by DataReadAndDisp to pull key values into the text boxes.
            ClsWrkLocal_SerchNameData = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo)
            Int64Wrk_RecodeNo = 0

            '検索条件が入力されていない場合
            If Cls_SearchKeyList Is Nothing OrElse Cls_SearchKeyList.Length = 0 Then
                '検索を行う
                Select Case IntVal_SearchStyle
                    ' Each branch clears Cls_SearchKey before the lookup, so a key left over from
                    ' an earlier search cannot be mistaken for this result. Every style other than
                    ' first and last, Data_SelectNo included, goes through the selected-number
                    ' lookup.
                    Case CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_First   '先頭データ
                        Me.Cls_SearchKey = Nothing
                        BlnWrkLocal_RetResult = ClsPub_DataFile.GetFirstSearchKeyData(ClsWrkLocal_SerchNameData, CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK, IntCls_SearchInfoNo, Me.Cls_FileInfo, Me.Cls_SearchKey)
                    Case CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_Last    '最終データ
                        Me.Cls_SearchKey = Nothing
                        BlnWrkLocal_RetResult = ClsPub_DataFile.GetLastSearchKeyData(ClsWrkLocal_SerchNameData, CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK, IntCls_SearchInfoNo, Me.Cls_FileInfo, Me.Cls_SearchKey)
                        '次データ、前データ
                    Case Else                                           '指定データ
                        Me.Cls_SearchKey = Nothing
                        BlnWrkLocal_RetResult = ClsPub_DataFile.GetSelectNoSearchKeyData(ClsWrkLocal_SerchNameData, CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK, IntCls_SearchInfoNo, Me.Cls_FileInfo, IntVal_DataNo, Me.Cls_SearchKey)
                End Select
                '検索が成功した場合
                If BlnWrkLocal_RetResult = True Then
                    ' A lookup that returns True but leaves Cls_SearchKey as Nothing is counted as
                    ' a failure, so the "no data" message is shown instead of reading record 0.
                    If Me.Cls_SearchKey Is Nothing = False Then
                        Int64Wrk_RecodeNo = Me.Cls_SearchKey.Int64_RecodeNo
                    Else
                        BlnWrkLocal_RetResult = False
                    End If
                End If
            Else
                ' Only the upper bound is tested. With 10 entries, index 9 loads its record
                ' number, while index 10 fails and shows "データがありません。".
                If Me.Cls_SearchKeyList.Length - 1 >= IntVal_DataNo Then
                    Int64Wrk_RecodeNo = Cls_SearchKeyList(IntVal_DataNo).Int64_RecodeNo
                    BlnWrkLocal_RetResult = True
                Else
                    BlnWrkLocal_RetResult = False
                End If
            End If

            '検索が成功した場合
            If BlnWrkLocal_RetResult = True Then
                'データが存在する場合
                BlnWrkLocal_RetResult = False
                ' Two different messages separate the cases. A record number that was found but
                ' could not be read and displayed shows "データが読み込めません。", while a failed lookup
                ' shows the "no data" message.
                If DataReadAndDisp(Int64Wrk_RecodeNo) = False Then

                Else
                    BlnWrkLocal_RetResult = True
                End If
                '検索が失敗した場合
                If BlnWrkLocal_RetResult = False Then
                    Call CYRIBEXMsgBox("データが読み込めません。", MessageBoxButtons.OK, , MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                End If
            Else
                Call CYRIBEXMsgBox("データがありません。", MessageBoxButtons.OK, , MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            End If

        Catch ex As Exception
        End Try
    End Sub

    '--------------------------------------------------------------------------------
    '　機能：ファイルを読み込み、テーブルに転送してキー情報にデータを転送する
    '　引数：Int64Val_RecodeNo 読み込みレコード
    '　戻値：True:成功    False:失敗
    '--------------------------------------------------------------------------------
    Private Function DataReadAndDisp(ByVal Int64Val_RecodeNo As Long) As Boolean
        ' Stays False unless every step below finishes. Any exception skips the remaining display
        ' work and leaves the result False.
        Dim BlnLocal_RetResult As Boolean = False

        ' Reads the record with the given number from the data file and shows its name and key
        ' values. It then looks up the unit-price row for the source/group pair, filling the
        ' Str_GenkaTanka fields when the row has none of its own. Finally it displays the row and
        ' records which entry is now shown.
        Try
            Dim ClsWrk_DataInfo As New CYRIBEX_PG_DataReadWriteInfo

            '初期化
            Call Init_DataReadWriteInfo(ClsWrk_DataInfo, Nothing)

            With ClsWrk_DataInfo

                Dim ClsWrk_ReadData() As Long = Nothing
                Dim Int64Wrk_UniqieID() As Long = Nothing
                Dim IntWrk_LinkInfo() As Integer = Nothing
                '対象データ読み込み
                If ClsPub_DataFile.Read_DataFile(.Obj_ClsData, IntWrk_LinkInfo, .Int_TableFileNoList, Int64Val_RecodeNo, ClsWrk_ReadData, Int64Wrk_UniqieID, .Int_LinkDataInfo) = True Then

                    Dim Int64Wrk_SourceID As Long = 0
                    Dim Int64Wrk_GroupID As Long = 0
                    Dim StrWrk_StdName As String = Nothing
                    ' The read record is cast by IntCls_SourceStd. For customer or customer-group
                    ' sources it is handled as a goods record: its unique id becomes the group id,
                    ' the form's IntCls_SourceID becomes the source id, and SetTaxRitu is given
                    ' that id. For a goods source it is handled as a customer record, the two ids
                    ' swap roles, and the style comes from Cmb_SelectStd.
                    Dim EnmWrk_TankaStd As CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE = CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                    Select Case IntCls_SourceStd
                        Case CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup, CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                            StrWrk_StdName = CType(.Obj_ClsData(0), CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo).Str_RName
                            Int64Wrk_GroupID = Int64Wrk_UniqieID(0)
                            Int64Wrk_SourceID = Me.IntCls_SourceID
                            EnmWrk_TankaStd = IntCls_SourceStd
                            SetTaxRitu(CInt(Int64Wrk_GroupID))

                        Case CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                            StrWrk_StdName = CType(.Obj_ClsData(0), CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo).Str_RName
                            Int64Wrk_SourceID = Int64Wrk_UniqieID(0)
                            Int64Wrk_GroupID = Me.IntCls_SourceID
                            Dim Cls_SelectStd As SFrm_Tanka.NSD_PG_SELECT_STD_INFO = CType(Me.Cmb_SelectStd.SelectedItem, SFrm_Tanka.NSD_PG_SELECT_STD_INFO)
                            EnmWrk_TankaStd = Cls_SelectStd.Int_Style
                    End Select
                    ' Line breaks become spaces so the name fits on one label line. CrLf is
                    ' replaced first, so a pair gives one space rather than two, and "A" CrLf "B"
                    ' becomes "A B".
                    If String.IsNullOrEmpty(StrWrk_StdName) = False Then
                        StrWrk_StdName = StrWrk_StdName.Replace(vbCrLf, Space(1))
                        StrWrk_StdName = StrWrk_StdName.Replace(vbCr, Space(1))
                        StrWrk_StdName = StrWrk_StdName.Replace(vbLf, Space(1))
                    End If

                    Lbl_SelectNameValue.Text = StrWrk_StdName

                    '検索キー設定
                    Me.UsedChangeCtrl(True)
                    Dim ObjWrk_KeyData() As Object = Nothing
                    ' The key field values named by the current search definition are copied, in
                    ' order, into Cls_SearchTextBox. This needs at least as many search text boxes
                    ' as there are key values.
                    Call ClsPub_DataFile.GetSearchKeyDataValue(.Obj_ClsData(0), Me.Cls_FileInfo.SearchInfo(Me.IntCls_SearchInfoNo).FieldNames, ObjWrk_KeyData)
                    For IntLoop As Integer = 0 To ObjWrk_KeyData.Length - 1
                        Me.Cls_SearchTextBox(IntLoop).SetTextBox.Text = ObjWrk_KeyData(IntLoop)
                    Next

                    ' The unit-price record id is reset to 0 before the lookup and stays 0 unless
                    ' a unit-price row is actually read.
                    Me.Int64Cls_CustomerGoodsID = Int64Wrk_UniqieID(0)
                    ReDim Me.Int64Cls_ReadDataID(0)
                    Me.Int64Cls_ReadDataID(0) = 0

                    Dim ClsWrk_ReadTanka As Object = Nothing
                    Using ClsLocal_CyribexTableSearch As New CYRIBEX_TableSearch
                        '単価キーでサーチ（件数は１）
                        ClsLocal_CyribexTableSearch.SearchTanka(EnmWrk_TankaStd, Int64Wrk_SourceID, Int64Wrk_GroupID, CYRIBEX_TableSearch.CYRIBEX_SearchGetStyle.Style_EqualOneData)
                        If ClsLocal_CyribexTableSearch.SearchKeyList Is Nothing = False Then
                            If ClsLocal_CyribexTableSearch.ReadOneData(ClsWrk_ReadTanka, CYRIBEXSystemTable.TableNo.Tbl_Tanka, ClsLocal_CyribexTableSearch.SearchKeyList(0).Int64_RecodeNo) = True Then
                                Me.Int64Cls_ReadDataID(0) = ClsLocal_CyribexTableSearch.SearchKeyList(0).Int64_RecodeNo
                            End If
                        End If
                        'データがない場合はデフォルト設定を呼び出す
                        If ClsWrk_ReadTanka Is Nothing Then
                            ' When no unit-price row was found, SetStdTanka is called first with
                            ' False and 0. If that still leaves the row as Nothing, it is called
                            ' again below with True and the group id.
                            Call SetStdTanka(False, ClsWrk_ReadTanka, 0)
                        Else
                            With CType(ClsWrk_ReadTanka, CYRIBEXSystemTable.NSDTbl_Tanka)
                                '原価単価項目が存在しない場合
                                If .Bln_GenkaTanka = False Then
                                    '標準単価が設定されている場合
                                    If Me.Cls_StdTanka Is Nothing = False Then
                                        .Str_GenkaTanka1 = CloneStringValue(Me.Cls_StdTanka.Str_GenkaTanka1)
                                        .Str_GenkaTanka2 = CloneStringValue(Me.Cls_StdTanka.Str_GenkaTanka2)
                                        .Str_GenkaTanka3 = CloneStringValue(Me.Cls_StdTanka.Str_GenkaTanka3)
                                        .Str_GenkaTanka4 = CloneStringValue(Me.Cls_StdTanka.Str_GenkaTanka4)
                                        .Str_GenkaTanka5 = CloneStringValue(Me.Cls_StdTanka.Str_GenkaTanka5)
                                    Else    '標準単価がない場合
                                        Dim ClsWrk_Goods As CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo = Nothing
                                        Dim Int64Wrk_GoodsID As Long = ConvertInt64(CType(ClsWrk_ReadTanka, CYRIBEXSystemTable.NSDTbl_Tanka).Str_GoodsID)
                                        ' A goods id of 0 skips the master lookup, and the fields
                                        ' keep the values read from the row. A failed read also
                                        ' leaves them unchanged.
                                        If Int64Wrk_GoodsID <> 0 Then
                                            If ClsLocal_CyribexTableSearch.ReadOneData(ClsWrk_Goods, CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo, Int64Wrk_GoodsID) = True Then
                                                .Str_GenkaTanka1 = CloneStringValue(ClsWrk_Goods.Str_GenkaTanka1)
                                                .Str_GenkaTanka2 = CloneStringValue(ClsWrk_Goods.Str_GenkaTanka2)
                                                .Str_GenkaTanka3 = CloneStringValue(ClsWrk_Goods.Str_GenkaTanka3)
                                                .Str_GenkaTanka4 = CloneStringValue(ClsWrk_Goods.Str_GenkaTanka4)
                                                .Str_GenkaTanka5 = CloneStringValue(ClsWrk_Goods.Str_GenkaTanka5)
                                            End If
                                        End If
                                    End If
                                End If
                            End With
                        End If
                        '該当データがない場合は初期化
                        If ClsWrk_ReadTanka Is Nothing Then
                            Call SetStdTanka(True, ClsWrk_ReadTanka, Int64Wrk_GroupID) '初期化
                        End If
                    End Using
                    Call SetDispOneData(ClsWrk_ReadTanka)  '単価マスタ表示
                    ' Saves a copy of the link information returned by Read_DataFile in
                    ' Int32Cls_ChangeCount. IntCls_DispDataNo remembers the shown number so that a
                    ' declined reset can put it back.
                    Me.Int32Cls_ChangeCount = IntWrk_LinkInfo.Clone
                    Me.IntCls_DispDataNo = NUD_DispData.Value
                    Me.GB_Tanka.Enabled = True
                    ' Focus moves into the unit-price group once it is enabled, and only then is
                    ' success reported.
                    Chk_GenTanka.Focus()
                    BlnLocal_RetResult = True
                End If             'ファイル読み込み失敗
            End With

        Catch ex As Exception
            '例外が発生した時の処理
        End Try

        Return BlnLocal_RetResult
    End Function

    ''' <summary>
    ''' Loads a unit-price row and shows it. When IntRef_TankaID is 0 and BlnVal_NotSearch is False,
    ''' the row id is first searched from the customer and goods ids. Because IntRef_TankaID is
    ''' ByRef, the caller receives the id that was found, or 0.
    ''' </summary>
    Private Sub SetTankaDisp(ByRef IntRef_TankaID As Long, ByVal IntVal_CustomerID As Long, ByVal IntVal_GoodsID As Long, ByVal BlnVal_NotSearch As Boolean)
        Try
            Using ClsLocal_CYRIBEXTableSearch As New CYRIBEX_TableSearch
                Dim ClsWrk_Info As Object = Nothing
                Dim EnmWrk_Style As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_Tanka
                '検索で対象が見つからない場合（メニューから呼ばれた場合）
                If IntRef_TankaID = 0 AndAlso BlnVal_NotSearch = False Then
                    ' The search style follows IntCls_SourceStd. A goods source uses the style
                    ' selected in Cmb_SelectStd. If that selection is neither Customer nor
                    ' CustomerGroup, the CustomerGroup default is kept.
                    Dim EnmWrk_SearchStd As CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE = CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                    Select Case IntCls_SourceStd
                        Case CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer, CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                            EnmWrk_SearchStd = IntCls_SourceStd
                        Case CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                            '品単位の場合　コンボボックスで選択されている形式にしたがう
                            Dim SelectStd As SFrm_Tanka.NSD_PG_SELECT_STD_INFO = CType(Me.Cmb_SelectStd.SelectedItem, SFrm_Tanka.NSD_PG_SELECT_STD_INFO)
                            Select Case SelectStd.Int_Style
                                Case CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                                    EnmWrk_SearchStd = CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                                Case CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                                    EnmWrk_SearchStd = CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                            End Select
                    End Select
                    ClsLocal_CYRIBEXTableSearch.SearchTanka(EnmWrk_SearchStd, IntVal_CustomerID, IntVal_GoodsID, CYRIBEX_TableSearch.CYRIBEX_SearchGetStyle.Style_EqualOneData)
                    If ClsLocal_CYRIBEXTableSearch.SearchKeyList Is Nothing = False Then
                        ' After the loop IntRef_TankaID holds the record number of the last key in
                        ' the list, which is the only key when exactly one match is found.
                        For IntLoop As Integer = 0 To ClsLocal_CYRIBEXTableSearch.SearchKeyList.Length - 1
                            IntRef_TankaID = ClsLocal_CYRIBEXTableSearch.SearchKeyList(IntLoop).Int64_RecodeNo
                        Next
                    Else
                        IntRef_TankaID = 0
                    End If
                End If           '該当データがない場合

                ' The read id is reset before loading and is set only after ReadOneData succeeds,
                ' so a failed read leaves it at 0.
                ReDim Me.Int64Cls_ReadDataID(0)
                Me.Int64Cls_ReadDataID(0) = 0
                'データがある場合
                If IntRef_TankaID <> 0 Then
                    If ClsLocal_CYRIBEXTableSearch.ReadOneData(ClsWrk_Info, EnmWrk_Style, IntRef_TankaID) = True Then
                        Me.Int64Cls_ReadDataID(0) = IntRef_TankaID
                    End If
                    Dim Cls_DispCommonGoods As Object = Nothing
                    Dim Int64Wrk_GoodID As Long = 0
                    Dim Int64Wrk_CustomerID As Long = 0
                    With CType(ClsWrk_Info, CYRIBEXSystemTable.NSDTbl_Tanka)
                        Int64Wrk_GoodID = ConvertInt64(.Str_GoodsID)
                        EnmWrk_Style = CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo
                        ' The goods master record named by the row's Str_GoodsID is read so its
                        ' Str_GenkaTanka values can fill a row that has none of its own, and so
                        ' its number and name can be shown for customer-based sources.
                        ClsLocal_CYRIBEXTableSearch.ReadOneData(Cls_DispCommonGoods, EnmWrk_Style, Int64Wrk_GoodID)
                        '原価単価項目が存在しない場合
                        If .Bln_GenkaTanka = False Then
                            .Str_GenkaTanka1 = CloneStringValue(CType(Cls_DispCommonGoods, CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo).Str_GenkaTanka1)
                            .Str_GenkaTanka2 = CloneStringValue(CType(Cls_DispCommonGoods, CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo).Str_GenkaTanka2)
                            .Str_GenkaTanka3 = CloneStringValue(CType(Cls_DispCommonGoods, CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo).Str_GenkaTanka3)
                            .Str_GenkaTanka4 = CloneStringValue(CType(Cls_DispCommonGoods, CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo).Str_GenkaTanka4)
                            .Str_GenkaTanka5 = CloneStringValue(CType(Cls_DispCommonGoods, CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo).Str_GenkaTanka5)
                        End If
                        Int64Wrk_CustomerID = ConvertInt64(.Str_CustomerID)
                    End With
                    ' For customer or customer-group sources, the goods number goes into the first
                    ' search box and its name into the label. For a goods source, Str_DataKbn
                    ' chooses the combo entry: 0 shows the customer group number and its name from
                    ' the group table, and 1 reads the customer master record and shows its number
                    ' and name.
                    Select Case IntCls_SourceStd
                        Case CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer, CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                            With CType(Cls_DispCommonGoods, CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo)
                                Cls_SearchTextBox(0).SetTextBox.Text = .Str_No
                                Me.Lbl_SelectNameValue.Text = .Str_RName
                            End With
                        Case CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                            '品単位の場合　コンボボックスで選択されている形式にしたがう
                            With CType(ClsWrk_Info, CYRIBEXSystemTable.NSDTbl_Tanka)
                                Me.Cmb_SelectStd.SelectedIndex = CInt(.Str_DataKbn)
                                Select Case .Str_DataKbn
                                    Case 0
                                        Me.Txt_GroupNo.Text = CStr(Int64Wrk_CustomerID)
                                        Me.Lbl_GroupNo_Help.Text = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(CInt(Int64Wrk_CustomerID)).Str_Name
                                        Me.Lbl_SelectNameValue.Text = Me.Lbl_GroupNo_Help.Text
                                    Case 1
                                        Dim ClsWrk_Customer As Object = Nothing
                                        EnmWrk_Style = CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo
                                        ClsLocal_CYRIBEXTableSearch.ReadOneData(ClsWrk_Customer, EnmWrk_Style, Int64Wrk_CustomerID)

                                        With CType(ClsWrk_Customer, CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo)
                                            Cls_SearchTextBox(0).SetTextBox.Text = .Str_No
                                            Me.Lbl_SelectNameValue.Text = .Str_RName
                                        End With

                                End Select
                            End With
                    End Select
                    Me.GB_Tanka.Enabled = True

                    Dim StrLocal_SpecialCommentValue As String = ""
                    ' A row stored with Str_TaxKind "0" triggers a notice that it is switched to
                    ' the other tax kind. The switch itself happens below, where Str_TaxKind is
                    ' set to "1".
                    Select Case ClsWrk_Info.Str_TaxKind
                        Case "0"
                            StrLocal_SpecialCommentValue = "この単価は税込みが指定されています。" & ControlChars.CrLf & "税抜きに変更します。"
                    End Select

                    If StrLocal_SpecialCommentValue <> "" Then
                        Call CYRIBEXMsgBox(StrLocal_SpecialCommentValue, MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                    End If

                Else           'データがない場合
                    ' With no id, a new empty record is created. EnmWrk_Style is still Tbl_Tanka
                    ' on this path, because it is only reassigned inside the branch where a row
                    ' exists.
                    ClsWrk_Info = ClsPub_Table.GetNewTableData(EnmWrk_Style, 0)

                End If          'データがある場合
                ' Every row shown here, whether read or newly created, gets Str_TaxKind "1" before
                ' display. This is why the earlier notice describes the change.
                ClsWrk_Info.Str_TaxKind = "1"
                Call SetDispOneData(ClsWrk_Info)
            End Using
        Catch ex As Exception
            '例外が発生した時の処理
        End Try
    End Sub

End Class
