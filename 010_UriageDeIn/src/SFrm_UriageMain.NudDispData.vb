' Lets the record-number spinner NUD_DispData choose the record the form shows: 0 stands for a new
' record, and 1 upward for entries in the search result list. ValueChanged guards itself with a
' flag, raises BlnCls_Skip_CheckNewDataUseReadData while it runs, and passes the value to
' NUD_DispData_ValueChanged_Sub. That routine starts a new record through Btn_New_Click_Sub or
' loads one through Disp_SearchData, then refreshes the edit-kind label. If a move is refused or
' fails, the spinner is set back to IntCls_DispDataNo.
Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    Private Sub NUD_DispData_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles NUD_DispData.KeyDown
        Try
            Select Case e.KeyCode
                Case Windows.Forms.Keys.Return
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 表示件数変更(NUD_DispData.ValueChangeイベント)
    ''' </summary>
    ''' <param name="sender">呼び出しオブジェクト</param>
    ''' <param name="e">呼び出し時イベント情報</param>
    Private Sub NUD_DispData_ValueChanged(sender As System.Object, e As System.EventArgs) Handles NUD_DispData.ValueChanged
        Try
            ' The flag makes the handler ignore ValueChanged events raised while it runs,
            ' including those caused when the sub writes NUD_DispData.Value back.
            If BlnCls_NUD_DispData_ValueChanged_Flag = False Then                            '重複呼び出し禁止処理 2008.04.16
                BlnCls_NUD_DispData_ValueChanged_Flag = True                                 '重複呼び出し禁止処理 ON   2008.04.16
                BlnCls_Skip_CheckNewDataUseReadData = True                                   '2008.05.19
                Try
                    Dim Obj_NumerlcUpDown As NumericUpDown = CType(sender, NumericUpDown)    '処理対象のNumerlcUpDownオブジェクト取得
                    '表示データの移動処理
                    NUD_DispData_ValueChanged_Sub(Obj_NumerlcUpDown.Value, Obj_NumerlcUpDown.Maximum)
                    '解放処理
                    Obj_NumerlcUpDown = Nothing                                              '処理対象のNumerlcUpDownオブジェクト解放
                Catch Ex As Exception

                Finally

                    ' These resets are in Finally so both flags clear even when the move throws;
                    ' if they stayed set, later spinner changes would be ignored.
                    BlnCls_NUD_DispData_ValueChanged_Flag = False                            '重複呼び出し禁止処理 OFF  2008.04.16
                    BlnCls_Skip_CheckNewDataUseReadData = False                              '2008.05.19
                End Try
            End If
        Catch Ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' NUD_DispData_ValueChanged 移動処理
    ''' </summary>
    ''' <param name="IntVal_DataNo">移動先の配列No</param>
    Private Sub NUD_DispData_ValueChanged_Sub(IntVal_DataNo As Integer, IntVal_Max As Integer)

        Try
            ' With no search list, 0 starts a new record. Any other value goes to Disp_SearchData
            ' unchanged, without the decrement used below.
            If Cls_SearchKeyList Is Nothing OrElse Cls_SearchKeyList.Length = 0 Then             '新規登録の時
                '検索条件リストを消去していない場合
                If IntVal_DataNo = 0 Then
                    '検索条件リストをクリア
                    BlnCls_SearchKeyListClear = True   '2008.04.15
                    '件数0件時の表示
                    '(表示メソッド内で新規時の処理に分岐)
                    Btn_New_Click_Sub(True, True)
                Else
                    '件数0件での新規追加時の配列No以外が入ってきた時
                    Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_SelectNo,
                                    IntVal_DataNo,
                                    -1)
                End If
            Else
                ' Spinner values are 1-based here. A value of 3 loads list index 2, while 0 means
                ' switching to a new record.
                If IntVal_DataNo = 0 Then     '旧：オプション．移動モード(スクロール：2008.05.21変更)
                    ' When this flag is set, the move to 0 is refused without asking.
                    If BlnCls_Skip_Msg_NUD_DispData_ValueChanged Then
                        If IntCls_DispDataNo <> -1 Then
                            ' Exit Sub skips SetLbl_EditKind. If IntCls_DispDataNo is -1, the
                            ' spinner stays at 0 and the label is still refreshed.
                            Me.NUD_DispData.Value = IntCls_DispDataNo
                            Exit Sub
                        End If
                    ElseIf Mdl_Msg.CYRIBEXMsgBox("編集途中のときは変更内容が破棄されます。" & vbCrLf & "よろしいですか？",
                                     MessageBoxButtons.YesNo,
                                     Nothing,
                                     MessageBoxIcon.Question,
                                     MessageBoxDefaultButton.Button1,
                                     Me
                                     ) = Windows.Forms.DialogResult.Yes Then
                        '検索条件リストをクリア
                        BlnCls_SearchKeyListClear = True   '2008.04.15
                        '新規データへ移動
                        Btn_New_Click_Sub(False, True)
                    Else
                        ' Answering No keeps the current edits, and the spinner returns to the
                        ' shown record, for example from 0 back to 4.
                        If IntCls_DispDataNo <> -1 Then
                            Me.NUD_DispData.Value = IntCls_DispDataNo
                            Exit Sub
                        End If
                    End If
                Else
                    '該当データの表示
                    '.Value の値は1からのNoであるため、デクリメントをする
                    Call Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_SelectNo,
                                         (IntVal_DataNo - 1),
                                         -1)
                End If
            End If

            SetLbl_EditKind()                                                       '2008.06.03
        Catch ex As Exception
            Mdl_Msg.CYRIBEXMsgBox("データの表示に失敗しました。" & vbCrLf & ex.Message,
                                  MessageBoxButtons.OK,
                                  Nothing,
                                  MessageBoxIcon.Error,
                                  MessageBoxDefaultButton.Button1,
                                  Me
                                  )
            ' After an error, the spinner goes back to the record still shown, unless
            ' IntCls_DispDataNo is -1.
            If IntCls_DispDataNo <> -1 Then
                Me.NUD_DispData.Value = IntCls_DispDataNo
            End If
            SetLbl_EditKind()
        Finally

        End Try
    End Sub


End Class
