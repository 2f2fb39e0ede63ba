Imports System.Reflection

''' <summary>
''' 台帳登録(汎用)
''' 入力画面の台帳登録ボタンから、専用の登録画面を持たないテーブル(入金区分など)を開く
''' StartTableNo のテーブルの使用中のデータを一覧にし、追加・変更・削除を行う
''' </summary>
Public Class SFrm_WriteMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents Dgv_Data As DataGridView
    Friend WithEvents P_Button As Panel
    Friend WithEvents Btn_Write As Button
    Friend WithEvents Btn_Delete As Button
    Friend WithEvents Btn_End As Button

    ''' <summary>
    ''' Stays -1 until StartTableNo is set, and ReadDataList passes it to GetFileInfo unchanged, so
    ''' the table must be chosen before the form is first shown.
    ''' </summary>
    Private IntCls_StartTableNo As Integer = -1
    Private BlnCls_CallDenpyouIn As Boolean = False

    ''' <summary>
    ''' Set by ReadDataList and then read by GetRecodeNoList, Btn_Write_Click and Btn_Delete_Click,
    ''' so those depend on a load having run first.
    ''' </summary>
    Private Cls_FileInfo As NSDDataFile.NSD_DataFileInfo = Nothing
    '一覧に出す項目(データクラスの文字・数値・日付の項目、使用区分は除く)
    Private Lst_Field As New List(Of FieldInfo)
    '変更のあった行
    Private Lst_ChangeRow As New List(Of DataGridViewRow)

    '行毎の読込情報(Tag)
    Private Class NSD_RowInfo
        ''' <summary>
        ''' A row created by the user keeps record number 0 here. The change count read with a
        ''' record is passed back to Write_DataFile together with that same record.
        ''' </summary>
        Public Int64_RecodeNo As Long = 0
        Public Int32_ChangeCount As Integer = 0
        Public Obj_Data As Object = Nothing
    End Class

    ''' <summary>開くテーブル番号(NSDSystemTable.TableNo)</summary>
    Public Property StartTableNo() As Integer
        Get
            Return IntCls_StartTableNo
        End Get
        Set(ByVal value As Integer)
            IntCls_StartTableNo = value
        End Set
    End Property

    ''' <summary>伝票などの入力画面から呼ばれた(表示する度にデータを読み直す)</summary>
    Public Property CallDenpyouIn() As Boolean
        Get
            Return BlnCls_CallDenpyouIn
        End Get
        Set(ByVal value As Boolean)
            BlnCls_CallDenpyouIn = value
        End Set
    End Property

    ''' <summary>
    ''' The grid's new-row line is how records are added, and user row deletion is off so deletes go
    ''' through Btn_Delete and reach the file. Adding the grid before the panel lets the bottom
    ''' panel dock first, so the filled grid takes only the space above it. Btn_End is placed after
    ''' ClientSize is set, so the docked panel already has the form's width, and its right anchor
    ''' keeps it at the right edge on resize.
    ''' </summary>
    Public Sub New()
        Dgv_Data = New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = True, .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .RowHeadersWidth = 24}
        P_Button = New Panel With {.Dock = DockStyle.Bottom, .Height = 36}
        Btn_Write = New Button With {.Text = "登録", .Size = New Size(80, 26), .Location = New Point(6, 5)}
        Btn_Delete = New Button With {.Text = "削除", .Size = New Size(80, 26), .Location = New Point(92, 5)}
        Btn_End = New Button With {.Text = "閉じる", .Size = New Size(80, 26), .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
        P_Button.Controls.AddRange(New Control() {Btn_Write, Btn_Delete, Btn_End})
        Me.Controls.Add(Dgv_Data)
        Me.Controls.Add(P_Button)
        Me.ClientSize = New Size(640, 400)
        Btn_End.Location = New Point(P_Button.Width - 86, 5)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ShowInTaskbar = False
        Me.Text = "台帳登録"
    End Sub

    ''' <summary>
    ''' Reloads every time the form becomes visible, so edits that were not written are discarded on
    ''' the next show.
    ''' </summary>
    Private Sub SFrm_WriteMain_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                Call ReadDataList()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>テーブルの使用中のデータを全て一覧に読み込む</summary>
    Private Sub ReadDataList()
        ' Everything is rebuilt from scratch. Without file info or a data type the grid stays
        ' empty. TrimEnd strips every trailing №, so a display name of "区分№" gives the title
        ' "台帳登録(区分)".
        Try
            Dgv_Data.Rows.Clear()
            Dgv_Data.Columns.Clear()
            Lst_Field.Clear()
            Lst_ChangeRow.Clear()

            Cls_FileInfo = ClsPub_DataFile.GetFileInfo(IntCls_StartTableNo)
            If Cls_FileInfo Is Nothing OrElse Cls_FileInfo.FileType Is Nothing Then Exit Try
            If Not String.IsNullOrEmpty(Cls_FileInfo.CountSpecifyFieldDispName) Then
                Me.Text = "台帳登録(" & Cls_FileInfo.CountSpecifyFieldDispName.TrimEnd("№"c) & ")"
            End If

            '項目
            For Each Fld As FieldInfo In Cls_FileInfo.FileType(0).GetFields(BindingFlags.Public Or BindingFlags.Instance)
                If Fld.Name = Cls_FileInfo.DataUseFieldName Then Continue For
                Select Case Type.GetTypeCode(Fld.FieldType)
                    Case TypeCode.String, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.Byte, TypeCode.Decimal, TypeCode.Double, TypeCode.Single
                    Case Else
                        Continue For
                End Select
                Lst_Field.Add(Fld)
                Dim StrHeader As String = Fld.Name
                If Fld.Name = Cls_FileInfo.CountSpecifyFieldName AndAlso Not String.IsNullOrEmpty(Cls_FileInfo.CountSpecifyFieldDispName) Then
                    StrHeader = Cls_FileInfo.CountSpecifyFieldDispName
                End If
                Dgv_Data.Columns.Add(Fld.Name, StrHeader)
            Next

            'データ(検索キー0の順)
            For Each Int64RecodeNo As Long In GetRecodeNoList()
                Dim ClsInfo As New NSD_RowInfo
                ClsInfo.Int64_RecodeNo = Int64RecodeNo
                ClsInfo.Obj_Data = Activator.CreateInstance(Cls_FileInfo.FileType(0))
                If ClsPub_DataFile.Read_DataFile(ClsInfo.Obj_Data, ClsInfo.Int32_ChangeCount, Cls_FileInfo.FileNo, Int64RecodeNo) = False Then Continue For
                Dim IntRow As Integer = Dgv_Data.Rows.Add()
                For IntCol As Integer = 0 To Lst_Field.Count - 1
                    Dgv_Data.Rows(IntRow).Cells(IntCol).Value = Lst_Field(IntCol).GetValue(ClsInfo.Obj_Data)
                Next
                Dgv_Data.Rows(IntRow).Tag = ClsInfo
            Next
            ' Filling the cells above raises CellValueChanged for each one, which adds every
            ' loaded row to Lst_ChangeRow. Clearing here leaves only user edits marked.
            Lst_ChangeRow.Clear()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>使用中のデータのレコード番号(検索キー0の順)</summary>
    Private Function GetRecodeNoList() As List(Of Long)
        ' Uses search key 0 with GET_GT_EQUAL on every key field. If anything throws, whatever was
        ' collected so far is returned.
        Dim LstNo As New List(Of Long)
        Try
            Dim IntSearchNo As Integer = 0
            Dim ClsSearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = Cls_FileInfo.SearchInfo(IntSearchNo)
            Dim IntFieldCount As Integer = ClsSearchInfo.FieldNames.Length
            Dim IntGetStyle(IntFieldCount - 1) As NSDDataFile.NSD_SEARCH_GET_STYLE
            For I As Integer = 0 To IntGetStyle.Length - 1
                IntGetStyle(I) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
            Next

            'データ状態(使用中)から次の状態の手前まで
            Dim StrSearchStyle(1) As String
            ' Without a use-status field the range runs from "00" to "01"; otherwise it runs from
            ' "10" to "11". The same two-character string goes into every field of the key, once
            ' for the start key and once for the end key.
            If Cls_FileInfo.DataUseFieldName Is Nothing Then
                StrSearchStyle(0) = Convert.ToString(0).PadLeft(2, "0"c)
                StrSearchStyle(1) = Convert.ToString(1).PadLeft(2, "0"c)
            Else
                StrSearchStyle(0) = Convert.ToString(10).PadLeft(2, "0"c)
                StrSearchStyle(1) = Convert.ToString(11).PadLeft(2, "0"c)
            End If
            Dim FildNameInfo(1) As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
            For IntKey As Integer = 0 To 1
                FildNameInfo(IntKey) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                ReDim FildNameInfo(IntKey).Item(IntFieldCount - 1)
                For IntField As Integer = 0 To IntFieldCount - 1
                    FildNameInfo(IntKey).Item(IntField) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                    FildNameInfo(IntKey).Item(IntField).FieldName = ClsSearchInfo.FieldNames(IntField)
                    FildNameInfo(IntKey).Item(IntField).SearchData = New Object() {StrSearchStyle(IntKey)}
                Next
            Next
            Dim ObjStart As Object = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, FildNameInfo(0))
            Dim ObjEnd As Object = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, FildNameInfo(1))
            Dim ClsArgument As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, IntSearchNo, 0, ObjStart, ClsSearchInfo, ObjEnd, -1)
            Dim ClsFound() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
            ' A False result or a Nothing array leaves the list empty. Record numbers are
            ' deduplicated and keep the key order they were found in.
            If ClsPub_DataFile.GetInputSearchKeyData(ClsArgument, IntGetStyle, ClsSearchInfo, IntSearchNo, ClsFound, Integer.MaxValue, NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) AndAlso ClsFound IsNot Nothing Then
                For Each ClsOne As NSDDataFile.NSD_DATA_SearchKeyInfo In ClsFound
                    If LstNo.IndexOf(ClsOne.Int64_RecodeNo) = -1 Then LstNo.Add(ClsOne.Int64_RecodeNo)
                Next
            End If
        Catch ex As Exception
        End Try
        Return LstNo
    End Function

    Private Sub Dgv_Data_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Dgv_Data.CellValueChanged
        Try
            ' A negative row index (a header cell) is ignored. Each row is listed once, however
            ' many of its cells change.
            If e.RowIndex < 0 Then Exit Try
            Dim ClsRow As DataGridViewRow = Dgv_Data.Rows(e.RowIndex)
            If Lst_ChangeRow.IndexOf(ClsRow) = -1 Then Lst_ChangeRow.Add(ClsRow)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>変更・追加した行を登録する</summary>
    Private Sub Btn_Write_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Write.Click
        Try
            ' EndEdit commits the cell being edited, so its CellValueChanged fires before the list
            ' is read. The loop runs over a copy because successful rows are removed from the list
            ' inside it.
            Dgv_Data.EndEdit()
            Dim BlnWriteOK As Boolean = True
            For Each ClsRow As DataGridViewRow In Lst_ChangeRow.ToArray
                ' Skips the empty new-row placeholder and rows already removed from the grid.
                If ClsRow.IsNewRow OrElse ClsRow.Index < 0 Then Continue For
                Dim ClsInfo As NSD_RowInfo = CType(ClsRow.Tag, NSD_RowInfo)
                ' A row with no Tag is a new record: it gets a fresh data object with record
                ' number 0, and its use-status field, if there is one, is set to USE_OK converted
                ' to that field's type.
                If ClsInfo Is Nothing Then
                    '新規
                    ClsInfo = New NSD_RowInfo
                    ClsInfo.Obj_Data = Activator.CreateInstance(Cls_FileInfo.FileType(0))
                    If Cls_FileInfo.DataUseFieldName IsNot Nothing Then
                        Dim FldUse As FieldInfo = Cls_FileInfo.FileType(0).GetField(Cls_FileInfo.DataUseFieldName)
                        If FldUse IsNot Nothing Then FldUse.SetValue(ClsInfo.Obj_Data, Convert.ChangeType(NSDDataFile.NSD_DATA_USE_KIND.USE_OK, FldUse.FieldType))
                    End If
                End If
                For IntCol As Integer = 0 To Lst_Field.Count - 1
                    Dim ObjValue As Object = ClsRow.Cells(IntCol).Value
                    Dim Fld As FieldInfo = Lst_Field(IntCol)
                    ' An empty cell stores Nothing in a String field and the default value in
                    ' other fields, so a cleared Int32 cell writes 0. Any other value goes through
                    ' Convert.ChangeType, and a value that cannot convert throws, which ends the
                    ' whole loop in the Catch with no message.
                    If ObjValue Is Nothing OrElse (TypeOf ObjValue Is String AndAlso CStr(ObjValue) = "" AndAlso Fld.FieldType IsNot GetType(String)) Then
                        If Fld.FieldType Is GetType(String) Then
                            Fld.SetValue(ClsInfo.Obj_Data, Nothing)
                        Else
                            Fld.SetValue(ClsInfo.Obj_Data, Activator.CreateInstance(Fld.FieldType))
                        End If
                    Else
                        Fld.SetValue(ClsInfo.Obj_Data, Convert.ChangeType(ObjValue, Fld.FieldType))
                    End If
                Next

                ' ErrNo is reset before each write so the Select below sees only this write's
                ' error. NOTSET_ERR_SUCCESS is turned back off after each write, and in the Catch
                ' as well.
                ClsPub_DataFile.NOTSET_ERR_SUCCESS = True
                ClsPub_DataFile.ErrNo = NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_SUCCESS
                If ClsPub_DataFile.Write_DataFile(ClsInfo.Obj_Data, ClsInfo.Int32_ChangeCount, Cls_FileInfo.FileNo, ClsInfo.Int64_RecodeNo) Then
                    ' On success the row keeps this NSD_RowInfo as its Tag, so a later write of
                    ' the row reuses the same object instead of creating another.
                    ClsRow.Tag = ClsInfo
                    Lst_ChangeRow.Remove(ClsRow)
                Else
                    BlnWriteOK = False
                    Select Case ClsPub_DataFile.ErrNo
                        Case NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_CHANGE_DATA
                            Mdl_Msg.NSDMsgBox("既に他のクライアントでデータが変更されています。" & vbCrLf & "データの変更を行う前に、再度データを呼び出してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                        Case NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_DUPLICATION_DATA
                            Mdl_Msg.NSDMsgBox("同一データが存在します。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                        Case Else
                            Mdl_Msg.NSDMsgBox("登録に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    End Select
                    ' The failing row becomes the current one and the loop stops. Rows written
                    ' before it stay written, and this row and the rest stay marked for the next
                    ' attempt.
                    Dgv_Data.CurrentCell = ClsRow.Cells(0)
                End If
                ClsPub_DataFile.NOTSET_ERR_SUCCESS = False
                If BlnWriteOK = False Then Exit For
            Next
            If BlnWriteOK Then
                ' This also shows when no rows were marked as changed.
                Mdl_Msg.NSDMsgBox("登録しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
            End If
        Catch ex As Exception
            ClsPub_DataFile.NOTSET_ERR_SUCCESS = False
        End Try
    End Sub

    ''' <summary>選択行のデータを削除する</summary>
    Private Sub Btn_Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Delete.Click
        Try
            ' Does nothing without a current row or on the new-row placeholder. The confirmation
            ' defaults to No.
            If Dgv_Data.CurrentRow Is Nothing OrElse Dgv_Data.CurrentRow.IsNewRow Then Exit Try
            Dim ClsRow As DataGridViewRow = Dgv_Data.CurrentRow
            Dim ClsInfo As NSD_RowInfo = CType(ClsRow.Tag, NSD_RowInfo)
            If Mdl_Msg.NSDMsgBox("選択しているデータを削除しますか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Me) <> DialogResult.Yes Then Exit Try
            ' A row that was never written has no Tag and is only removed from the grid. If the
            ' file delete fails, the row stays.
            If ClsInfo IsNot Nothing Then
                If ClsPub_DataFile.Delete_DataFile(Cls_FileInfo.FileNo, ClsInfo.Int64_RecodeNo) = False Then
                    Mdl_Msg.NSDMsgBox("削除に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    Exit Try
                End If
            End If
            Lst_ChangeRow.Remove(ClsRow)
            Dgv_Data.Rows.Remove(ClsRow)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_End_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_End.Click
        Me.Close()
    End Sub

End Class
