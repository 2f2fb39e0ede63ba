''' <summary>
''' A modal dialog that collects a code and a name in two text boxes and hands them to the caller
''' through the ECode and EName properties. On load, each box is wrapped in an NSDTextBox. Its
''' allowed characters, IME mode, read-only state, maximum length and input style come from row 0 of
''' the customer table in the shared system table. The form is then scaled to the client display
''' size and centred. Enter, Down and Up move focus between the boxes and on to the OK button. OK
''' checks that both boxes are filled, copies them into the backing fields and closes with
''' DialogResult.OK; Cancel closes with DialogResult.Cancel, and FormClosed unhooks and disposes the
''' wrappers.
''' </summary>
Public Class Dialog_KaguEigyousyoAdd
#Region " NSD_TextIndex "
    Public Enum NSD_TextIndex
        Index_Code = 0                  '営業所コード
        Index_Name                      '営業所名
        ''' <summary>
        ''' MaxIndex equals the last real entry, so ReDim with it sizes the wrapper array to exactly
        ''' two slots, 0 and 1.
        ''' </summary>
        MaxIndex = Index_Name
    End Enum
#End Region

#Region " イベント "
    ''' <summary>"OK"ボタンが押下された時発生します。</summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            '処理
            Call OK_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>"OK"ボタンが押下された時の処理をします。</summary>
    Private Sub OK_Button_Click_Sub()
        Try
            '処理
            If String.IsNullOrEmpty(Txt_Code.Text) = True Then
                Call Mdl_Msg.NSDMsgBox("コードが入力されていません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If
            If String.IsNullOrEmpty(Txt_Name.Text) = True Then
                Call Mdl_Msg.NSDMsgBox("名前が入力されていません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If

            ' The fields are written only after both checks pass, so a caller reading ECode or
            ' EName after a Cancel sees whatever was set before the dialog was shown.
            StrCls_Code = Txt_Code.Text
            StrCls_Name = Txt_Name.Text

            ' Setting DialogResult before Close makes ShowDialog return OK to the caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>"Cancel"ボタンが押下された時発生します。</summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            '処理
            Call Cancel_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>"Cancel"ボタンが押下された時の処理をします。</summary>
    Private Sub Cancel_Button_Click_Sub()
        ' Cancel leaves StrCls_Code and StrCls_Name untouched.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region " 指定値 "
    ''' <summary>
    ''' These are the backing fields for ECode and EName. A caller may preset them, but Load clears
    ''' the text boxes and does not copy these values in, so presets come back unchanged only when
    ''' the user cancels.
    ''' </summary>
    Dim StrCls_Code As String = Nothing
    Dim StrCls_Name As String = Nothing
#End Region

#Region " プロパティ "
    Public Property ECode As String
        Get
            Return StrCls_Code
        End Get
        Set(ByVal value As String)
            StrCls_Code = value
        End Set
    End Property
    Public Property EName As String
        Get
            Return StrCls_Name
        End Get
        Set(ByVal value As String)
            StrCls_Name = value
        End Set
    End Property
