' Edits a list of sales-office code and name pairs held in the string arrays of a
' NSDTbl_CustomerKaguInfo. On Load, the arrays reachable through KaguInfo fill Lv_List. Add and
' Delete then change only the ListView rows, and both OK and Cancel copy the rows back into those
' arrays through SetData. When the caller passed an object in KaguInfo, the arrays in that same
' object are replaced, so the caller sees them after either button. KaguInfo and AddAndDeleteOk
' must be set before the form is shown, because Load reads them; DataChange and SelectIndex are
' meant to be read after it closes.
Imports NSDSystemTable
Imports SyneLin

''' <summary>
''' 取込(営業所リスト)
''' </summary>
Public Class Dialog_KaguEigyousyoList
    ''' <summary>
    ''' 営業所テーブル情報
    ''' </summary>
    Public Class NSD_Customer_Kagu_EigyousyoInfo
        ''' <summary>
        ''' Table object whose Str_EigyousyoCodes and Str_EigyousyoNames arrays are read on Load and
        ''' replaced by SetData.
        ''' </summary>
        Public Cls_KaguTableInfo As NSDTbl_CustomerKaguInfo = Nothing
    End Class

#Region " フィールド "
    ''' <summary>
    ''' テキストボックス情報
    ''' </summary>
    ''' <remarks>0:コードテキストボックス,1:名前テキストボックス</remarks>
    Private Cls_TextBox() As NSDTextBox = Nothing
    ''' <summary>
    ''' 得意先顧客情報
    ''' </summary>
    Private Cls_KaguInfo As NSD_Customer_Kagu_EigyousyoInfo = Nothing
    ''' <summary>
    ''' クリックした行番号
    ''' </summary>
    Private IntCls_SelectIndex As Integer = -1
    ''' <summary>
    ''' データ変更用（外部編集用）
    ''' </summary>
    Private BlnCls_DataChange As Boolean = False
    ''' <summary>
    ''' データ変更用（内部編集用）
    ''' </summary>
    Private BlnCls_DataChangeCheck As Boolean = False
    ''' <summary>
    ''' 追加・削除ボタン表示制御用
    ''' </summary>
    Private Bln_AddAndDeleteOk As Boolean = True

    ''' <summary>
    ''' 入力結果
    ''' </summary>
    Public Event KaguEigyousyoListResult(ByVal sender As Object, ByVal e As Integer)
#End Region

