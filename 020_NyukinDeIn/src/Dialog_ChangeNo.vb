Imports System.Reflection

''' <summary>
''' 台帳のNo.変更ダイアログ
''' 読込中のデータ(RecodeNo / RecodeNoS(0))の番号項目(ファイル情報の CountSpecifyFieldName)を新しい番号に書き換えて登録する
''' 同じ番号のデータがある時は登録しない(データファイルの重複チェック)
''' (得意先・届け先・商品の各台帳から開く)
''' </summary>
Public Class Dialog_ChangeNo
    Inherits System.Windows.Forms.Form

    ''' <summary>変更するデータの形式</summary>
    Public Enum NSD_ChangeDataStyle As Integer
        ''' <summary>単一テーブル(RecodeNo)</summary>
        Style_OneTable = 0
        ''' <summary>リンクIDで複数テーブルを持つデータ(RecodeNoS / FileNoS の先頭が番号を持つテーブル)</summary>
        Style_AnyTableLinkDataID = 1
    End Enum

    Friend WithEvents Lbl_NowNo As Label
    Friend WithEvents Txt_NowNo As TextBox
    Friend WithEvents Lbl_NewNo As Label
    Friend WithEvents Txt_NewNo As TextBox
    Friend WithEvents Btn_OK As Button
    Friend WithEvents Btn_Cancel As Button

    ''' <summary>
    ''' Caller settings, set through the properties below before the dialog is shown and read by the
    ''' Load handler. FileInfo, or TableNo if FileInfo is not set, must be given; otherwise Load
    ''' stops at its first use of Cls_FileInfo, inside its empty catch.
    ''' </summary>
    Private StrCls_TitleName As String = Nothing
    Private Int64Cls_RecodeNo As Long = 0
    Private Int64Cls_RecodeNoS() As Long = Nothing
    Private IntCls_TableNo As Integer = -1
    Private IntCls_FileNoS() As NSDDataFile.NSD_FILE_NO = Nothing
    Private ObjCls_LinkIDInfo As Object = Nothing
    Private Cls_FileInfo As NSDDataFile.NSD_DataFileInfo = Nothing
    Private IntCls_ChangeDataStyle As NSD_ChangeDataStyle = NSD_ChangeDataStyle.Style_OneTable

    '読み込んだデータ
    Private ObjCls_Data As Object = Nothing
    ''' <summary>
    ''' Read_DataFile fills this change count in Load, and it is passed unchanged to Write_DataFile.
    ''' A write that fails with ERR_CHANGE_DATA is reported as the data having been changed by
    ''' another client.
    ''' </summary>
    Private Int32Cls_ChangeCount As Integer = 0

    Public Property TitleName() As String
        Get
            Return StrCls_TitleName
        End Get
        Set(ByVal value As String)
            StrCls_TitleName = value
        End Set
    End Property

    Public Property RecodeNo() As Long
        Get
            Return Int64Cls_RecodeNo
        End Get
        Set(ByVal value As Long)
            Int64Cls_RecodeNo = value
        End Set
    End Property

    Public Property RecodeNoS() As Long()
        Get
            Return Int64Cls_RecodeNoS
        End Get
        Set(ByVal value As Long())
            Int64Cls_RecodeNoS = value
        End Set
    End Property

    ''' <summary>
    ''' Read only when FileInfo is Nothing. The default of -1 skips the GetFileInfo lookup.
    ''' </summary>
    Public Property TableNo() As Integer
        Get
            Return IntCls_TableNo
        End Get
        Set(ByVal value As Integer)
            IntCls_TableNo = value
        End Set
    End Property

    Public Property FileNoS() As NSDDataFile.NSD_FILE_NO()
        Get
            Return IntCls_FileNoS
        End Get
        Set(ByVal value As NSDDataFile.NSD_FILE_NO())
            IntCls_FileNoS = value
        End Set
    End Property

    ''' <summary>テーブル毎のリンクID(得意先・商品それぞれの LinkDataID 列挙の配列)</summary>
    Public Property LinkIDInfo() As Object
        Get
            Return ObjCls_LinkIDInfo
        End Get
        Set(ByVal value As Object)
            ObjCls_LinkIDInfo = value
        End Set
    End Property

    Public Property FileInfo() As NSDDataFile.NSD_DataFileInfo
        Get
            Return Cls_FileInfo
        End Get
        Set(ByVal value As NSDDataFile.NSD_DataFileInfo)
            Cls_FileInfo = value
        End Set
    End Property

    Public Property ChangeDataStyle() As NSD_ChangeDataStyle
        Get
            Return IntCls_ChangeDataStyle
        End Get
        Set(ByVal value As NSD_ChangeDataStyle)
            IntCls_ChangeDataStyle = value
        End Set
    End Property

    ''' <summary>
    ''' The controls are built here in code. Btn_Cancel closes the form through its DialogResult.
    ''' Btn_OK has none, so the form stays open until the click handler sets OK after a successful
    ''' write. AcceptButton lets Enter run that handler.
    ''' </summary>
    Public Sub New()
        Lbl_NowNo = New Label With {.Location = New Point(12, 15), .Size = New Size(110, 19), .Text = "現在の№"}
        Txt_NowNo = New TextBox With {.Location = New Point(128, 12), .Size = New Size(180, 19), .ReadOnly = True, .TabStop = False}
        Lbl_NewNo = New Label With {.Location = New Point(12, 44), .Size = New Size(110, 19), .Text = "新しい№"}
        Txt_NewNo = New TextBox With {.Location = New Point(128, 41), .Size = New Size(180, 19)}
        Btn_OK = New Button With {.Location = New Point(152, 76), .Size = New Size(75, 25), .Text = "変更"}
        Btn_Cancel = New Button With {.Location = New Point(233, 76), .Size = New Size(75, 25), .Text = "キャンセル", .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {Lbl_NowNo, Txt_NowNo, Lbl_NewNo, Txt_NewNo, Btn_OK, Btn_Cancel})
        Me.AcceptButton = Btn_OK
        Me.CancelButton = Btn_Cancel
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(320, 112)
        Me.Text = "№変更"
    End Sub

    ''' <summary>番号を持つテーブルのレコード番号</summary>
    Private Function GetMainRecodeNo() As Long
        ' Uses the first linked record only in link style with a non-empty array, and falls back
        ' to RecodeNo otherwise. For example, link style with RecodeNoS {12, 40} gives 12.
        If IntCls_ChangeDataStyle = NSD_ChangeDataStyle.Style_AnyTableLinkDataID AndAlso Int64Cls_RecodeNoS IsNot Nothing AndAlso Int64Cls_RecodeNoS.Length > 0 Then
            Return Int64Cls_RecodeNoS(0)
        End If
        Return Int64Cls_RecodeNo
    End Function

    ''' <summary>番号を持つテーブルのファイル番号</summary>
    Private Function GetMainFileNo() As NSDDataFile.NSD_FILE_NO
        ' Same choice as GetMainRecodeNo. The fallback reads Cls_FileInfo.FileNo, so FileInfo must
        ' be resolved first.
        If IntCls_ChangeDataStyle = NSD_ChangeDataStyle.Style_AnyTableLinkDataID AndAlso IntCls_FileNoS IsNot Nothing AndAlso IntCls_FileNoS.Length > 0 Then
            Return IntCls_FileNoS(0)
        End If
        Return Cls_FileInfo.FileNo
    End Function

    ''' <summary>番号の項目</summary>
    Private Function GetNoField() As FieldInfo
        ' Returns Nothing when no record was loaded or no number field is named. GetField with
        ' only a name finds public fields, so a non-public or misspelled field also gives Nothing,
        ' and OK then does nothing.
        If ObjCls_Data Is Nothing OrElse String.IsNullOrEmpty(Cls_FileInfo.CountSpecifyFieldName) Then Return Nothing
        Return ObjCls_Data.GetType.GetField(Cls_FileInfo.CountSpecifyFieldName)
    End Function

    Private Sub Dialog_ChangeNo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            If Not String.IsNullOrEmpty(StrCls_TitleName) Then Me.Text = StrCls_TitleName
            ' The file info is looked up from TableNo only when the caller did not pass FileInfo.
            If Cls_FileInfo Is Nothing AndAlso IntCls_TableNo >= 0 Then
                Cls_FileInfo = ClsPub_DataFile.GetFileInfo(IntCls_TableNo)
            End If
            If Not String.IsNullOrEmpty(Cls_FileInfo.CountSpecifyFieldDispName) Then
                Lbl_NowNo.Text = "現在の" & Cls_FileInfo.CountSpecifyFieldDispName
                Lbl_NewNo.Text = "新しい" & Cls_FileInfo.CountSpecifyFieldDispName
            End If

            '番号を持つテーブルのデータを読み込む
            ObjCls_Data = Activator.CreateInstance(Cls_FileInfo.FileType(0))
            ' The instance of FileType(0) made above is the read buffer, and the read also fills
            ' the change count. On failure the buffer is dropped, so GetNoField returns Nothing,
            ' and OK is disabled.
            If ClsPub_DataFile.Read_DataFile(ObjCls_Data, Int32Cls_ChangeCount, GetMainFileNo(), GetMainRecodeNo()) = False Then
                ObjCls_Data = Nothing
                Mdl_Msg.NSDMsgBox("データを読み込めませんでした。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                Btn_OK.Enabled = False
                Exit Try
            End If

            Dim FldNo As FieldInfo = GetNoField()
            If FldNo IsNot Nothing Then
                ' The number is handled as text here and written back as a String at SetValue, so
                ' the field must accept a String.
                Txt_NowNo.Text = CStr(FldNo.GetValue(ObjCls_Data))
            End If
            ' Starts the new box with the current number and selects it, so typing replaces it.
            Txt_NewNo.Text = Txt_NowNo.Text
            Txt_NewNo.SelectAll()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_OK.Click
        Try
            Dim FldNo As FieldInfo = GetNoField()
            If FldNo Is Nothing Then Exit Try

            Dim StrNewNo As String = Txt_NewNo.Text.Trim
            If String.IsNullOrEmpty(StrNewNo) Then
                Mdl_Msg.NSDMsgBox("新しい番号を入力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                Txt_NewNo.Focus()
                Exit Try
            End If
            '数字だけの番号は現在の番号の桁数に0で埋める
            Dim StrNowNo As String = Txt_NowNo.Text
            ' Both values must be numeric. For example, current "00123" and input "45" give
            ' "00045". A longer input such as "1234567" is kept as typed.
            If IsNumeric(StrNewNo) AndAlso Not String.IsNullOrEmpty(StrNowNo) AndAlso IsNumeric(StrNowNo) Then
                StrNewNo = StrNewNo.PadLeft(StrNowNo.Length, "0"c)
            End If
            ' Runs after padding, so input "123" against current "00123" counts as unchanged.
            If StrNewNo = StrNowNo Then
                Mdl_Msg.NSDMsgBox("現在の番号と同じです。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                Txt_NewNo.Focus()
                Exit Try
            End If

            ' The new number goes into the loaded object that is written next. On failure the else
            ' branch puts StrNowNo back, so a retry starts from the original record.
            FldNo.SetValue(ObjCls_Data, StrNewNo)

            Dim Int64RecodeNo As Long = GetMainRecodeNo()
            ' The flag is raised and ErrNo reset only around this write. It is lowered again on
            ' success, on failure and in the catch.
            ClsPub_DataFile.NOTSET_ERR_SUCCESS = True
            ClsPub_DataFile.ErrNo = NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_SUCCESS
            ' Rewrites the same record number with the changed field. Rejections come back through
            ' ErrNo, which selects the message below.
            If ClsPub_DataFile.Write_DataFile(ObjCls_Data, Int32Cls_ChangeCount, GetMainFileNo(), Int64RecodeNo) Then
                ClsPub_DataFile.NOTSET_ERR_SUCCESS = False
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                ' After the message, the old number is restored in the object and focus returns to
                ' the box, so the user can try another number.
                Select Case ClsPub_DataFile.ErrNo
                    Case NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_DUPLICATION_DATA
                        Mdl_Msg.NSDMsgBox("同一の番号のデータが存在します。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    Case NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_CHANGE_DATA
                        Mdl_Msg.NSDMsgBox("既に他のクライアントでデータが変更されています。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    Case Else
                        Mdl_Msg.NSDMsgBox("番号の変更に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                End Select
                '元の番号に戻す
                FldNo.SetValue(ObjCls_Data, StrNowNo)
                ClsPub_DataFile.NOTSET_ERR_SUCCESS = False
                Txt_NewNo.Focus()
            End If

        Catch ex As Exception
            ' An exception lowers the flag, shows no message and leaves the dialog open.
            ClsPub_DataFile.NOTSET_ERR_SUCCESS = False
        End Try
    End Sub

End Class
