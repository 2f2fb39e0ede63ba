''' <summary>
''' タブコントロールのタブページの表示・非表示を行うクラス
''' (TabPage には Visible が効かないため、表示するページだけを TabPages に並べ直す)
''' </summary>
Public Class NSDTabPageManager : Implements IDisposable

    Private Ctrl_Tab As TabControl
    '作成時のタブページ(元の並び順)
    Private Lst_TabPage As New List(Of TabPage)
    '各タブページの表示・非表示
    Private Lst_Visible As New List(Of Boolean)

    ''' <summary>
    ''' Snapshots the pages present now, all visible, in their original order. Pages added to the
    ''' control later are not managed.
    ''' </summary>
    Public Sub New(ByVal CtrlVal_Tab As TabControl)
        Ctrl_Tab = CtrlVal_Tab
        For Each OneTabPage As TabPage In Ctrl_Tab.TabPages
            Lst_TabPage.Add(OneTabPage)
            Lst_Visible.Add(True)
        Next
    End Sub

    ''' <summary>
    ''' タブページの表示・非表示を設定する(RefreshTabPageVisible で反映)
    ''' </summary>
    ''' <param name="IntVal_Index">タブコントロールの現在のタブページ番号</param>
    Public Sub SetTabPageVisible(ByVal IntVal_Index As Integer, ByVal BlnVal_Visible As Boolean)
        ' The index counts only the pages shown now and is mapped back through IndexOf. For
        ' example, with A, B, C and B hidden, index 1 is C, list entry 2. Hidden pages cannot be
        ' addressed.
        If IntVal_Index < 0 OrElse IntVal_Index >= Ctrl_Tab.TabPages.Count Then Exit Sub
        Dim IntListNo As Integer = Lst_TabPage.IndexOf(Ctrl_Tab.TabPages(IntVal_Index))
        If IntListNo < 0 Then Exit Sub
        Lst_Visible(IntListNo) = BlnVal_Visible
    End Sub

    ''' <summary>
    ''' 全てのタブページの表示・非表示を反映する
    ''' </summary>
    Public Sub RefreshTabPageVisible()
        Ctrl_Tab.SuspendLayout()
        ' Clear only detaches the pages. The list keeps them, and the loop re-adds the visible
        ' ones in the original order.
        Ctrl_Tab.TabPages.Clear()
        For I As Integer = 0 To Lst_TabPage.Count - 1
            If Lst_Visible(I) Then Ctrl_Tab.TabPages.Add(Lst_TabPage(I))
        Next
        Ctrl_Tab.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Drops references without disposing the pages. No other method may be called afterwards,
    ''' because Ctrl_Tab is Nothing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Lst_TabPage.Clear()
        Lst_Visible.Clear()
        Ctrl_Tab = Nothing
    End Sub

End Class
