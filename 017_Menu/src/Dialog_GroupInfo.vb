Option Explicit On

''' <summary>
''' 取引先グループ(ClsPub_Table.MyCustomerGroupInfo、グループ№1～255)の一覧。
''' 編集(既定)では、グループの追加・名称と対象帳票の変更・計算&amp;印刷設定(Dialog_CalcPrint)を行い保存する。
''' 選択(Style_Select)では、選んだグループの№と名称を CustomerGroupListResult で呼び出し元に返す。
''' </summary>
Public Class Dialog_GroupInfo

    ''' <summary>画面の使い方</summary>
    Public Enum NSD_DGroupInfo_EditStyle As Integer
        Style_Edit = 0          'グループの登録・変更
        Style_Select = 1        'グループの選択
    End Enum

    ''' <summary>選択で OK したとき(e は選んだグループ№)</summary>
    Public Event CustomerGroupListResult(ByVal sender As Object, ByVal e As Integer)

    ''' <summary>
    ''' Set this before the form loads. Load uses it once to enable controls and build the list, and
    ''' OK reads it to decide whether to return a selection.
    ''' </summary>
    Private IntCls_EditStyle As NSD_DGroupInfo_EditStyle = NSD_DGroupInfo_EditStyle.Style_Edit
    ''' <summary>
    ''' In select mode, Load reads the number in its SetTextBox to preselect that group.
    ''' </summary>
    Private Cls_GroupNoCodeTextBox As SyneLin.CYRIBEXTextBox = Nothing
    Private Cls_GroupNameLabel As Label = Nothing
    ''' <summary>
    ''' Set only by OK in select mode; otherwise it stays 0.
    ''' </summary>
    Private IntCls_SelectGroupNo As Integer = 0
    Private StrCls_SelectGroupName As String = Nothing

    '一覧の行に対応するグループ№
    Private IntCls_ListGroupNo As New List(Of Integer)

#Region "定義値"
    Public Property EditStyle() As NSD_DGroupInfo_EditStyle
        Get
            Return IntCls_EditStyle
        End Get
        Set(ByVal value As NSD_DGroupInfo_EditStyle)
            IntCls_EditStyle = value
        End Set
    End Property

    ''' <summary>選択結果を入れる取引先グループ№の入力欄</summary>
    Public Property GroupNoCodeTextBox() As SyneLin.CYRIBEXTextBox
        Get
            Return Cls_GroupNoCodeTextBox
        End Get
        Set(ByVal value As SyneLin.CYRIBEXTextBox)
            Cls_GroupNoCodeTextBox = value
        End Set
    End Property

    ''' <summary>選択結果のグループ名を表示するラベル</summary>
    Public Property GroupNameLabel() As Label
        Get
            Return Cls_GroupNameLabel
        End Get
        Set(ByVal value As Label)
            Cls_GroupNameLabel = value
        End Set
    End Property

    ''' <summary>
    ''' Meaningful only after OK was pressed in select mode.
    ''' </summary>
    Public ReadOnly Property SelectGroupNo() As Integer
        Get
            Return IntCls_SelectGroupNo
        End Get
    End Property

    Public ReadOnly Property SelectGroupName() As String
        Get
            Return StrCls_SelectGroupName
        End Get
    End Property
