' Shows a modal list of address strings and reports which one the user picked. The caller assigns
' AddressList before showing the form, and Load copies it into the list box, applies display-size
' scaling and centers the form. OK, Enter, double-click and the configured write key all store the
' list box's selected index in SelectIndex and close with DialogResult.OK. Cancel and the
' configured end key close with Cancel and leave SelectIndex unchanged. Every handler swallows
' exceptions, so failures leave the dialog open or the list empty rather than raising.
Imports Menu.NSDClass

Public Class Dialog_SelectAddress

    ''' <summary>
    ''' Must be set through AddressList before Load runs, because SetControl reads its Length; if it
    ''' is Nothing, the exception is swallowed and the list box stays empty.
    ''' </summary>
    Private StrCls_Address() As String = Nothing
    ''' <summary>
    ''' -1 means nothing was chosen; only the OK path overwrites it, so after Cancel the caller sees
    ''' -1 or whatever it assigned itself.
    ''' </summary>
    Private IntCls_SelectIndex As Integer = -1

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Call OK_Button_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub OK_Button_Click_Sub()
        Try
            ' The index is stored before Close so the caller can still read it through SelectIndex
            ' after ShowDialog returns.
            IntCls_SelectIndex = LB_Address.SelectedIndex
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Call Cancel_Button_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Cancel_Button_Click_Sub()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Property AddressList() As String()
        Get
            Return StrCls_Address
        End Get
        Set(ByVal value As String())
            StrCls_Address = value
        End Set
    End Property

    Public Property SelectIndex() As Integer
        Get
            Return IntCls_SelectIndex
        End Get
        Set(ByVal value As Integer)
            IntCls_SelectIndex = value
        End Set
    End Property

    Private Sub Dialog_SelectAddress_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            '初期コントロール設定
            Call SetControl(True)

            'スケール設定
            Using ClsPub_ControlStateInfo As New NSD_ControlStateInfo
                With ClsPub_ControlStateInfo
                    .GetInitState(Me)
                    .SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                    ' Stores the scale rate for the current display size in the shared
                    ' SngPub_DispSizeRate, where other code can read it.
                    SngPub_DispSizeRate = .GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                End With
            End Using

            '位置設定
            Using ClsPub_WindowsStartPos As New NSD_WindowsStartPosition
                ClsPub_WindowsStartPos.SetPosition(Me, NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

        Catch ex As Exception
        End Try
    End Sub


    Private Sub Dialog_SelectAddress_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub


    Private Sub Dialog_SelectAddress_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try

            Select Case e.KeyCode

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write
                    ' The key only acts like OK while the button is enabled, which
                    ' SelectedIndexChanged ties to having a row selected.
                    If OK_Button.Enabled = True Then
                        Call OK_Button_Click_Sub()
                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    Call Cancel_Button_Click_Sub()

                Case Else

            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetControl(ByVal BlnVal_Set As Boolean)
        Try

            Select Case BlnVal_Set

                Case True

                    '住所表示
                    With LB_Address
                        .Items.Clear()
                        ' Items are added in array order, so a list index equals an array index;
                        ' picking the third row gives SelectIndex 2, which maps to AddressList(2).
                        For i As Integer = 0 To StrCls_Address.Length - 1
                            .Items.Add(StrCls_Address(i))
                        Next i
                    End With

                Case Else

            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub LB_Address_KeyDown(sender As Object, e As KeyEventArgs) Handles LB_Address.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If CType(sender, ListBox).SelectedIndex <> -1 Then
                        ' Goes through the button's Click handler, so Enter follows the same path
                        ' as a mouse click on OK.
                        OK_Button.PerformClick()
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LB_Address_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles LB_Address.MouseDoubleClick
        Try
            ' A double-click that leaves no row selected is ignored instead of closing with -1.
            If LB_Address.SelectedIndex <> -1 Then
                Call OK_Button_Click_Sub()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LB_Address_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LB_Address.SelectedIndexChanged
        Try
            ' Keeps OK usable only while a row is selected.
            OK_Button.Enabled = CType(sender, ListBox).SelectedIndex <> -1
        Catch ex As Exception
        End Try
    End Sub

End Class
