Option Explicit On

''' <summary>
''' 出力パターンの編集(Dialog_PatternSelect の「パターン」ボタンから開く)
''' 台帳(TableNo / DataStyleNo / FileNo)のパターン一覧ファイルを読み、パターンの追加・項目と名前の登録・削除を行う。
''' OK で閉じると FirstSelectNo に選んだパターンの番号が入り、一覧ファイルの選択番号も保存する。
''' </summary>
Public Class Dialog_Pattern

    ''' <summary>
    ''' Stays -1 until the caller sets it. Load casts it to NSDSystemTable.TableNo to fetch the full
    ''' item set that the check list offers.
    ''' </summary>
    Private IntCls_TableNo As Integer = -1
    Private IntCls_DataStyleNo As Integer = 0
    ''' <summary>
    ''' FileNo and DataStyleNo together locate both the pattern list file and every pattern's item
    ''' file, so the caller must set both before showing the dialog.
    ''' </summary>
    Private IntCls_FileNo As Integer = -1
    ''' <summary>
    ''' A value of -1, or any index outside the list, makes SetPatternList fall back to the SelectNo
    ''' stored in the list file. Only OK_Button_Click overwrites it, with the index chosen at that
    ''' moment.
    ''' </summary>
    Private IntCls_FirstSelectNo As Integer = -1
    ''' <summary>
    ''' Created in Load and disposed in FormClosed. Every button handler reads and rewrites this one
    ''' object, then saves it to the list file.
    ''' </summary>
    Private Cls_PatternInfo As NSDClass.NSD_OutPatternInfo = Nothing
    ''' <summary>
    ''' Clb_Item holds these same objects, so WriteItemFile writes back the exact items offered for
    ''' this table and data style.
    ''' </summary>
    Private Cls_AllItem() As NSDSystemTable.NSDOut_ItemName = Nothing

    Public Property TableNo() As Integer
        Get
            Return IntCls_TableNo
        End Get
        Set(ByVal value As Integer)
            IntCls_TableNo = value
        End Set
    End Property

    Public Property DataStyleNo() As Integer
        Get
            Return IntCls_DataStyleNo
        End Get
        Set(ByVal value As Integer)
            IntCls_DataStyleNo = value
        End Set
    End Property

    Public Property FileNo() As Integer
        Get
            Return IntCls_FileNo
        End Get
        Set(ByVal value As Integer)
            IntCls_FileNo = value
        End Set
    End Property

    ''' <summary>開いた時に選ぶパターン、閉じた後は選ばれたパターン</summary>
    Public Property FirstSelectNo() As Integer
        Get
            Return IntCls_FirstSelectNo
        End Get
        Set(ByVal value As Integer)
            IntCls_FirstSelectNo = value
        End Set
    End Property

    ''' <summary>パターン一覧のファイル名</summary>
    Private Function GetPatternListFileName() As String
        ' Without a pattern file name this gives the path of the list file. The three-argument
        ' call used elsewhere gives the path of a pattern's item file.
        Return ClsPub_Table.GetPattenFileName(IntCls_FileNo, IntCls_DataStyleNo)
    End Function

    Private Sub Dialog_Pattern_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception is swallowed, and the lists keep whatever was loaded before the failure.
        Try
            '台帳の出力できる項目すべて
            Dim ObjLoc_Info As Object = ClsPub_Table.GetOutInfoName(CType(IntCls_TableNo, NSDSystemTable.TableNo), IntCls_DataStyleNo)
            If ObjLoc_Info IsNot Nothing Then
                ' Items is read late-bound from the Object result. A Nothing result leaves
                ' Clb_Item empty.
                Cls_AllItem = ObjLoc_Info.Items
            End If
            Clb_Item.Items.Clear()
            If Cls_AllItem IsNot Nothing Then
                For Each ClsLoc_Item As NSDSystemTable.NSDOut_ItemName In Cls_AllItem
                    Clb_Item.Items.Add(ClsLoc_Item)
                Next
            End If

            'パターン一覧
            Cls_PatternInfo = New NSDClass.NSD_OutPatternInfo
            ' Must run before SetPatternList, which needs both List and SelectNo from the file.
            Cls_PatternInfo.Read_PatternList(GetPatternListFileName())
            Call SetPatternList(IntCls_FirstSelectNo)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetPatternList(ByVal IntVal_SelectNo As Integer)
        Try
            Lst_Pattern.Items.Clear()
            If Cls_PatternInfo.List IsNot Nothing Then
                For Each ClsLoc_Item As NSDClass.NSD_OutPatternInfo.NSD_OutPattern_ListItem In Cls_PatternInfo.List
                    Lst_Pattern.Items.Add(ClsLoc_Item)
                Next
            End If
            ' Falls back in order: the requested index, then the stored SelectNo, then 0. With 3
            ' patterns, a request of -1 and a stored SelectNo of 1 give index 1. A stored SelectNo
            ' of 5 gives index 0.
            If IntVal_SelectNo < 0 OrElse IntVal_SelectNo > Lst_Pattern.Items.Count - 1 Then
                IntVal_SelectNo = Cls_PatternInfo.SelectNo
            End If
            If IntVal_SelectNo >= 0 AndAlso IntVal_SelectNo <= Lst_Pattern.Items.Count - 1 Then
                ' Items.Clear reset the selection to -1, so this assignment raises
                ' SelectedIndexChanged and refreshes the name and check marks.
                Lst_Pattern.SelectedIndex = IntVal_SelectNo
            ElseIf Lst_Pattern.Items.Count > 0 Then
                Lst_Pattern.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>選んだパターンの名前と項目を表示する</summary>
    Private Sub Lst_Pattern_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lst_Pattern.SelectedIndexChanged
        Try
            Dim ClsLoc_Pattern As NSDClass.NSD_OutPatternInfo.NSD_OutPattern_ListItem = TryCast(Lst_Pattern.SelectedItem, NSDClass.NSD_OutPatternInfo.NSD_OutPattern_ListItem)
            If ClsLoc_Pattern Is Nothing Then Exit Sub
            Txt_Name.Text = ClsLoc_Pattern.PattenName

            Dim ObjLoc_Item As Object = Nothing
            Dim StrLoc_Inside As New List(Of String)
            ' Read_OutInfo fills ObjLoc_Item by reference. If the read fails or yields nothing,
            ' the key list stays empty and every item ends up unchecked.
            If ClsPub_Table.Read_OutInfo(ClsPub_Table.GetPattenFileName(IntCls_FileNo, IntCls_DataStyleNo, ClsLoc_Pattern.PattenFileName), ObjLoc_Item) AndAlso ObjLoc_Item IsNot Nothing Then
                For Each ClsLoc_Item As NSDSystemTable.NSDOut_ItemName In CType(ObjLoc_Item, NSDSystemTable.NSDOut_ItemName())
                    ' Items are matched by the pair InsideName, Tab, OutName, not by reference,
                    ' because the objects read from the item file are separate instances.
                    StrLoc_Inside.Add(ClsLoc_Item.InsideName & vbTab & ClsLoc_Item.OutName)
                Next
            End If
            For I As Integer = 0 To Clb_Item.Items.Count - 1
                Dim ClsLoc_Item As NSDSystemTable.NSDOut_ItemName = CType(Clb_Item.Items(I), NSDSystemTable.NSDOut_ItemName)
                ' Each item is set either way, so checks left over from the previously shown
                ' pattern are cleared.
                Clb_Item.SetItemChecked(I, StrLoc_Inside.Contains(ClsLoc_Item.InsideName & vbTab & ClsLoc_Item.OutName))
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>チェックした項目を、パターンの項目ファイルに書く</summary>
    Private Function WriteItemFile(ByVal StrVal_PatternFileName As String) As Integer
        Dim ClsLoc_Names As New NSDSystemTable.NSDOut_ItemNames
        Dim LstLoc_Item As New List(Of NSDSystemTable.NSDOut_ItemName)
        ' CheckedItems follows the list order, so the file keeps the order of the full item set,
        ' not the order of clicking.
        For Each ObjLoc_Item As Object In Clb_Item.CheckedItems
            LstLoc_Item.Add(CType(ObjLoc_Item, NSDSystemTable.NSDOut_ItemName))
        Next
        ClsLoc_Names.Items = LstLoc_Item.ToArray
        ClsPub_Table.Write_OutInfo(ClsPub_Table.GetPattenFileName(IntCls_FileNo, IntCls_DataStyleNo, StrVal_PatternFileName), ClsLoc_Names)
        ' The count becomes the pattern's ItemCount in the list file.
        Return LstLoc_Item.Count
    End Function

    ''' <summary>入力した名前とチェックした項目のパターンを追加する</summary>
    Private Sub Btn_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Add.Click
        Try
            If Clb_Item.CheckedItems.Count = 0 Then
                Call NSDMsgBox("出力する項目を選んでください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If
            '項目ファイル名は、使われていない一番小さい番号
            Dim IntLoc_No As Integer = 1
            Dim StrLoc_FileName As String
            ' Finds the smallest unused number. If the names ending 0001 and 0003 are taken, 0002
            ' is chosen and an empty name becomes "パターン2".
            Do
                StrLoc_FileName = ClsPub_Table.CstClsStr_OutInfo_FileName & IntLoc_No.ToString("0000")
                Dim BlnLoc_Used As Boolean = False
                If Cls_PatternInfo.List IsNot Nothing Then
                    For Each ClsLoc_Item As NSDClass.NSD_OutPatternInfo.NSD_OutPattern_ListItem In Cls_PatternInfo.List
                        If ClsLoc_Item.PattenFileName = StrLoc_FileName Then BlnLoc_Used = True
                    Next
                End If
                If BlnLoc_Used = False Then Exit Do
                IntLoc_No += 1
            Loop
            Dim StrLoc_Name As String = Txt_Name.Text
            If String.IsNullOrEmpty(StrLoc_Name) Then
                StrLoc_Name = "パターン" & IntLoc_No.ToString
            End If
            ' The item file is written before the list entry is added. If the write throws, no
            ' entry is added.
            Dim IntLoc_Count As Integer = WriteItemFile(StrLoc_FileName)
            Cls_PatternInfo.AddItem(StrLoc_Name, StrLoc_FileName, IntLoc_Count)
            Cls_PatternInfo.Write_PatternList(GetPatternListFileName(), Cls_PatternInfo)
            ' Rebuilds the list and selects its last entry.
            Call SetPatternList(Cls_PatternInfo.List.Length - 1)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>選んでいるパターンの名前と項目を登録する</summary>
    Private Sub Btn_Write_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Write.Click
        Try
            Dim IntLoc_Index As Integer = Lst_Pattern.SelectedIndex
            ' Nothing selected means nothing to save.
            If IntLoc_Index < 0 Then Exit Sub
            If Clb_Item.CheckedItems.Count = 0 Then
                Call NSDMsgBox("出力する項目を選んでください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If
            With Cls_PatternInfo.List(IntLoc_Index)
                ' An empty name keeps the old one. Unlike Add, no name is generated.
                If String.IsNullOrEmpty(Txt_Name.Text) = False Then .PattenName = Txt_Name.Text
                ' Overwrites the existing item file under its current file name.
                .ItemCount = WriteItemFile(.PattenFileName)
            End With
            Cls_PatternInfo.Write_PatternList(GetPatternListFileName(), Cls_PatternInfo)
            Call SetPatternList(IntLoc_Index)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>選んでいるパターンを削除する(最後の１つは残す)</summary>
    Private Sub Btn_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Delete.Click
        Try
            Dim IntLoc_Index As Integer = Lst_Pattern.SelectedIndex
            ' Refuses to delete when only one pattern remains.
            If IntLoc_Index < 0 OrElse Cls_PatternInfo.List.Length <= 1 Then Exit Sub
            ' The default button is No, so pressing Enter cancels.
            If NSDMsgBox(Cls_PatternInfo.List(IntLoc_Index).PattenName & "を削除します。よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button2, Me) <> DialogResult.Yes Then
                Exit Sub
            End If
            Dim LstLoc_List As New List(Of NSDClass.NSD_OutPatternInfo.NSD_OutPattern_ListItem)(Cls_PatternInfo.List)
            ' The path is taken before RemoveAt because the indexes shift afterwards.
            Dim StrLoc_File As String = ClsPub_Table.GetPattenFileName(IntCls_FileNo, IntCls_DataStyleNo, LstLoc_List(IntLoc_Index).PattenFileName)
            LstLoc_List.RemoveAt(IntLoc_Index)
            Cls_PatternInfo.List = LstLoc_List.ToArray
            ' Keeps the stored selection inside the shorter list. With 3 patterns and SelectNo 2,
            ' any deletion leaves 2 entries, so SelectNo becomes 0.
            If Cls_PatternInfo.SelectNo > Cls_PatternInfo.List.Length - 1 Then Cls_PatternInfo.SelectNo = 0
            Cls_PatternInfo.Write_PatternList(GetPatternListFileName(), Cls_PatternInfo)
            ' The list is saved before the item file is removed.
            If IO.File.Exists(StrLoc_File) Then IO.File.Delete(StrLoc_File)
            ' Deleting index 2 of 3 selects Math.Min(2, 1) = 1. Deleting index 0 keeps index 0.
            Call SetPatternList(Math.Min(IntLoc_Index, Cls_PatternInfo.List.Length - 1))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Becomes -1 when nothing is selected. The caller then gets -1, and the list file is
            ' left unchanged.
            IntCls_FirstSelectNo = Lst_Pattern.SelectedIndex
            If IntCls_FirstSelectNo >= 0 Then
                Cls_PatternInfo.SelectNo = IntCls_FirstSelectNo
                Cls_PatternInfo.Write_PatternList(GetPatternListFileName(), Cls_PatternInfo)
            End If
            ' The caller should read FirstSelectNo only when the result is OK.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Dialog_Pattern_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing the field after Dispose keeps a second FormClosed from disposing the object
        ' again.
        If Cls_PatternInfo IsNot Nothing Then
            Cls_PatternInfo.Dispose()
            Cls_PatternInfo = Nothing
        End If
    End Sub

End Class
