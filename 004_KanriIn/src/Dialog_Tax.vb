Option Explicit On

''' <summary>
''' 消費税。適用開始日と税率(ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item)を入力して保存する。
''' </summary>
Public Class Dialog_Tax

    Private Sub Dialog_Tax_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Init_PGControl(Me)

            With DGV_Tax
                .Columns.Clear()
                .Columns.Add("Col_YMD", "適用開始日")
                .Columns.Add("Col_Ritu1", "税率１(％)")
                .Columns.Add("Col_Ritu2", "税率２(％)")
                .Columns.Add("Col_Ritu3", "税率３(％)")
                .Columns(0).Width = 120
            End With

            If ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item IsNot Nothing Then
                For Each Item As ClsSystemMain.NSDPgSystemTaxItemInfo In ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item
                    ' Each stored item becomes one row, with the rates shown as text through
                    ' Single.ToString.
                    DGV_Tax.Rows.Add(Item.Str_YMD, Item.Sng_Ritu1.ToString, Item.Sng_Ritu2.ToString, Item.Sng_Ritu3.ToString)
                Next
            End If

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
            ' Commits a cell that is still being edited before the rows are read.
            DGV_Tax.EndEdit()

            Dim ItemList As New List(Of ClsSystemMain.NSDPgSystemTaxItemInfo)
            For Each Row As DataGridViewRow In DGV_Tax.Rows
                ' Skips the blank row the grid keeps for adding new entries.
                If Row.IsNewRow Then Continue For

                Dim StrYMD As String = CStr(Row.Cells(0).Value)
                Dim DateYMD As DateTime
                ' TryParse uses the current culture, so any date form it accepts, such as
                ' "2019/10/1", passes. The date is stored rewritten as "2019/10/01".
                If String.IsNullOrEmpty(StrYMD) OrElse DateTime.TryParse(StrYMD, DateYMD) = False Then
                    Call NSDMsgBox("適用開始日を日付(yyyy/MM/dd)で入力してください。", _
                                   MessageBoxButtons.OK, Nothing, _
                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                    DGV_Tax.CurrentCell = Row.Cells(0)
                    Exit Sub
                End If

                Dim SngRitu(2) As Single
                For I As Integer = 0 To 2
                    Dim StrRitu As String = CStr(Row.Cells(I + 1).Value)
                    ' A blank rate counts as 0.
                    If String.IsNullOrEmpty(StrRitu) Then StrRitu = "0"
                    ' The accepted range is 0 <= rate < 100. For example, "99.5" passes, while
                    ' "100" and "-1" fail.
                    If Single.TryParse(StrRitu, SngRitu(I)) = False OrElse SngRitu(I) < 0 OrElse SngRitu(I) >= 100 Then
                        Call NSDMsgBox("税率は０～９９の数字で入力してください。", _
                                       MessageBoxButtons.OK, Nothing, _
                                       MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                        DGV_Tax.CurrentCell = Row.Cells(I + 1)
                        Exit Sub
                    End If
                Next

                ' Writing the date as zero-padded yyyy/MM/dd makes the ordinal string sort below
                ' match date order.
                ItemList.Add(New ClsSystemMain.NSDPgSystemTaxItemInfo(DateYMD.ToString("yyyy/MM/dd"), SngRitu(0), SngRitu(1), SngRitu(2)))
            Next

            ' At least one row is required, so a grid with no rows is rejected.
            If ItemList.Count = 0 Then
                Call NSDMsgBox("消費税を入力してください。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If

            '適用開始日の順に並べる
            ItemList.Sort(Function(A, B) String.CompareOrdinal(A.Str_YMD, B.Str_YMD))

            ' Replaces the whole list, so deleted rows are dropped. Two rows with the same date
            ' are both kept.
            ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item = ItemList.ToArray
            ' Writes the updated settings, including the new tax list, to the INI files before
            ' closing with OK.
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