#Region " OK_Button_Click(OKボタン押下処理) "
    ''' <summary>
    ''' OKボタン押下処理
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Any exception here is discarded without a message, as it also is inside the
        ' sub-procedure, so a failure simply leaves the dialog open.
        Try
            OK_Button_Click_Sub()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' OKボタン押下サブ処理
    ''' </summary>
    Private Sub OK_Button_Click_Sub()
        Try

            'ListView
            With Lv_List
                If Not .SelectedItems Is Nothing AndAlso _
                   .SelectedItems.Count <> 0 Then

                    ' Only the first selected row is recorded. With no selection SelectIndex keeps
                    ' its earlier value, which is -1 on a new instance.
                    Me.IntCls_SelectIndex = .SelectedItems(0).Index
                End If
            End With

            'データセット
            SetData()

            ' Add and Delete set only the internal flag, and it reaches the public DataChange only
            ' here. An edit followed by Cancel therefore leaves DataChange False, as Load reset
            ' it.
            If Me.BlnCls_DataChangeCheck = True Then
                Me.BlnCls_DataChange = True
            End If

            ' Handlers receive 0 as the event value, and they run before DialogResult is set and
            ' the form closes.
            RaiseEvent KaguEigyousyoListResult(Me, 0)

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Cancel_Button_Click(キャンセルボタン押下処理) "
    ''' <summary>
    ''' キャンセルボタン押下処理
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Cancel_Button_Click_Sub()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' キャンセルボタン押下サブ処理
    ''' </summary>
    Private Sub Cancel_Button_Click_Sub()
        'データセット
        SetData()

        ' SetData above has already written the ListView rows into the arrays, so Cancel differs
        ' from OK only in DialogResult, DataChange, SelectIndex and the event.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region " SetData(データセット処理) "
    ''' <summary>
    ''' データセット処理
    ''' </summary>
    Private Sub SetData()
        ' With an empty list the existing arrays are emptied, and a Nothing KaguInfo stays
        ' Nothing.
        Try
            'システムテーブル
            With Lv_List
                '顧客情報列がある場合
                If .Items.Count <> 0 Then
                    '得意先顧客情報
                    If Me.Cls_KaguInfo Is Nothing Then
                        ' Created only when the caller gave no KaguInfo, so the result is
                        ' reachable only by reading the KaguInfo property afterwards.
                        Me.Cls_KaguInfo = New NSD_Customer_Kagu_EigyousyoInfo
                    End If

                    If Me.Cls_KaguInfo.Cls_KaguTableInfo Is Nothing Then
                        Me.Cls_KaguInfo.Cls_KaguTableInfo = New NSDTbl_CustomerKaguInfo
                    End If

                    ' ReDim without Preserve replaces both arrays with new ones sized to the row
                    ' count, for example 3 rows give indexes 0 to 2.
                    ReDim Me.Cls_KaguInfo.Cls_KaguTableInfo.Str_EigyousyoCodes(.Items.Count - 1)
                    ReDim Me.Cls_KaguInfo.Cls_KaguTableInfo.Str_EigyousyoNames(.Items.Count - 1)

                    Dim IntCnt As Integer
                    For IntCnt = 0 To .Items.Count - 1
                        Me.Cls_KaguInfo.Cls_KaguTableInfo.Str_EigyousyoCodes(IntCnt) = .Items.Item(IntCnt).Text
                        ' SubItems(1) is the name column added on Load or Add. Index 0 holds the
                        ' item text, which is the code.
                        Me.Cls_KaguInfo.Cls_KaguTableInfo.Str_EigyousyoNames(IntCnt) = .Items.Item(IntCnt).SubItems(1).Text
                    Next

                ElseIf Not Me.Cls_KaguInfo Is Nothing AndAlso _
                       Not Me.Cls_KaguInfo.Cls_KaguTableInfo Is Nothing Then
                    ' An upper bound of -1 yields zero-length arrays rather than Nothing, so a
                    ' later Load loop runs zero times.
                    ReDim Me.Cls_KaguInfo.Cls_KaguTableInfo.Str_EigyousyoCodes(-1)
                    ReDim Me.Cls_KaguInfo.Cls_KaguTableInfo.Str_EigyousyoNames(-1)
                End If
            End With

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " プロパティ "
    ''' <summary>
    ''' コードテキストボックス（キャンセル時用）
    ''' </summary>
    Public Property CodeTextBox() As NSDTextBox
        Set(ByVal value As NSDTextBox)
            If Me.Cls_TextBox Is Nothing Then
                ' Both setters and Load allocate the two-slot array on first use, so either text
                ' box property may be set first.
                ReDim Me.Cls_TextBox(1)
            End If

            Me.Cls_TextBox(0) = value
        End Set
        Get
            Return Me.Cls_TextBox(0)
        End Get
    End Property

    ''' <summary>
    ''' 名前テキストボックス（キャンセル時用）
    ''' </summary>
    Public Property NameTextBox() As NSDTextBox
        Set(ByVal value As NSDTextBox)
            If Me.Cls_TextBox Is Nothing Then
                ReDim Me.Cls_TextBox(1)
            End If

            Me.Cls_TextBox(1) = value
        End Set
        Get
            Return Me.Cls_TextBox(1)
        End Get
    End Property

    ''' <summary>
    ''' 顧客情報
    ''' </summary>
    Public Property KaguInfo() As NSD_Customer_Kagu_EigyousyoInfo
        Set(ByVal value As NSD_Customer_Kagu_EigyousyoInfo)
            Me.Cls_KaguInfo = value
        End Set
        Get
            Return Me.Cls_KaguInfo
        End Get
    End Property

    ''' <summary>
    ''' クリックした行番号情報
    ''' </summary>
    Public ReadOnly Property SelectIndex() As Integer
        Get
            ' Stays -1 until OK is pressed with a row selected.
            Return Me.IntCls_SelectIndex
        End Get
    End Property

    ''' <summary>
    ''' 追加、削除ボタンの使用可否
    ''' </summary>
    Public Property AddAndDeleteOk() As Boolean
        Set(ByVal value As Boolean)
            Me.Bln_AddAndDeleteOk = value
        End Set
        Get
            Return Me.Bln_AddAndDeleteOk
        End Get
    End Property

    ''' <summary>
    ''' データチェック用
    ''' </summary>
    Public Property DataChange() As Boolean
        Set(ByVal value As Boolean)
            Me.BlnCls_DataChange = value
        End Set
        Get
            Return Me.BlnCls_DataChange
        End Get
    End Property
#End Region

#Region " Dialog_KaguEigyousyoList_Load(ロード) "
    ''' <summary>
    ''' ロード処理
    ''' </summary>
    Private Sub Dialog_KaguEigyousyoList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Allocated here as well, so the two slots exist even if neither text box property was
            ' set.
            If Me.Cls_TextBox Is Nothing Then
                ReDim Me.Cls_TextBox(1)
            End If

            '取込(営業所リスト)
            With Lv_List
                .Items.Clear()

                Dim Lv_Item As ListViewItem = Nothing
                ' The names array is indexed with the same counter as the codes array, so it must
                ' be at least as long. Only the codes array is checked for Nothing.
                If Not Me.Cls_KaguInfo Is Nothing AndAlso _
                   Not Me.Cls_KaguInfo.Cls_KaguTableInfo Is Nothing AndAlso _
                   Not Me.Cls_KaguInfo.Cls_KaguTableInfo.Str_EigyousyoCodes Is Nothing Then
                    Dim IntCnt As Integer
                    For IntCnt = 0 To Me.Cls_KaguInfo.Cls_KaguTableInfo.Str_EigyousyoCodes.Length - 1
                        Lv_Item = .Items.Add(Me.Cls_KaguInfo.Cls_KaguTableInfo.Str_EigyousyoCodes(IntCnt))
                        Lv_Item.SubItems.Add(Me.Cls_KaguInfo.Cls_KaguTableInfo.Str_EigyousyoNames(IntCnt))
                    Next
                End If
            End With

            '値の初期化
            Me.BlnCls_DataChange = False
            ' Any DataChange value assigned before showing is overwritten here, so it reflects
            ' only edits made in this session.
            Me.BlnCls_DataChangeCheck = False

            '追加・削除が不可の場合
            If Me.Bln_AddAndDeleteOk = False Then
                '追加ボタンを使用不可・表示不可にする
                With Me.Btn_Add
                    .Enabled = False
                    .Visible = False
                End With

                '削除ボタンを使用不可・表示不可にする
                With Me.Btn_Delete
                    .Enabled = False
                    .Visible = False
                End With

                'リストビューをリサイズ
                With Me.Lv_List
                    ' The height is grown before Top is zeroed so the bottom edge stays put. For
                    ' example, Top 40 and Height 200 become Top 0 and Height 240, and the bottom
                    ' stays at 240.
                    .Height = .Height + .Top
                    .Top = 0
                End With
            End If

            Using NewStatusInfo As New NSDClass.NSD_ControlStateInfo
                NewStatusInfo.GetInitState(Me)
                NewStatusInfo.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                ' The rate is written to the shared SngPub_DispSizeRate, so it changes for any
                ' code that reads that value after this dialog loads.
                SngPub_DispSizeRate = NewStatusInfo.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using

            Using NewStartPosition As New NSDClass.NSD_WindowsStartPosition
                NewStartPosition.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Dialog_KaguEigyousyoList_FormClosed(フォームがクローズされた) "
    ''' <summary>
    ''' フォームがクローズされた
    ''' </summary>
    Private Sub Dialog_KaguEigyousyoList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If Not Me.Cls_TextBox Is Nothing Then
                Dim IntCnt As Integer
                For IntCnt = 0 To Me.Cls_TextBox.Length - 1
                    ' Each slot is cleared before the array itself is released. After this, the
                    ' CodeTextBox and NameTextBox getters index a Nothing array.
                    Me.Cls_TextBox(IntCnt) = Nothing
                Next

                Me.Cls_TextBox = Nothing
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Btn_Add_Click(追加ボタン押下処理) "
    ''' <summary>
    ''' 追加ボタン押下処理
    ''' </summary>
    Private Sub Btn_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Add.Click
        Try
            Using V_KaguEigyousyoAdd As New Dialog_KaguEigyousyoAdd
                With V_KaguEigyousyoAdd
                    ' ECode and EName are read after the child dialog has closed but before Using
                    ' disposes it. A row is added only on OK.
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Dim Lv_Item As ListViewItem = Nothing

                        With Lv_List
                            Lv_Item = .Items.Add(V_KaguEigyousyoAdd.ECode)
                            Lv_Item.SubItems.Add(V_KaguEigyousyoAdd.EName)
                        End With

                        ' No duplicate check is made, so the same code can be added twice and
                        ' SetData writes both entries.
                        Me.BlnCls_DataChangeCheck = True
                    End If
                End With
            End Using

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Btn_Delete_Click(削除ボタン押下処理) "
    ''' <summary>
    ''' 削除ボタン押下処理
    ''' </summary>
    Private Sub Btn_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Delete.Click
        Try
            With Lv_List
                ' Guard so the first-selected-item access below always has a row to read.
                If .SelectedItems Is Nothing OrElse _
                   .SelectedItems.Count = 0 Then

                    NSDMsgBox("データが選択されていません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)

                    Exit Sub
                End If

                Dim Str_Msg As String = Nothing
                Dim Lv_Item As ListViewItem = Nothing

                ' If several rows are selected, only the first is shown in the prompt and removed.
                Lv_Item = .SelectedItems.Item(0)

                Str_Msg = "コード：" & Lv_Item.Text & ControlChars.NewLine
                Str_Msg &= "名前：" & Lv_Item.SubItems.Item(1).Text & ControlChars.NewLine
                Str_Msg &= "を削除します。" & ControlChars.NewLine
                Str_Msg &= "削除すると戻すことはできません。" & ControlChars.NewLine
                Str_Msg &= ControlChars.NewLine
                Str_Msg &= "削除しますか？" & ControlChars.NewLine

                If NSDMsgBox(Str_Msg, _
                             MessageBoxButtons.YesNo, _
                             Nothing, _
                             MessageBoxIcon.Question, _
                             MessageBoxDefaultButton.Button1, _
                             Me) = Windows.Forms.DialogResult.Yes Then

                    ' Only the ListView changes here. The arrays are rewritten later, when SetData
                    ' runs on OK or Cancel.
                    .Items.Remove(Lv_Item)
                    Me.BlnCls_DataChangeCheck = True
                End If
            End With

        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
