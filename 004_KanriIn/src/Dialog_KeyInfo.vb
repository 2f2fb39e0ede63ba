Option Explicit On

''' <summary>
''' キー設定。各処理に割り当てるキー(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo)を変えて保存する。
''' キーは「F1」「Control+Home」のようにキーの名前で入力する。
''' </summary>
Public Class Dialog_KeyInfo

    '処理の名前(Cls_SystemKeyInfo のフィールドの並び)
    Private ReadOnly StrCls_KeyName() As String = New String() { _
        "一覧", "新規", "削除", "行挿入", "印刷・出力", "登録", "台帳登録", "台帳登録(２)", _
        "終了・閉じる", "フォルダーを見る", "先頭", "前", "後", "末尾"}

    Private Function GetKeys(ByVal Info As ClsSystemMain.NSDPgSystemKeyInfo) As Keys()
        With Info
            Return New Keys() {.Int_Key_HELPList, .Int_Key_NEWData, .Int_Key_Delete, .Int_Key_INSERT, _
                               .Int_Key_Print, .Int_Key_Write, .Int_Key_ShowWritePg, .Int_Key_ShowWritePg2, _
                               .Int_Key_END, .Int_Key_LookFolder, .Int_Key_FirstData, .Int_Key_BeforeData, _
                               .Int_Key_AfterData, .Int_Key_LastData}
        End With
    End Function

    ''' <summary>
    ''' Reverses GetKeys: KeyList(0) through KeyList(13) go back to the fields in the same order.
    ''' KeyList must therefore hold at least fourteen entries.
    ''' </summary>
    Private Sub SetKeys(ByVal Info As ClsSystemMain.NSDPgSystemKeyInfo, ByVal KeyList() As Keys)
        With Info
            .Int_Key_HELPList = KeyList(0)
            .Int_Key_NEWData = KeyList(1)
            .Int_Key_Delete = KeyList(2)
            .Int_Key_INSERT = KeyList(3)
            .Int_Key_Print = KeyList(4)
            .Int_Key_Write = KeyList(5)
            .Int_Key_ShowWritePg = KeyList(6)
            .Int_Key_ShowWritePg2 = KeyList(7)
            .Int_Key_END = KeyList(8)
            .Int_Key_LookFolder = KeyList(9)
            .Int_Key_FirstData = KeyList(10)
            .Int_Key_BeforeData = KeyList(11)
            .Int_Key_AfterData = KeyList(12)
            .Int_Key_LastData = KeyList(13)
        End With
    End Sub

    Private Sub Dialog_KeyInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Init_PGControl(Me)

            With DGV_Key
                .Columns.Clear()
                .Columns.Add("Col_Name", "処理")
                .Columns.Add("Col_Key", "キー")
                ' Only the key column can be edited.
                .Columns(0).ReadOnly = True
                .Columns(0).Width = 140
                .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With

            ' Read from the shared ClsPub_PgInfo settings. Nothing is changed there until OK
            ' succeeds.
            Dim KeyList() As Keys = GetKeys(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo)
            Dim Conv As New KeysConverter
            For I As Integer = 0 To StrCls_KeyName.Length - 1
                ' KeysConverter turns each Keys value into invariant text, for example F1 becomes
                ' "F1". OK parses that text back with the same converter.
                DGV_Key.Rows.Add(StrCls_KeyName(I), Conv.ConvertToInvariantString(KeyList(I)))
            Next

            Using WinControl As New NSDClass.NSD_WindowsStartPosition
                WinControl.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

        Catch ex As Exception

        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Call OK_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Friend Sub OK_Button_Click_Sub()
        Try
            ' Commits a cell that is still being edited, so its text is in Value before the loop
            ' reads it.
            DGV_Key.EndEdit()

            Dim Conv As New KeysConverter
            Dim KeyList(StrCls_KeyName.Length - 1) As Keys
            For I As Integer = 0 To StrCls_KeyName.Length - 1
                Dim StrKey As String = CStr(DGV_Key.Rows(I).Cells(1).Value)
                Try
                    ' An empty cell goes to the same catch as a name the converter cannot parse,
                    ' so both cases get the same message.
                    If String.IsNullOrEmpty(StrKey) Then Throw New ArgumentException()
                    KeyList(I) = CType(Conv.ConvertFromInvariantString(StrKey.Trim), Keys)
                Catch ex As Exception
                    Call NSDMsgBox("「" & StrCls_KeyName(I) & "」のキーの指定が正しくありません。", _
                                   MessageBoxButtons.OK, Nothing, _
                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                    ' Moves the grid to the bad cell and returns without saving. Keys are stored
                    ' only after all fourteen rows have parsed.
                    DGV_Key.CurrentCell = DGV_Key.Rows(I).Cells(1)
                    Exit Sub
                End Try
            Next

            ' The shared key settings are updated in memory first, and then written out by
            ' WriteProgramIni.
            Call SetKeys(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo, KeyList)
            Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
