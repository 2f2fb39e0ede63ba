Partial Public Class SFrm_NyukinMain

    ''' <summary>
    ''' テキストボックスのフォーカス取得時(InitControl_TextBox_SetStdInfo で全テキストボックスに設定)
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        ' The focused box's key state is set first, then its border is highlighted. Any failure,
        ' including a sender that is not an NSDTextBox, is caught and ignored.
        Try
            'フォーカスされた項目と現在選択されている項目の状況をセット
            Cls_KeyInfo.SetKeyEnabled(CType(sender, SyneLin.NSDTextBox), True, True)

            'フォーカスされた項目のラベル色を変更
            TextBox_BorderColor(CType(sender, SyneLin.NSDTextBox), True)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' テキストボックスの内容が変化した時
    ''' 入力中(フォーカス有)の変化で登録ボタンを有効にする
    ''' </summary>
    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' While the form is closing, text changes must not re-enable the write button.
            If BlnCls_Form1_FormClosing Then Exit Sub

            With CType(sender, SyneLin.NSDTextBox)
                ' Only changes made while this box has focus count as input. Text set while it
                ' lacks focus leaves the write button unchanged.
                If .SetTextBox.Focused Then
                    SetEnabled_WriteButton(True)
                End If
            End With

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' テキストボックスのフォーカス喪失時
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        ' Skipped during closing. Otherwise the key state is cleared before TextBox_LostFocus_Sub
        ' applies the entered value.
        Try
            'フォームクロス判別フラグ
            If BlnCls_Form1_FormClosing Then Exit Sub

            'フォーカスを失った項目をクリア
            Cls_KeyInfo.SetKeyEnabled(CType(sender, SyneLin.NSDTextBox), True, False)

            '変更処理を行う処理
            TextBox_LostFocus_Sub(sender)

        Catch ex As Exception
        End Try
    End Sub

End Class