#End Region

    ''' <summary>テキストボックスの配列</summary>
    Private Cls_TextBox() As NSDTextBox = Nothing

    ''' <summary>
    ''' フォームロード時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Dialog_KaguEigyousyoAdd_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Clearing here means both boxes start empty each time the form loads.
            Call Me.Txt_Code.Clear()
            Call Me.Txt_Name.Clear()


            'テキストボックス作成
            Dim TblNo As NSDSystemTable.TableNo = Nothing
            Dim TextIndex As NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex = Nothing
            Dim ArrayIndex As Integer = Nothing


            ' Both boxes take their settings from row 0 of this table. The item is picked by the
            ' column index chosen in the Select Case below.
            TblNo = NSDSystemTable.TableNo.Tbl_CustomerKaguInfo


            '配列作成
            ReDim Cls_TextBox(NSD_TextIndex.MaxIndex)


            ' ArrayIndex is compared against NSD_TextIndex values, so slot 0 becomes the code box
            ' and slot 1 the name box.
            For ArrayIndex = 0 To Cls_TextBox.Length - 1
                '作成
                Cls_TextBox(ArrayIndex) = New NSDTextBox()

                With Cls_TextBox(ArrayIndex)
                    .GotFocusSelectedText = True
                    .BackColorChange = True
                    .LabelColorChange = True
                    .InputTextChangeWidth = True                  'サイズ調整するか
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize  '入力文字のサイズ
                    .IndexNo = ArrayIndex
                    'テキストボックスの設定
                    Select Case ArrayIndex
                        Case NSD_TextIndex.Index_Code
                            .SetTextBox = Txt_Code
                            .SetLabel = Lbl_Code
                            TextIndex = NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_EigyousyoCode
                        Case NSD_TextIndex.Index_Name
                            .SetTextBox = Txt_Name
                            .SetLabel = Lbl_Name
                            TextIndex = NSDSystemTableWrite.NSD_CustomerKaguInfo_TextIndex.Txt_EigyousyoName
                    End Select


                    ' TextIndex is set by the Select Case just above, so this read and the table
                    ' reads that follow depend on that order.
                    .InputString = ClsPub_SystemTableWrite(TblNo, 0).Items(TextIndex).Txt_InputString              '入力できる文字
                    .SetTextBox.ImeMode = ClsPub_SystemTableWrite(TblNo, 0).Items(TextIndex).Txt_IMEMode                '日本語入力
                    .SetTextBox.ReadOnly = ClsPub_SystemTableWrite(TblNo, 0).Items(TextIndex).Txt_ReadOnly              '入力の可不可
                    ' Read-only boxes get a light grey background so they look different from
                    ' editable white ones.
                    If .SetTextBox.ReadOnly = True Then                                                '入力不可の色
                        .SetTextBox.BackColor = ColorTranslator.FromOle(RGB(241, 241, 241))
                    Else
                        .SetTextBox.BackColor = Color.White
                    End If
                    .LostFocusColor = Color.White                                                       'フォーカスがないときの色
                    .SetTextBox.MaxLength = ClsPub_SystemTableWrite(TblNo, 0).Items(TextIndex).Int_MaxInputCount        '入力できる最大の文字数
                    ' Limits each box to a single line.
                    .MultiLineLineMax = 1
                    .InputStyle = ClsPub_SystemTableWrite(TblNo, 0).Items(TextIndex).Int_InputStyle      '入力制限の種類

                    'イベント
                    AddHandler .SetTextBox.KeyDown, AddressOf Txt_KeyDown

                End With
            Next


            'コントロールの位置とサイズを設定
            Using ScaleControlInfo As New NSDClass.NSD_ControlStateInfo
                'フォームの位置とサイズを取得
                ScaleControlInfo.GetInitState(Me)
                'フォーム上のコントロールの位置とサイズの変更を行う
                ScaleControlInfo.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                ' The ratio from the scaled layout is kept in SngPub_DispSizeRate for use beyond
                ' this method.
                SngPub_DispSizeRate = ScaleControlInfo.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using

            'フォームの位置設定
            Using SetStartPos As New NSDClass.NSD_WindowsStartPosition
                Call SetStartPos.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
        Catch ex As Exception

        End Try
    End Sub


    Private Sub Dialog_KaguEigyousyoAdd_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            'テキストボックスの解放
            If Cls_TextBox IsNot Nothing Then
                Dim ArrayCount As Integer = Nothing
                For ArrayCount = 0 To Cls_TextBox.Length - 1
                    'イベント解放
                    RemoveHandler Cls_TextBox(ArrayCount).SetTextBox.KeyDown, AddressOf Txt_KeyDown
                    Call Cls_TextBox(ArrayCount).Dispose()
                    Cls_TextBox(ArrayCount) = Nothing
                Next
                ' Dropping the array reference means a later pass through this handler finds
                ' Nothing and skips the loop.
                Cls_TextBox = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' テキスト キー押下時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Txt_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        Try
            '移動
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Up
                    ' When focus is already on the code box, Up returns without suppression, so
                    ' the box handles the key normally.
                    If System.Object.Equals(sender, Cls_TextBox(NSD_TextIndex.Index_Code).SetTextBox) = True Then Exit Sub
                    Cls_TextBox(NSD_TextIndex.Index_Code).SetTextBox.Focus()
                    e.SuppressKeyPress = True
                Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down
                    If System.Object.Equals(sender, Cls_TextBox(NSD_TextIndex.Index_Code).SetTextBox) = True Then
                        Cls_TextBox(NSD_TextIndex.Index_Name).SetTextBox.Focus()
                        e.SuppressKeyPress = True
                    Else
                        Call OK_Button.Focus()
                        e.SuppressKeyPress = True
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

End Class
