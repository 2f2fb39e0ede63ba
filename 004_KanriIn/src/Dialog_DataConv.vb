Option Explicit On

''' <summary>
''' 旧データの変換。旧形式の伝票データのファイルを、伝票の種類ごとの変換(NSD_OLD_FILE_CONVERT の
''' NSD_DataLayout_* の ConvertFile)で今の形式のファイルに書き出す。
''' </summary>
Public Class Dialog_DataConv

    ''' <summary>
    ''' The order of these names must match Case 0 to 6 in ConvertFile, because the combo box index
    ''' is passed through unchanged.
    ''' </summary>
    Private ReadOnly StrCls_KindName() As String = New String() { _
        "百貨店形式１", "百貨店形式２", "家具統一伝票", "菓子統一伝票", "業際統一伝票", _
        "統一伝票C様式", "統一伝票E様式"}

    Private Sub Dialog_DataConv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Init_PGControl(Me)

            ' 伝票の項目数は変換(Init_*_ReadData_Info)がここから読む
            If ClsPub_SystemTableWrite Is Nothing Then
                ' The shared object is created only when it is absent, so later loads of this
                ' dialog reuse the existing instance and its input info.
                ClsPub_SystemTableWrite = New NSDSystemTableWrite
                ClsPub_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If

            Cmb_Kind.Items.Clear()
            Cmb_Kind.Items.AddRange(StrCls_KindName)
            ' Index 0 is selected at load so a kind is chosen by default. An index of -1 or above
            ' 6 makes ConvertFile return False.
            Cmb_Kind.SelectedIndex = 0

            Using WinControl As New NSDClass.NSD_WindowsStartPosition
                WinControl.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_File.Click
        Try
            Using Dlg As New OpenFileDialog
                Dlg.Title = "旧データのファイルを選択してください。"
                ' No filter is set, so any file can be chosen and the layout is checked only by
                ' the conversion itself.
                Dlg.FileName = Txt_File.Text
                If Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Txt_File.Text = Dlg.FileName
                End If
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_After_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_After.Click
        Try
            Using Dlg As New SaveFileDialog
                Dlg.Title = "変換後のファイルを指定してください。"
                Dlg.FileName = Txt_After.Text
                If Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Txt_After.Text = Dlg.FileName
                End If
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>伝票の種類の変換を行う</summary>
    Private Function ConvertFile(ByVal IntVal_Kind As Integer, ByVal StrVal_File As String, ByVal StrVal_After As String, ByRef IntRef_Err As NSD_OLD_FILE_CONVERT.NSD_ERR_NO) As Boolean
        ' Each case creates the matching layout converter inside Using. Returning from inside
        ' Using still disposes the converter before the result reaches the caller.
        Select Case IntVal_Kind
            Case 0
                Using Conv As New NSD_OLD_FILE_CONVERT.NSD_DataLayout_Hyakaten01
                    Return Conv.ConvertFile(StrVal_File, StrVal_After, IntRef_Err)
                End Using
            Case 1
                Using Conv As New NSD_OLD_FILE_CONVERT.NSD_DataLayout_Hyakaten02
                    Return Conv.ConvertFile(StrVal_File, StrVal_After, IntRef_Err)
                End Using
            Case 2
                Using Conv As New NSD_OLD_FILE_CONVERT.NSD_DataLayout_Kagu
                    Return Conv.ConvertFile(StrVal_File, StrVal_After, IntRef_Err)
                End Using
            Case 3
                Using Conv As New NSD_OLD_FILE_CONVERT.NSD_DataLayout_Kashi
                    Return Conv.ConvertFile(StrVal_File, StrVal_After, IntRef_Err)
                End Using
            Case 4
                Using Conv As New NSD_OLD_FILE_CONVERT.NSD_DataLayout_Gyousai
                    Return Conv.ConvertFile(StrVal_File, StrVal_After, IntRef_Err)
                End Using
            Case 5
                Using Conv As New NSD_OLD_FILE_CONVERT.NSD_DataLayout_TypeC
                    Return Conv.ConvertFile(StrVal_File, StrVal_After, IntRef_Err)
                End Using
            Case 6
                Using Conv As New NSD_OLD_FILE_CONVERT.NSD_DataLayout_TypeE
                    Return Conv.ConvertFile(StrVal_File, StrVal_After, IntRef_Err)
                End Using
        End Select
        ' An unknown kind returns False and leaves IntRef_Err as the caller set it.
        Return False
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Call OK_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Friend Sub OK_Button_Click_Sub()
        Try
            Dim StrFile As String = Txt_File.Text.Trim
            Dim StrAfter As String = Txt_After.Text.Trim
            ' The input file must exist. The output path is only checked for being non-empty.
            If String.IsNullOrEmpty(StrFile) OrElse System.IO.File.Exists(StrFile) = False Then
                Call NSDMsgBox("旧データのファイルを選択してください。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If
            If String.IsNullOrEmpty(StrAfter) Then
                Call NSDMsgBox("変換後のファイルを指定してください。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            ' The error starts as ERR_NOERR, so an unknown kind or a failure that sets no code
            ' shows only the generic message.
            Dim IntErr As NSD_OLD_FILE_CONVERT.NSD_ERR_NO = NSD_OLD_FILE_CONVERT.NSD_ERR_NO.ERR_NOERR
            Dim BlnOk As Boolean = ConvertFile(Cmb_Kind.SelectedIndex, StrFile, StrAfter, IntErr)
            Me.Cursor = Cursors.Default

            If BlnOk Then
                Call NSDMsgBox("旧データを変換しました。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
            Else
                Dim StrMsg As String = "旧データを変換できませんでした。"
                ' Only these three codes add a second line. Any other code keeps the one-line
                ' message.
                Select Case IntErr
                    Case NSD_OLD_FILE_CONVERT.NSD_ERR_NO.ERR_NOT_Read
                        StrMsg = StrMsg & vbCrLf & "ファイルを読み込めません。"
                    Case NSD_OLD_FILE_CONVERT.NSD_ERR_NO.ERR_NOT_DataLayoyFile
                        StrMsg = StrMsg & vbCrLf & "選択した伝票の種類のデータではありません。"
                    Case NSD_OLD_FILE_CONVERT.NSD_ERR_NO.ERR_NOT_ReadVersion
                        StrMsg = StrMsg & vbCrLf & "このバージョンのデータは読み込めません。"
                End Select
                Call NSDMsgBox(StrMsg, _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            End If
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
