' Converts loosely typed values into the CLR type of a reflected field, keeps the record-count
' display in step with the total, and handles the keyboard and focus events for the search text
' boxes and input text boxes. Search boxes in Cls_SearchTextBox move focus with Up, Return and
' Down. When Return or Down leaves the last visible search box, GetSearchDataList runs and its
' count either feeds DataReadAndDisp or leads to ClearData, after which focus moves to the first
' input box of Cls_MainCtrlInfo. Input boxes can clear linked boxes with a delete key, open a
' related form with a configured key, and write with Enter on Cls_LastInputTextBox. The handlers
' share the form-level fields Cls_SearchTextBox, Cls_MainCtrlInfo, Cls_LastInputTextBox and
' BlnCls_Form1_FormClosing.
Option Explicit On

Imports System.Reflection
Imports CYRIBEX_DenpyoDataInfo.CYRIBEX_TextBox_Info
Imports CYRIBEXClass.NSD_ControlToBuffer_Info
Imports GalteDor
Imports VelveNex

Partial Public Class SFrm_Tanka
    Inherits System.Windows.Forms.Form

#Region "Seisiki_ChangeValue"
    ''' <summary>
    ''' Objectデータから同じ型のFiledオブジェクトに変換する
    ''' </summary>
    ''' <param name="Val_Field">変換したい相手の型のFiledオブジェクト</param>
    ''' <param name="ObjVal_Data">変換する元のデータ</param>
    ''' <param name="BlnVal_DateChangeString">Val_Fieldが日付の場合は、yyyy/MM/dd で変換するか</param>
    ''' <returns>返還されたObjectのデータ</returns>
    ''' <remarks>クラスのメンバ変数にデータを設定する場合に使用する</remarks>
    Private Function ChangeValueType(ByRef Val_Field As FieldInfo, ByVal ObjVal_Data As Object _
                                     , Optional ByVal BlnVal_DateChangeString As Boolean = False _
                                     ) As Object
        ' objReturn stays Nothing and is returned as is when the field type matches no Case, or
        ' when any conversion throws, because the Catch discards the exception.
        Dim objReturn As Object = Nothing
        Dim cls_FldInfo As CYRIBEXStrcInfo = Nothing
        Try

            cls_FldInfo = New CYRIBEXStrcInfo
            ' GetOneFieldType classifies the field's declared type, and each Case converts
            ' ObjVal_Data with System.Convert. A failing conversion, such as "abc" into Integer or
            ' 300 into Byte, therefore ends as Nothing rather than an error.
            Select Case cls_FldInfo.GetOneFieldType(Val_Field)

                ' An unclassified field type is treated like Byte: "" gives 0, "12" gives 12, and
                ' "256" overflows, so the result is Nothing.
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Unknown
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToByte("0")
                        Else
                            objReturn = Convert.ToByte(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToByte(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Enum
                    ' Unlike the numeric cases, there is no empty-string guard here, so "" makes
                    ' Convert.ToByte throw and the result is Nothing. An enum value whose number
                    ' is above 255 overflows the same way.
                    objReturn = Convert.ToByte(ObjVal_Data)
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Byte
                    ' Every numeric case below follows the same pattern. An empty string is
                    ' replaced by "0" because Convert throws on "", and Nothing is not a String,
                    ' so it reaches the Else branch, where Convert of a null Object returns zero.
                    ' Both "" and Nothing therefore become 0 of the target type.
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToByte("0")
                        Else
                            objReturn = Convert.ToByte(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToByte(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_SByte
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToSByte("0")
                        Else
                            objReturn = Convert.ToSByte(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToSByte(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UShort
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToUInt16("0")
                        Else
                            objReturn = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToUInt16(ObjVal_Data)
                    End If
                ' Type_Short and the later Type_Int16 both produce an Int16. The pairs
                ' UShort/UInt16, Integer/Int32, UInteger/UInt32, Long/Int64 and ULong/UInt64 also
                ' share one target type.
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Short
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToInt16("0")
                        Else
                            objReturn = Convert.ToInt16(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToInt16(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UInteger
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToUInt32("0")
                        Else
                            objReturn = Convert.ToUInt32(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToUInt32(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Integer
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToInt32("0")
                        Else
                            objReturn = Convert.ToInt32(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToInt32(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_ULong
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToUInt64("0")
                        Else
                            objReturn = Convert.ToUInt64(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToUInt64(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Long
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToInt64("0")
                        Else
                            objReturn = Convert.ToInt64(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToInt64(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Single
                    ' String input is parsed with the current culture's number format, so the
                    ' meaning of a decimal separator in text such as "1,5" depends on the machine
                    ' settings.
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToSingle("0")
                        Else
                            objReturn = Convert.ToSingle(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToSingle(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Double
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToDouble("0")
                        Else
                            objReturn = Convert.ToDouble(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToDouble(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Char
                    ' Convert.ToChar accepts a string only if it has exactly one character; "" or
                    ' "ab" throws, and the result is Nothing.
                    objReturn = Convert.ToChar(ObjVal_Data)
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_String
                    ' Convert.ToString turns Nothing into an empty string, so a string field never
                    ' receives Nothing from this branch unless the conversion fails.
                    objReturn = Convert.ToString(ObjVal_Data)
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Boolean
                    objReturn = IsBool(ObjVal_Data, False)
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Date
                    ' With BlnVal_DateChangeString set, the caller receives the text that
                    ' DateFormat produces, not a DateTime. Without it, Nothing becomes
                    ' DateTime.MinValue, while an empty string throws and yields Nothing, because
                    ' no empty-string guard exists for dates.
                    If BlnVal_DateChangeString Then
                        Dim date_Cls As New CYRIBEXDate
                        objReturn = date_Cls.DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd")
                        date_Cls = Nothing
                    Else
                        objReturn = Convert.ToDateTime(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Datetime
                    ' Type_Datetime is handled like Type_Date, except that the string form keeps
                    ' the time as hours, minutes and seconds.
                    If BlnVal_DateChangeString Then
                        Dim date_Cls As New CYRIBEXDate
                        objReturn = date_Cls.DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd HH:mm:ss")
                        date_Cls = Nothing
                    Else
                        objReturn = Convert.ToDateTime(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Decimal
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToDecimal("0")
                        Else
                            objReturn = Convert.ToDecimal(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToDecimal(ObjVal_Data)
                    End If

                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Int16
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToInt16("0")
                        Else
                            objReturn = Convert.ToInt16(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToInt16(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Int32
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToInt32("0")
                        Else
                            objReturn = Convert.ToInt32(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToInt32(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Int64
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToInt64("0")
                        Else
                            objReturn = Convert.ToInt64(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToInt64(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UInt16
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToUInt16("0")
                        Else
                            objReturn = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToUInt16(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UInt32
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToUInt32("0")
                        Else
                            objReturn = Convert.ToUInt32(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToUInt32(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UInt64
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            objReturn = Convert.ToUInt64("0")
                        Else
                            objReturn = Convert.ToUInt64(ObjVal_Data)
                        End If
                    Else
                        objReturn = Convert.ToUInt64(ObjVal_Data)
                    End If
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_Intptr
                    ' Pointer-sized types are passed through unconverted, so the caller gets back
                    ' the same object with its original runtime type.
                    objReturn = ObjVal_Data
                Case CYRIBEXStrcInfo.NSD_FieldType.Type_UIntptr
                    objReturn = ObjVal_Data
            End Select

        Catch ex As Exception
        Finally
            cls_FldInfo = Nothing
        End Try
        Return objReturn
    End Function

    ''' <summary>
    ''' 書込ボタンを無効にする
    ''' </summary>
    Private Sub SetTextBoxChangeBeforeValue()
        Try
            If Cls_MainCtrlInfo Is Nothing Then

            End If
            ' Disables the write button through SetEnabled_WriteButton, whatever the state of
            ' Cls_MainCtrlInfo. Any exception is discarded, so the calling event continues.
            SetEnabled_WriteButton(False)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Seisiki_CountMaxDisp"
    ''' <summary>
    ''' データ件数の最大値配置ラベル
    ''' 及び配置項目にデータ件数を表示数を書き込む項目がある場合はその値を設定
    ''' </summary>
    ''' <param name="Int64_Count">総データ数</param>
    ''' <remarks>総データ数が確定した状態で使用する</remarks>
    Private Sub SetLbl_MaxDataCount(ByVal Int64_Count As Long)

        Try
            ' The spinner's upper bound follows the total count, so it cannot move past the last
            ' record. For a count of 1234 the label reads "/1,234", and for 0 it reads "/0". The
            ' group separator comes from the current culture.
            Me.NUD_DispData.Maximum = Int64_Count
            Me.Lbl_MaxDataCount.Text = "/" + Int64_Count.ToString("#,0")
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' データ件数の最大値配置ラベルの値を設定する
    ''' </summary>
    Private Sub SetLbl_WriteMaxDataCount()

        Try

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "KeyEvents"
    ''' <summary>
    ''' 検索項目用キープレビュー
    ''' </summary>
    Private Sub Txt_SearchTextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)

        Try
            ' キー判定
            Select Case e.KeyData

                ' 一覧ボタン
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList

                    If Me.Btn_HelpList.Enabled Then
                        Btn_HelpList_Click_Sub()
                    End If
            End Select

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 検索項目用キーダウン
    ''' </summary>
    Private Sub Txt_SearchTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim int_Index_Focus As Integer
        Dim int_Index_TargetSearch As Integer
        Dim int_EnableIndex As Integer
        Dim int_Index As Integer
        Dim blnExecuteSearch As Boolean
        Dim in64_MaxCount As Long

        Try
            Select Case e.KeyCode

                ' PageUp and PageDown step the Cmb_SearchKeyName selection by one and stop at
                ' either end: with 3 items, PageDown at index 2 and PageUp at index 0 do nothing.
                ' The Return below keeps these keys out of the search navigation.
                Case System.Windows.Forms.Keys.PageUp, System.Windows.Forms.Keys.PageDown

                    ' 取引先選択中の場合

                    ' Pageキー判定
                    Select Case e.KeyCode

                        Case System.Windows.Forms.Keys.PageUp
                            ' PageUpキー

                            ' 取引先名選択中の場合
                            If Me.Cmb_SearchKeyName.SelectedIndex <> 0 Then

                                Me.Cmb_SearchKeyName.SelectedIndex -= 1

                            End If

                        Case System.Windows.Forms.Keys.PageDown
                            ' PageDownキー

                            If Not (Me.Cmb_SearchKeyName.SelectedIndex >= (Me.Cmb_SearchKeyName.Items.Count - 1)) Then

                                Me.Cmb_SearchKeyName.SelectedIndex += 1

                            End If

                    End Select

                    Return

                Case System.Windows.Forms.Keys.Up
                    ' 上

                    '選択オブジェクトのインデックスを取得
                    int_Index = -1

                    ' The sender is found by reference among the wrapped text boxes; int_Index
                    ' stays -1 when it is not one of them.
                    For int16 As Integer = 0 To Me.Cls_SearchTextBox.Length - 1
                        '比較
                        If Cls_SearchTextBox(int16).SetTextBox Is sender Then
                            '一致
                            int_Index = int16
                            Exit For
                        End If
                    Next

                    ' Up on the first search box returns focus to Cmb_SelectStd. If the sender was
                    ' not found, the backward loop runs from -2 down to 0 and so makes no passes,
                    ' and focus stays where it is.
                    If int_Index = 0 Then

                        Me.Cmb_SelectStd.Focus()

                        ' 取引先コンボボックスのドロップダウンを開く
                        Me.Cmb_SelectStd.DroppedDown = True

                    Else

                        '遷移予定のインデックスを取得
                        int_EnableIndex = -1

                        '変更対象より前が有効か判定
                        For int16 As Integer = int_Index - 1 To 0 Step -1
                            ' Hidden boxes are skipped by walking backwards to the nearest visible
                            ' one. For example, with box 1 hidden, Up on box 2 focuses box 0. If
                            ' none before the sender is visible, focus does not move.
                            If Cls_SearchTextBox(int16).SetTextBox.Visible = True Then
                                int_EnableIndex = int16
                                Exit For
                            End If
                        Next
                        If Not int_EnableIndex = -1 Then
                            '遷移先が存在する
                            Cls_SearchTextBox(int_EnableIndex).SetTextBox.Focus()

                        End If

                    End If


                    Return


                ' Return and Down leave the Select and go on to the forward navigation below;
                ' every other key ends the handler here.
                Case System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.Down
                Case Else
                    Return
            End Select

            '選択オブジェクトのインデックスを取得
            int_Index_Focus = -1

            For int16 As Integer = 0 To Me.Cls_SearchTextBox.Length - 1
                '比較
                If Cls_SearchTextBox(int16).SetTextBox Is sender Then
                    '一致
                    int_Index_Focus = int16
                    Exit For
                End If
            Next

            '変更対象のインデックスを取得
            int_Index_TargetSearch = -1
            ' This finds the next visible search box after the sender. If the sender was not
            ' found, int_Index_Focus is -1 and the scan starts at box 0.
            For int16 As Integer = int_Index_Focus + 1 To Me.Cls_SearchTextBox.Length - 1
                If Me.Cls_SearchTextBox(int16).SetTextBox.Visible = True Then
                    '検索オブジェクトは可視
                    int_Index_TargetSearch = int16
                    Exit For
                End If
            Next
            ' No visible box follows the sender, so it counts as the last search field and the
            ' search runs. For example, with three boxes and box 2 hidden, Enter on box 1 starts
            ' the search.
            If int_Index_TargetSearch = -1 Then
                '検索項目が存在しない
                blnExecuteSearch = False
                ' The count returned by GetSearchDataList decides the outcome. A non-zero count is
                ' passed to DataReadAndDisp to show the data, and 0 clears the screen through
                ' ClearData(True).
                in64_MaxCount = GetSearchDataList()
                If in64_MaxCount <> 0 Then
                    blnExecuteSearch = True
                End If
                If blnExecuteSearch Then
                    '検索データがあった場合
                    If Not DataReadAndDisp(in64_MaxCount) Then
                    End If
                Else
                    '該当データなし･エラー発生
                    Call ClearData(True)
                End If
                ' Focus moves to the first main input box after either outcome. This step needs
                ' Cls_MainCtrlInfo and its Cls_TextBox array to exist; otherwise the exception is
                ' discarded once the search has already run.
                Call Cls_MainCtrlInfo.Cls_TextBox(0).SetTextBox.Focus()
            Else
                '検索項目が存在する
                Call Cls_SearchTextBox(int_Index_TargetSearch).SetTextBox.Focus()

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' テキストフォーカスを受け取る
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            'テキストボックスのカラー戻し
            TextBox_BorderColor(sender, True, False)

            ' AndAlso stops the index lookup when Cls_TextBox is Nothing. The saved text is the
            ' box's content at the moment focus arrived, before any typing.
            If (Not Me.Cls_MainCtrlInfo.Cls_TextBox Is Nothing) AndAlso _
                Me.Cls_MainCtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Equals(sender) Then
                '条件なし検索項目へのフォーカスを取得した場合
                'フォーカス取得した直後のテキストを退避しておく
                Me.StrCls_NoInputTextBoxGotFocusText = Cls_MainCtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text

            End If

            Call Cls_KeyInfo.SetKeyEnabled(sender, True, True)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' テキストKeyDown
    ''' </summary>
    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            ' The last-input check comes first, so the group-number handling below is reached only
            ' for other boxes. On the last box, Enter writes only without Shift and only when the
            ' Bln_LastDataInputWrite system setting is on.
            If (Not Me.Cls_LastInputTextBox Is Nothing) AndAlso Me.Cls_LastInputTextBox.Equals(sender) Then
                '最終入力項目の場合
                Select Case e.KeyCode
                    ' Keys.Enter and Keys.Return have the same value, so this Case matches a
                    ' single key.
                    Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Return
                        If Not e.Shift Then
                            If ClsPub_PgInfo.Cls_SystemInfo.Bln_LastDataInputWrite Then

                                Call WriteData()
                            End If

                        End If
                End Select
            Else

                If sender Is Txt_GroupNo Then
                    '前方検索コード
                    Select Case e.KeyCode

                        ' Up on Txt_GroupNo goes back to Cmb_SelectStd and opens its list, the
                        ' same as Up on the first search box.
                        Case System.Windows.Forms.Keys.Up

                            Me.Cmb_SelectStd.Focus()

                            ' 取引先コンボボックスのドロップダウンを開く
                            Me.Cmb_SelectStd.DroppedDown = True

                        Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down

                            ' Enter or Down runs the lost-focus processing at once, without focus
                            ' having moved. GotLostTextChange is set on the same entry that
                            ' TextBox_LostFocus_Sub then receives. Note that this path passes the
                            ' wrapped entry, whereas the LostFocus event passes the raw sender.
                            Me.Cls_MainCtrlInfo.Cls_TextBox(Me.IntCls_GroupNoTextIndex).GotLostTextChange = True
                            Call TextBox_LostFocus_Sub(Me.Cls_MainCtrlInfo.Cls_TextBox(Me.IntCls_GroupNoTextIndex), True)


                    End Select

                End If

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' テキストボックス内容削除ショートカット
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベントの引数情報</param>
    ''' <remarks>呼び出し元のオブジェクトにDeleteキーを設定している場合、main部品と部品のリンク情報を元にテキストボックスと関連テキストボックスの内容を削除する</remarks>
    Private Sub TextPreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim cls_Main_PG_CtrlInfo As NSD_PG_Text_MaintenanceInfo
        Dim cls_Main_TextBox As CYRIBEXTextBox
        Dim cls_Sub_TextBox As CYRIBEXTextBox

        Try
            Select Case e.KeyCode

                Case Keys.PageUp

                    Exit Sub

                Case Keys.PageDown

                    Exit Sub

                ' The match uses KeyCode, which has no modifiers, so Shift or Ctrl combined with
                ' the configured delete key also clears. The handlers that compare KeyData need
                ' the exact combination.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete
                    ' The sender must be a CYRIBEXTextBox whose SetObject is a
                    ' NSD_PG_Text_MaintenanceInfo. Otherwise the cast throws and is
                    ' swallowed, and nothing is cleared.
                    cls_Main_TextBox = DirectCast(sender, CYRIBEXTextBox)
                    With cls_Main_TextBox
                        ' The main box is cleared first. Cls_CtrlList is then searched for the
                        ' entry that wraps the same inner text box, and its single linked box and
                        ' every box in its linked array are cleared. For example, deleting a code
                        ' can also blank the name box shown beside it.
                        cls_Main_TextBox.SetTextBox.Text = Nothing
                        cls_Main_PG_CtrlInfo = CType(cls_Main_TextBox.SetObject, NSD_PG_Text_MaintenanceInfo)
                        For int16 As Integer = 0 To cls_Main_PG_CtrlInfo.Cls_CtrlList.Count - 1
                            If TypeOf cls_Main_PG_CtrlInfo.Cls_CtrlList.Item(int16) Is CYRIBEXTextBox Then
                                '一致
                                cls_Sub_TextBox = DirectCast(cls_Main_PG_CtrlInfo.Cls_CtrlList.Item(int16), CYRIBEXTextBox)
                                If cls_Sub_TextBox.SetTextBox Is cls_Main_TextBox.SetTextBox Then
                                    If Not cls_Sub_TextBox.SetOtherTextBox Is Nothing Then
                                        cls_Sub_TextBox.SetOtherTextBox.Text = Nothing
                                    End If
                                    If Not cls_Sub_TextBox.SetOtherTextBoxs Is Nothing Then
                                        For int As Integer = 0 To cls_Sub_TextBox.SetOtherTextBoxs.Length - 1
                                            cls_Sub_TextBox.SetOtherTextBoxs(int).Text = Nothing
                                        Next
                                    End If
                                    ' Only the first matching entry's links are cleared; any later
                                    ' entry for the same text box is not visited.
                                    Exit For
                                End If
                            End If
                        Next
                    End With

            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' テキストKeyDown
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Dim CtlText As CYRIBEXTextBox

        Try
            If e.KeyData = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg Then
                ' Here sender is cast to CYRIBEXTextBox and compared with the array element
                ' itself, so this handler must be attached to the CYRIBEXTextBox object. The
                ' search KeyDown handler instead compares the inner SetTextBox.
                CtlText = CType(sender, CYRIBEXTextBox)
                If (Not Me.Cls_SearchTextBox Is Nothing) AndAlso Me.Cls_SearchTextBox(0).Equals(CtlText) Then
                    ' On the first search box the key acts as a click on Btn_HelpList_Write, but
                    ' only while that button is enabled. Every other box uses its own related-form
                    ' information instead.
                    If Me.Btn_HelpList_Write.Enabled Then
                        Call Me.Btn_HelpList_Write.PerformClick()
                    End If
                ElseIf CtlText.SetOtherFormObject IsNot Nothing Then
                    ' SetOtherFormObject must be a NSD_PG_OtherFormRunInfo. Any other type
                    ' makes the cast throw, and the key is then ignored.
                    If CType(CtlText.SetOtherFormObject, CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button IsNot Nothing Then
                        ' The related button is handed to FromShow_Button_Click with Nothing as
                        ' the event arguments, so the form opens just as it would from a click on
                        ' that button.
                        Call FromShow_Button_Click(
                                CType(CtlText.SetOtherFormObject, CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button, Nothing)
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "LostFocus"
    ''' <summary>
    ''' テキストボックスフォーカス喪失処理(EventHandler)
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' While BlnCls_Form1_FormClosing is True, focus can leave text boxes without
            ' TextBox_LostFocus_Sub running, so no lost-focus processing takes place during
            ' closing.
            If BlnCls_Form1_FormClosing = False Then
                Call TextBox_LostFocus_Sub(sender, True)
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
