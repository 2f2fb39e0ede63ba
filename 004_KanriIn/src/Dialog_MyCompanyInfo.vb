Option Explicit On

''' <summary>
''' 自社情報。伝票の種類ごとに、伝票に印刷する自社の項目(ClsPub_Table.MyCompanyInfo の Cls_MyName().Cls_PrintInfo)を
''' 入力して、データ用フォルダの自社情報ファイルに保存する。
''' </summary>
Public Class Dialog_MyCompanyInfo

    '伝票の種類の並び(Cmb_Denpyou の行に対応する MyCompanyInfo の番号)
    Private IntCls_StyleNo As New List(Of Integer)
    '表示中の伝票の種類
    Private IntCls_NowStyleNo As Integer = -1
    '入力中の値(伝票の種類ごと。登録するときに自社情報に入れる)
    Private StrCls_Value As New Dictionary(Of Integer, String())

    Private Sub Dialog_MyCompanyInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Init_PGControl(Me)

            With DGV_Item
                .Columns.Clear()
                .Columns.Add("Col_Title", "項目")
                .Columns.Add("Col_Value", "内容")
                .Columns(0).ReadOnly = True
                .Columns(0).Width = 160
                .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With

            Cmb_Denpyou.Items.Clear()
            IntCls_StyleNo.Clear()
            With ClsPub_Table.MyCompanyInfo
                ' Only entries where both Cls_MyName(N) and its Cls_PrintInfo are set get listed.
                ' IntCls_StyleNo records N for each row added, so if entry 1 is Nothing, combo
                ' rows 0 and 1 map to entries 0 and 2.
                For N As Integer = 0 To .Cls_MyName.Length - 1
                    If .Cls_MyName(N) IsNot Nothing AndAlso .Cls_MyName(N).Cls_PrintInfo IsNot Nothing Then
                        Dim StrName As String = .Cls_MyName(N).StrCls_DenpyouName
                        If String.IsNullOrEmpty(.StrCls_MyInfoName(N)) = False Then
                            StrName = StrName & " (" & .StrCls_MyInfoName(N) & ")"
                        End If
                        Cmb_Denpyou.Items.Add(StrName)
                        IntCls_StyleNo.Add(N)
                    End If
                Next
            End With
            If Cmb_Denpyou.Items.Count > 0 Then
                ' Setting the index raises SelectedIndexChanged, which fills the grid for the
                ' first entry. With no entries, the grid stays empty.
                Cmb_Denpyou.SelectedIndex = 0
            End If

            Using WinControl As New NSDClass.NSD_WindowsStartPosition
                WinControl.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>表示中の入力を取っておく</summary>
    Private Sub GetGridValue()
        Try
            ' -1 means no voucher type is currently shown in the grid, so there is nothing to
            ' keep.
            If IntCls_NowStyleNo < 0 Then Exit Sub
            DGV_Item.EndEdit()
            ' One slot per grid row, in the same order as Cls_PrintInfo. A cell whose value is
            ' Nothing leaves its slot as Nothing.
            Dim StrValue(DGV_Item.Rows.Count - 1) As String
            For I As Integer = 0 To DGV_Item.Rows.Count - 1
                Dim ObjValue As Object = DGV_Item.Rows(I).Cells(1).Value
                If ObjValue IsNot Nothing Then
                    StrValue(I) = CStr(ObjValue)
                End If
            Next
            ' Replaces any earlier copy for this type, so switching back and forth keeps the
            ' latest edits.
            StrCls_Value(IntCls_NowStyleNo) = StrValue
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_Denpyou_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_Denpyou.SelectedIndexChanged
        Try
            ' Must run before the rows are cleared and before IntCls_NowStyleNo changes, because
            ' it stores the grid under the old number.
            Call GetGridValue()
            DGV_Item.Rows.Clear()
            ' Reset so that, if nothing ends up selected, the next GetGridValue call does not
            ' store an empty grid under the old number.
            IntCls_NowStyleNo = -1
            If Cmb_Denpyou.SelectedIndex < 0 Then Exit Sub

            IntCls_NowStyleNo = IntCls_StyleNo(Cmb_Denpyou.SelectedIndex)
            With ClsPub_Table.MyCompanyInfo.Cls_MyName(IntCls_NowStyleNo)
                For I As Integer = 0 To .Cls_PrintInfo.Length - 1
                    ' Edits already kept for this type take priority over the stored Str_Value, so
                    ' they survive switching between types.
                    If StrCls_Value.ContainsKey(IntCls_NowStyleNo) Then
                        DGV_Item.Rows.Add(.Cls_PrintInfo(I).Str_TitleName, StrCls_Value(IntCls_NowStyleNo)(I))
                    Else
                        DGV_Item.Rows.Add(.Cls_PrintInfo(I).Str_TitleName, .Cls_PrintInfo(I).Str_Value)
                    End If
                Next
            End With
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
            ' Captures the grid currently on screen, since no combo change has stored it yet.
            Call GetGridValue()

            ' The confirmation is shown only when Bln_BeforeWriteMsg is on. Answering No returns
            ' with nothing copied or written.
            If ClsPub_PgInfo.Cls_SystemInfo.Bln_BeforeWriteMsg Then
                If NSDMsgBox("自社情報を登録します。" & vbCrLf & "よろしいですか？", _
                             MessageBoxButtons.YesNo, Nothing, _
                             MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            ' Only types that were shown in the grid have entries in StrCls_Value; every other
            ' type keeps its Str_Value. The copy goes into the shared ClsPub_Table.MyCompanyInfo
            ' before the write, so the in-memory data holds the edits even if writing fails.
            For Each StyleNo As Integer In StrCls_Value.Keys
                With ClsPub_Table.MyCompanyInfo.Cls_MyName(StyleNo)
                    For I As Integer = 0 To .Cls_PrintInfo.Length - 1
                        .Cls_PrintInfo(I).Str_Value = StrCls_Value(StyleNo)(I)
                    Next
                End With
            Next

            ' If writing fails, the dialog stays open after the error message, so OK can be tried
            ' again.
            If Write_MyCompanyInfo(ClsPub_Table.MyCompanyInfo) = False Then
                Call NSDMsgBox("自社情報を登録できませんでした。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If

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
