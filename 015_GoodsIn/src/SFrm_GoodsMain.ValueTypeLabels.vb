' Helpers for the goods-in form: converting a value to a reflected field's type, snapshotting
' text-box contents, and loading a data buffer into the controls. The same code updates the count
' and new/edit labels and moves focus through the search and input text boxes by key. The search,
' label and input code share form state: Cls_MainCtrlInfo holds the per-table text boxes,
' Int64Cls_ReadDataID(0) tells new records from loaded ones, and Cls_SearchTextBox orders the
' search boxes. Pressing Down or Enter on the last visible search box runs the search, then loads
' the hit or clears the screen, and finally focuses the first input box.
Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

#Region "クラス変数宣言"
	'---------------------------------------------------------------------------
	'	クラス内変数定義
	'---------------------------------------------------------------------------
	'ファイル関連情報

	'	その他

#End Region

#Region "汎用関数"

	''' <summary>
	''' フィールドの型に合わせて値を変換する
	''' </summary>
	''' <param name="ObjVal_Data">セットする値</param>
	''' <param name="BlnVal_DateChangeString">日付型の時文字列に変換するときTrue</param>
	''' <returns>変換後の値</returns>
	Private Function ChangeValueType(ByRef Val_Field As System.Reflection.FieldInfo, _
									 ByVal ObjVal_Data As Object, _
									 Optional ByVal BlnVal_DateChangeString As Boolean = False) As Object

		' The result stays Nothing if the field type matches no Case or if any conversion throws,
		' because the Catch below is empty. Callers therefore get Nothing, not an exception, for
		' input such as "abc" on an Integer field.
		Dim Obj_Data As Object = Nothing

		Dim Cls_StrcInfo As CYRIBEXStrcInfo = Nothing
        Try
            ' A fresh CYRIBEXStrcInfo is created on each call only to classify the field; the
            ' Finally block drops the reference.
            Cls_StrcInfo = New CYRIBEXStrcInfo

            ' The Case chosen depends only on the field's classified type; the runtime type of
            ' ObjVal_Data only matters to the Convert call inside each Case.
            Select Case Cls_StrcInfo.GetOneFieldType(Val_Field)

                ' An unclassified field is converted exactly like a Byte field, so its range is 0
                ' to 255 and "300" overflows and yields Nothing.
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Unknown

                    ' Convert.ToByte("") throws FormatException, so an empty string is first
                    ' mapped to "0". A text box left blank therefore becomes 0 rather than
                    ' Nothing. The same guard is repeated in each numeric Case below.
                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToByte("0")
                        Else
                            Obj_Data = Convert.ToByte(ObjVal_Data)
                        End If
                    Else
                        ' Non-string input goes straight to Convert; a Nothing value becomes 0 and
                        ' an Integer 5 becomes the Byte 5.
                        Obj_Data = Convert.ToByte(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Enum
                    ' Unlike the numeric cases there is no empty-string guard here, so "" throws
                    ' and the method returns Nothing.
                    Obj_Data = Convert.ToByte(ObjVal_Data)

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Byte

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToByte("0")
                        Else
                            Obj_Data = Convert.ToByte(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToByte(ObjVal_Data)
                    End If

                ' SByte covers -128 to 127; "200" overflows and the method returns Nothing.
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_SByte

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToSByte("0")
                        Else
                            Obj_Data = Convert.ToSByte(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToSByte(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UShort

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToUInt16("0")
                        Else
                            Obj_Data = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToUInt16(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Short

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToInt16("0")
                        Else
                            Obj_Data = Convert.ToInt16(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToInt16(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UInteger

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToUInt32("0")
                        Else
                            Obj_Data = Convert.ToUInt32(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToUInt32(ObjVal_Data)
                    End If

                ' Convert.ToInt32 parses strings without thousands separators, so "1,234" throws
                ' and yields Nothing. A Double 2.5 rounds to even and becomes 2, while 3.5 becomes
                ' 4.
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Integer

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToInt32("0")
                        Else
                            Obj_Data = Convert.ToInt32(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToInt32(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_ULong

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToUInt64("0")
                        Else
                            Obj_Data = Convert.ToUInt64(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToUInt64(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Long

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToInt64("0")
                        Else
                            Obj_Data = Convert.ToInt64(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToInt64(ObjVal_Data)
                    End If

                ' Single, Double and Decimal parse strings with the current culture, so the
                ' decimal separator accepted follows the machine's settings.
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Single

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToSingle("0")
                        Else
                            Obj_Data = Convert.ToSingle(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToSingle(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Double

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToDouble("0")
                        Else
                            Obj_Data = Convert.ToDouble(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToDouble(ObjVal_Data)
                    End If

                ' Convert.ToChar accepts a string only if it has exactly one character, so "" or
                ' "ab" throws and returns Nothing.
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Char
                    Obj_Data = Convert.ToChar(ObjVal_Data)

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_String
                    ' Convert.ToString turns Nothing into an empty string, so a String field never
                    ' receives Nothing from this Case.
                    Obj_Data = Convert.ToString(ObjVal_Data)

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Boolean
                    Obj_Data = IsBool(ObjVal_Data, False)

                ' The result type depends on the flag. With True, the caller gets the text
                ' DateFormat produces for the "yyyy/MM/dd" pattern. With False, it gets a
                ' DateTime. Empty strings are not guarded, so "" throws and yields Nothing.
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Date

                    If BlnVal_DateChangeString = True Then
                        Dim Cls_CYRIBEXDate As CYRIBEXDate = Nothing 'NSD日付検査クラス

                        Cls_CYRIBEXDate = New CYRIBEXDate
                        Obj_Data = Cls_CYRIBEXDate.DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd")
                        Cls_CYRIBEXDate = Nothing
                    Else
                        Obj_Data = Convert.ToDateTime(ObjVal_Data)
                    End If

                ' Same as the date Case, but the pattern passed to DateFormat includes hours,
                ' minutes and seconds.
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Datetime

                    If BlnVal_DateChangeString = True Then
                        Dim Cls_CYRIBEXDate As CYRIBEXDate = Nothing 'NSD日付検査クラス

                        Cls_CYRIBEXDate = New CYRIBEXDate
                        Obj_Data = Cls_CYRIBEXDate.DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd HH:mm:ss")
                        Cls_CYRIBEXDate = Nothing
                    Else
                        Obj_Data = Convert.ToDateTime(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Decimal

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToDecimal("0")
                        Else
                            Obj_Data = Convert.ToDecimal(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToDecimal(ObjVal_Data)
                    End If

                ' Type_Int16 through Type_UInt64 repeat the conversions of Type_Short through
                ' Type_ULong, so both spellings of a type give identical results.
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Int16

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToInt16("0")
                        Else
                            Obj_Data = Convert.ToInt16(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToInt16(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Int32

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToInt32("0")
                        Else
                            Obj_Data = Convert.ToInt32(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToInt32(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Int64

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToInt64("0")
                        Else
                            Obj_Data = Convert.ToInt64(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToInt64(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UInt16

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToUInt16("0")
                        Else
                            Obj_Data = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToUInt16(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UInt32

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToUInt32("0")
                        Else
                            Obj_Data = Convert.ToUInt32(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToUInt32(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UInt64

                    If TypeOf ObjVal_Data Is String Then

                        If CStr(ObjVal_Data) = String.Empty Then
                            Obj_Data = Convert.ToUInt64("0")
                        Else
                            Obj_Data = Convert.ToUInt64(ObjVal_Data)
                        End If
                    Else
                        Obj_Data = Convert.ToUInt64(ObjVal_Data)
                    End If

                ' Pointer-sized fields receive the input object unchanged, without any conversion
                ' or empty-string handling.
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Intptr
                    Obj_Data = ObjVal_Data

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UIntptr
                    Obj_Data = ObjVal_Data

            End Select
        Catch ex As Exception
        Finally
            ' Runs on success and on a caught exception alike, so the classifier reference is
            ' released on every path.
            Cls_StrcInfo = Nothing
        End Try

		Return Obj_Data

	End Function
#End Region

#Region "汎用ルーチン"
    ''' <summary>
    ''' 比較用に初期データとして必要な内容をを保持する
    ''' </summary>
    Private Sub SetTextBoxChangeBeforeValue()
        ' Records every input text box's current text as the baseline for later change checks,
        ' then disables the write button because nothing differs from that baseline yet.
        Try
            Dim IntLoopCnt As Integer
            Dim IntLoopCt2 As Integer

            '全てのTextBoxのチェックオブジェクトにテキストをセット
            If Not (Cls_MainCtrlInfo Is Nothing) Then
                ' Table and text-box slots that are Nothing are skipped at each level. If
                ' Cls_OneTableInfo itself is Nothing, the exception ends the method before the
                ' write button is disabled.
                For IntLoopCnt = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                    If Not (Cls_MainCtrlInfo.Cls_OneTableInfo(IntLoopCnt) Is Nothing) Then
                        If Not (Cls_MainCtrlInfo.Cls_OneTableInfo(IntLoopCnt).Cls_TextBox Is Nothing) Then

                            For IntLoopCt2 = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo(IntLoopCnt).Cls_TextBox.Length - 1
                                If Not (Cls_MainCtrlInfo.Cls_OneTableInfo(IntLoopCnt).Cls_TextBox(IntLoopCt2) Is Nothing) Then
                                    With Cls_MainCtrlInfo.Cls_OneTableInfo(IntLoopCnt).Cls_TextBox(IntLoopCt2)

                                        ' The baseline is cleared first, so a slot whose
                                        ' SetTextBox is Nothing ends with Nothing rather than a
                                        ' value left from an earlier call.
                                        .SetInputCheckObject = Nothing
                                        If Not (.SetTextBox Is Nothing) Then
                                            .SetInputCheckObject = CObj(.SetTextBox.Text.Clone)
                                        End If

                                    End With
                                End If
                            Next
                        End If
                    End If
                Next
            End If

            '書込みボタン無効
            Call SetEnabled_WriteButton(False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 仮想領域に画面に入力された値をセット
    ''' </summary>
    Private Sub SetAnyCtrlToInitDataBuffer(ByVal IntVal_TableNo As CYRIBEXSystemTable.TableNo, _
									 ByRef ClsRef_TableInfo As Object)
        ' Copies buffered data into the controls of one table, chosen by its table number, through
        ' a CYRIBEXClass.NSD_ControlToBuffer_Info helper.
        Try
            Dim IntLoopCnt As Integer
            Dim CtrlTableIndex As CYRIBEX_PG_CtrlTableInfo


            'テーブルNo(区分)から種類を調べる
            If (Cls_MainCtrlInfo Is Nothing) = True Then Exit Sub

            ' The position of IntVal_TableNo inside Int_TableNo becomes the control-table index.
            ' For example, if Int_TableNo holds {5, 8} and 8 is passed, the index is 1. If the
            ' number is absent, the index stays Table_Unknown and the method exits without
            ' touching any control.
            CtrlTableIndex = CYRIBEX_PG_CtrlTableInfo.Table_Unknown
            For IntLoopCnt = 0 To Cls_MainCtrlInfo.Int_TableNo.Length - 1
                If Cls_MainCtrlInfo.Int_TableNo(IntLoopCnt) = IntVal_TableNo Then
                    CtrlTableIndex = CType(IntLoopCnt, CYRIBEX_PG_CtrlTableInfo)
                    Exit For
                End If
            Next
            If CtrlTableIndex = CYRIBEX_PG_CtrlTableInfo.Table_Unknown Then Exit Sub

            'ジェネリック型テーブルに書込む
            Using Cls_CtrlBuff As CYRIBEXClass.NSD_ControlToBuffer_Info = New CYRIBEXClass.NSD_ControlToBuffer_Info
                With Cls_CtrlBuff
                    ' The helper is given the table number, data style, that table's control info,
                    ' the system table writer and the data file before the transfer. All of these
                    ' are set from form state, not from the arguments.
                    .SetTableNo = Cls_MainCtrlInfo.Int_TableNo(CtrlTableIndex)
                    .DataStyleNo = IntCls_DataStyleNo
                    .CtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(CtrlTableIndex)
                    .SystemTableWrite = ClsPub_SystemTableWrite
                    .DataFile = ClsPub_DataFile

                    ' The style passed is BufferToCtrl, with ClsRef_TableInfo as the data and 0L
                    ' as the last argument. The Using block disposes the helper once the call
                    ' returns or throws.
                    Call .SetCtrlToDataBuffer(CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl, _
                                              ClsRef_TableInfo, 0L)
                End With
            End Using
        Catch ex As Exception
        End Try
    End Sub


#End Region

#Region "汎用メソッド"
    ''' <summary>
    ''' 検索結果ラベルにステータスを設定
    ''' </summary>
    ''' <param name="Int64_Count">検索結果数</param>
    Private Sub SetLbl_MaxDataCount(ByVal Int64_Count As Int64)
        ' Sets the record-count display and the upper bound of the record selector from a search
        ' result count.
        Try
            ' NumericUpDown pulls its current Value down when the new Maximum is smaller, so a
            ' shrinking count also moves the selected record.
            NUD_DispData.Maximum = CDec(Int64_Count)
            ' The format "#,0" groups thousands, so a count of 12345 shows as "/12,345".
            Lbl_MaxDataCount.Text = "/" & Int64_Count.ToString("#,0")

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 登録数ラベルに登録件数を設定
    ''' </summary>
    Private Sub SetLbl_WriteMaxDataCount()

        ' Shows the number of records in the data file, formatted with thousands grouping; for
        ' example, 1234 records display as 登録数(1,234件).
        Try
            Lbl_WriteCount.Text = "登録数(" & _
                                  ClsPub_DataFile.GetDataCount(Cls_FileInfo, CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN).ToString("#,0") & _
                                  "件)"
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' 編集状態ラベルに新規・編集の状態を設定
    ''' </summary>
    Private Sub SetLbl_EditKind()

		' Switches the screen between new and edit mode, based on whether a record ID is loaded in
		' Int64Cls_ReadDataID(0).
		Try
            Dim Cls_NoTextBox As CYRIBEXTextBox = Nothing

            ' The number text box is found in table 0 at the index Cls_SpeciallyIndexInfo gives.
            ' If any level is Nothing, the label still changes but the box's ReadOnly state and
            ' colour are left alone.
            If Not (Cls_MainCtrlInfo Is Nothing) Then
                If Not (Cls_MainCtrlInfo.Cls_OneTableInfo(0) Is Nothing) Then
                    If Not (Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) Is Nothing) Then
                        Cls_NoTextBox = Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput)
                    End If
                End If
            End If

            ' An ID of 0 means no record is loaded. In that case the number box stays editable so
            ' a new number can be typed, and the change-number menu item is disabled.
            If Int64Cls_ReadDataID(0) = 0 Then
                ' 番号が検索モードでない場合（新規状態）
                Lbl_EditKind.ForeColor = Color.Red
                Lbl_EditKind.Text = "新規"
                TSMI_ChangeNo.Enabled = False

                If Not (Cls_NoTextBox Is Nothing) Then
                    Cls_NoTextBox.SetTextBox.ReadOnly = False
                End If
            Else
                ' 番号が検索モード(編集)の場合
                Lbl_EditKind.ForeColor = Color.Blue
                ' With a record loaded, the number box becomes read-only, so the number can be
                ' changed only through the now-enabled TSMI_ChangeNo item.
                Lbl_EditKind.Text = "編集"
                TSMI_ChangeNo.Enabled = True

                If Not (Cls_NoTextBox Is Nothing) Then
                    Cls_NoTextBox.SetTextBox.ReadOnly = True
                End If
            End If

            ' The box colour is recomputed as focused only when it is the active control; with no
            ' active control it is drawn as unfocused.
            If Not (Cls_NoTextBox Is Nothing) Then
                If Me.ActiveControl Is Nothing Then
                    Cls_NoTextBox.ChangeColor(False)
                Else
                    Cls_NoTextBox.ChangeColor(Me.ActiveControl.Equals(Cls_NoTextBox.SetTextBox))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


	''' <summary>
	''' 画面のデータをDB等に書き込む処理
	''' </summary>
	Private Sub Btn_Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Any exception from WriteData is caught here and goes no further than this handler.
		Try
            Call WriteData()
		Catch ex As Exception
		End Try
	End Sub
#End Region

    ''' <summary>
    ''' Compares the full KeyData, modifiers included, with the configured help-list key. A
    ''' different modifier combination therefore does nothing, and nothing happens while
    ''' Btn_HelpList is disabled.
    ''' </summary>
    Private Sub Txt_SearchTextBox_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        Try
            Select Case e.KeyData
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    If Btn_HelpList.Enabled = True Then Call Btn_HelpList_Click_Sub()
                Case Else
            End Select

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Handles keyboard movement on the search text boxes: PageUp and PageDown change the search
    ''' key, Up moves back, and Down or Enter moves forward or runs the search.
    ''' </summary>
    Private Sub Txt_SearchTextBox_KeyDown(sender As Object, e As KeyEventArgs)
        Try
            Dim IntLoopCnt As Integer
            Dim IntNowIndex As Integer
            Dim IntViewIndex As Integer
            Dim IntLoopCt2 As Integer
            Dim IntNextViewIndex As Integer

            Select Case e.KeyCode
                ' PageUp and PageDown step the search-key combo by one and stop at the first and
                ' last items instead of wrapping.
                Case Keys.PageUp    'PgUPが押された場合
                    If Cmb_SearchKeyName.SelectedIndex = 0 Then Exit Sub
                    Cmb_SearchKeyName.SelectedIndex -= 1

                Case Keys.PageDown  'PgDownが押された場合
                    If Cmb_SearchKeyName.SelectedIndex >= Cmb_SearchKeyName.Items.Count - 1 Then Exit Sub
                    Cmb_SearchKeyName.SelectedIndex += 1

                ' The sender's position in Cls_SearchTextBox is found by identity. If the sender
                ' is not in the array, the index stays -1 and the backward loop below does not
                ' run.
                Case Keys.Up    '↑カーソルキーが押された場合
                    IntNowIndex = -1
                    For IntLoopCnt = 0 To Cls_SearchTextBox.Length - 1
                        '現在のインデックスを取得
                        If Object.Equals(Cls_SearchTextBox(IntLoopCnt).SetTextBox, sender) = True Then
                            'インデックス番号を取得
                            IntNowIndex = IntLoopCnt
                            Exit For
                        End If
                    Next
                    If IntNowIndex = 0 Then Exit Sub
                    '表示中でインデックスの一番近い場所を探す
                    IntViewIndex = -1
                    ' Hidden boxes are skipped. For example, from box 3 with box 2 hidden, focus
                    ' goes to box 1; if no earlier box is visible, focus stays put.
                    For IntLoopCt2 = IntNowIndex - 1 To 0 Step -1
                        If Cls_SearchTextBox(IntLoopCt2).SetTextBox.Visible = True Then
                            IntViewIndex = IntLoopCt2
                            Exit For
                        End If
                    Next
                    If IntViewIndex <> -1 Then Cls_SearchTextBox(IntViewIndex).SetTextBox.Focus()


                ' If the sender is not found, the index stays -1 and the forward scan starts at 0,
                ' so focus jumps to the first visible search box.
                Case Keys.Down, Keys.Enter   '↓カーソルキーが押された場合・Enter
                    IntNowIndex = -1
                    For IntLoopCnt = 0 To Cls_SearchTextBox.Length - 1
                        If Object.Equals(Cls_SearchTextBox(IntLoopCnt).SetTextBox, sender) = True Then
                            'インデックス番号を取得
                            IntNowIndex = IntLoopCnt    'このIndex番号+1から検索
                            Exit For
                        End If
                    Next
                    '現在より下で表示されている場所
                    IntNextViewIndex = -1
                    ' Searches forward for the next visible box. For example, from box 1 with box
                    ' 2 hidden and box 3 visible, focus goes to box 3.
                    For IntLoopCt2 = IntNowIndex + 1 To Cls_SearchTextBox.Length - 1
                        '現在より下で表示されている場所があれば
                        If Cls_SearchTextBox(IntLoopCt2).SetTextBox.Visible = True Then
                            IntNextViewIndex = IntLoopCt2
                            Exit For
                        End If
                    Next

                    ' When no visible search box follows, the search runs. A nonzero ID is read
                    ' and displayed; 0 clears the screen through ClearData(True). In both cases
                    ' focus then moves to the first input box of table 0.
                    If IntNextViewIndex = -1 Then
                        'それ以上検索用テキストボックスがない

                        Dim Int64_DataID As Int64 = GetSearchDataList()

                        If Int64_DataID <> 0 Then
                            If DataReadAndDisp(Int64_DataID) = False Then

                            End If
                        Else

                            Call ClearData(True)
                        End If
                        '自動的に項目にフォーカスをセット
                        Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox.Focus()
                    Else
                        Cls_SearchTextBox(IntNextViewIndex).SetTextBox.Focus()
                    End If

                ' Other keys leave the handler at once, without the search or focus changes above.
                Case Else
                    Exit Sub

            End Select

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' テキストボックスにフォーカスが来た場合
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Enables the key handling for the focused box and highlights its border.
        Try

            With Cls_KeyInfo
                Call .SetKeyEnabled(sender, True, True)
            End With


            Call TextBox_BorderColor(sender, True, False)


            ' When the focused box is the number input box, its text at the moment of entry is
            ' kept in StrCls_NoInputTextBoxGotFocusText.
            If Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Equals(sender) = True Then
                StrCls_NoInputTextBoxGotFocusText = Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text
            End If
        Catch ex As Exception
        End Try
    End Sub


	''' <summary>
	''' テキストボックスでキーが押された場合
	''' </summary>
	Private Sub TextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

		' Enter writes the data only in the box recorded as Cls_LastInputTextBox. Shift+Enter does
		' not write, and neither does Enter when Bln_LastDataInputWrite is False. Enter in any
		' other box is ignored here.
		Try
            If Not (Cls_LastInputTextBox Is Nothing) Then
                If Cls_LastInputTextBox.Equals(sender) = True Then
                    Select Case e.KeyCode
                        Case Windows.Forms.Keys.Enter
                            '最終入力欄でのシフトを伴わないEnterの場合書込み
                            If e.Shift = False AndAlso ClsPub_PgInfo.Cls_SystemInfo.Bln_LastDataInputWrite = True Then
                                Call WriteData()
                            End If
                        Case Else
                    End Select
                End If
            End If
        Catch ex As Exception
        End Try
	End Sub


End Class