#End Region

    Private Sub Dialog_GroupInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Init_PGControl(Me)

            ' AllInit runs when Cls_Item is Nothing, so SetGroupList and the handlers can index
            ' Cls_Item.
            If ClsPub_Table.MyCustomerGroupInfo.Cls_Item Is Nothing Then
                ClsPub_Table.MyCustomerGroupInfo.AllInit()
            End If

            '対象帳票
            Cmb_Style.Items.Clear()
            Dim StyleList() As NSDSystemTable.NSDCustomerGroup_Info.NSD_GroupItemInfo = ClsPub_Table.MyCustomerGroupInfo.GetDenpyouStyleList()
            If StyleList IsNot Nothing Then
                For Each StyleItem As NSDSystemTable.NSDCustomerGroup_Info.NSD_GroupItemInfo In StyleList
                    ' Entries whose IntCls_HeaderStyle is 0 never enter the combo. As a result,
                    ' SetGroup only ever assigns a group one of the remaining header styles.
                    If StyleItem.IntCls_HeaderStyle <> 0 Then
                        Cmb_Style.Items.Add(StyleItem)
                    End If
                Next
            End If

            ' One flag drives every control. In select mode the name and style cannot be edited,
            ' and Add, Change and CalcPrint are hidden.
            Dim BlnEdit As Boolean = (IntCls_EditStyle = NSD_DGroupInfo_EditStyle.Style_Edit)
            Txt_Name.Enabled = BlnEdit
            Cmb_Style.Enabled = BlnEdit
            Btn_Add.Visible = BlnEdit
            Btn_Change.Visible = BlnEdit
            Btn_CalcPrint.Visible = BlnEdit
            If BlnEdit Then
                OK_Button.Text = "登録"
            Else
                OK_Button.Text = "選択"
            End If

            '選択では入力欄の№を選んでおく
            Dim IntNowNo As Integer = 0
            ' Preselection in select mode: the text "12" selects group 12. Empty or non-numeric
            ' text leaves 0, which is the "no group" row.
            If (BlnEdit = False) AndAlso (Cls_GroupNoCodeTextBox IsNot Nothing) AndAlso (Cls_GroupNoCodeTextBox.SetTextBox IsNot Nothing) Then
                If IsNumeric(Cls_GroupNoCodeTextBox.SetTextBox.Text) Then
                    IntNowNo = CInt(Cls_GroupNoCodeTextBox.SetTextBox.Text)
                End If
            End If
            ' This runs after Cmb_Style is filled, because selecting a row raises
            ' SelectedIndexChanged, and that handler searches Cmb_Style.
            Call SetGroupList(IntNowNo)

            Using WinControl As New NSDClass.NSD_WindowsStartPosition
                WinControl.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 一覧を作る(対象帳票を設定したグループ。選択ではグループ指定なし(№0)を先頭に置く)
    ''' </summary>
    Private Sub SetGroupList(ByVal IntVal_SelectNo As Integer)
        Try
            ' Both lists are rebuilt together, so row i of Lst_Group is group
            ' IntCls_ListGroupNo(i). Rows are skipped, so a row index is not the group number.
            Lst_Group.Items.Clear()
            IntCls_ListGroupNo.Clear()

            With ClsPub_Table.MyCustomerGroupInfo
                For N As Integer = 0 To .Cls_Item.Length - 1
                    ' Group 0 is listed only in select mode. Groups 1 and above are listed only
                    ' when their style is not Style_Unknown.
                    If N = 0 Then
                        If IntCls_EditStyle <> NSD_DGroupInfo_EditStyle.Style_Select Then Continue For
                    ElseIf .Cls_Item(N).Int_CustomerStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Unknown Then
                        Continue For
                    End If
                    ' For example, group 7 named "A" is shown as "007 A".
                    Lst_Group.Items.Add(N.ToString.PadLeft(3, "0"c) & " " & .Cls_Item(N).Str_Name)
                    IntCls_ListGroupNo.Add(N)
                Next
            End With

            ' If the requested number is not in the list (an unused group, or 0 in edit mode), the
            ' first row is selected. An empty list leaves nothing selected.
            Dim IntIndex As Integer = IntCls_ListGroupNo.IndexOf(IntVal_SelectNo)
            If IntIndex >= 0 Then
                Lst_Group.SelectedIndex = IntIndex
            ElseIf Lst_Group.Items.Count > 0 Then
                Lst_Group.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>一覧で選んでいるグループ№(無ければ -1)</summary>
    Private Function GetSelectNo() As Integer
        ' Returns -1 when no row is selected; otherwise the row is translated through the parallel
        ' list.
        If Lst_Group.SelectedIndex < 0 Then Return -1
        Return IntCls_ListGroupNo(Lst_Group.SelectedIndex)
    End Function

    Private Sub Lst_Group_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lst_Group.SelectedIndexChanged
        Try
            Dim IntNo As Integer = GetSelectNo()
            If IntNo < 0 Then Exit Sub
            With ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntNo)
                Txt_Name.Text = .Str_Name
                ' Resetting to -1 first means that a group whose style matches no combo entry
                ' shows no style, rather than the previous group's style.
                Cmb_Style.SelectedIndex = -1
                For I As Integer = 0 To Cmb_Style.Items.Count - 1
                    If CInt(CType(Cmb_Style.Items(I), NSDSystemTable.NSDCustomerGroup_Info.NSD_GroupItemInfo).IntCls_HeaderStyle) = CInt(.Int_CustomerStyle) Then
                        Cmb_Style.SelectedIndex = I
                        Exit For
                    End If
                Next
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 入力したグループ名と対象帳票を確認する(正しくなければメッセージを出して False)
    ''' </summary>
    Private Function CheckInput() As Boolean
        CheckInput = False
        Using Info As New NSDClass.NSD_StringInfo
            ' The name is checked after NSDTrim, so a name of only spaces counts as empty.
            If String.IsNullOrEmpty(Info.NSDTrim(Txt_Name.Text)) Then
                NSDMsgBox("グループ名を入力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Txt_Name.Focus()
                Exit Function
            End If
        End Using
        If Cmb_Style.SelectedIndex < 0 Then
            NSDMsgBox("対象帳票を選択してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
            Cmb_Style.Focus()
            Exit Function
        End If
        CheckInput = True
    End Function

    ''' <summary>名称と対象帳票をグループに入れて保存する</summary>
    Private Function SetGroup(ByVal IntVal_No As Integer) As Boolean
        SetGroup = False
        Try
            ' Callers run CheckInput first, so SelectedItem is set here.
            Dim IntStyle As NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle = _
                CType(CInt(CType(Cmb_Style.SelectedItem, NSDSystemTable.NSDCustomerGroup_Info.NSD_GroupItemInfo).IntCls_HeaderStyle), NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle)
            With ClsPub_Table.MyCustomerGroupInfo
                ' SetInitStyle is called only when the style actually differs, so a rename alone
                ' does not call it.
                If .Cls_Item(IntVal_No).Int_CustomerStyle <> IntStyle Then
                    .SetInitStyle(IntVal_No, IntStyle)
                End If
                ' The name is assigned after SetInitStyle, so the typed name is what gets saved
                ' whatever that call did to the item.
                .Cls_Item(IntVal_No).Str_Name = Txt_Name.Text
            End With
            ' If the write fails, the in-memory change stays but the list is not refreshed.
            If Write_CustomerGroupInfo(ClsPub_Table.MyCustomerGroupInfo) = False Then
                NSDMsgBox("取引先グループを保存できませんでした。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                Exit Function
            End If
            ' The list is rebuilt and the saved group is reselected. A newly used number now
            ' passes the filter in SetGroupList.
            Call SetGroupList(IntVal_No)
            SetGroup = True
        Catch ex As Exception

        End Try
    End Function

    Private Sub Btn_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Add.Click
        Try
            If CheckInput() = False Then Exit Sub
            '空いているグループ№(対象帳票が未設定)に追加する
            Dim IntNo As Integer = -1
            With ClsPub_Table.MyCustomerGroupInfo
                ' The search starts at 1 because 0 is the "no group" entry. The lowest number
                ' whose style is Style_Unknown is taken.
                For N As Integer = 1 To .Cls_Item.Length - 1
                    If .Cls_Item(N).Int_CustomerStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Unknown Then
                        IntNo = N
                        Exit For
                    End If
                Next
            End With
            If IntNo < 0 Then
                NSDMsgBox("これ以上グループを追加できません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If
            Call SetGroup(IntNo)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Change_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Change.Click
        Try
            Dim IntNo As Integer = GetSelectNo()
            ' A value of 0 or less rejects both "nothing selected" (-1) and group 0.
            If IntNo <= 0 Then
                NSDMsgBox("グループを選択してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If
            If CheckInput() = False Then Exit Sub
            Call SetGroup(IntNo)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_CalcPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CalcPrint.Click
        Try
            Dim IntNo As Integer = GetSelectNo()
            If IntNo <= 0 Then
                NSDMsgBox("グループを選択してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If
            Using F As New Dialog_CalcPrint
                F.SelectGroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntNo)
                ' The group table is written only when Dialog_CalcPrint returns OK.
                If F.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    If Write_CustomerGroupInfo(ClsPub_Table.MyCustomerGroupInfo) = False Then
                        NSDMsgBox("取引先グループを保存できませんでした。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    End If
                End If
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' In edit mode, Add and Change have already saved, so OK only closes. In select mode,
            ' the number and name are stored and the event is raised.
            If IntCls_EditStyle = NSD_DGroupInfo_EditStyle.Style_Select Then
                Dim IntNo As Integer = GetSelectNo()
                ' Only "nothing selected" is rejected here, so group 0 can be chosen, unlike in
                ' Change and CalcPrint.
                If IntNo < 0 Then
                    NSDMsgBox("グループを選択してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                    Exit Sub
                End If
                IntCls_SelectGroupNo = IntNo
                StrCls_SelectGroupName = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntNo).Str_Name
                ' The event fires before the form closes, so handlers can already read
                ' SelectGroupNo and SelectGroupName.
                RaiseEvent CustomerGroupListResult(Me, IntCls_SelectGroupNo)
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
