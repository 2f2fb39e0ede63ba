Option Explicit On

'------------------------------------------------------------------------------
'   ArrayList の並べ替えと検索
'   Item_StringSort / Item_Int32Sort(キーとデータの組)を要素とする ArrayList を
'   シェルソートで昇順に並べ、並べたリストをキーで二分検索する
'------------------------------------------------------------------------------
Public Class NSDSort

    ''' <summary>文字列キーとデータの組</summary>
    Public Class Item_StringSort
        ''' <summary>
        ''' Compared with String.CompareOrdinal both when sorting and when searching.
        ''' </summary>
        Public No As String = Nothing       'キー
        Public Data As Object = Nothing     'データ

        Public Sub New(ByVal StrVal_No As String, ByVal ObjVal_Data As Object)
            No = StrVal_No
            Data = ObjVal_Data
        End Sub

        Public Overrides Function ToString() As String
            Return No
        End Function
    End Class

    ''' <summary>Integer キーとデータの組</summary>
    Public Class Item_Int32Sort
        Public No As Integer = 0            'キー
        Public Data As Object = Nothing     'データ

        Public Sub New(ByVal IntVal_No As Integer, ByVal ObjVal_Data As Object)
            No = IntVal_No
            Data = ObjVal_Data
        End Sub

        Public Overrides Function ToString() As String
            Return No.ToString
        End Function
    End Class

    ''' <summary>List の要素をキーの昇順に並べる</summary>
    Public Class NSDArrayListDataSort
        Implements IDisposable

        Public List As ArrayList = Nothing

        ''' <summary>Item_StringSort のリストを No(文字コード順)で並べる</summary>
        Public Sub ShellSort_ItemStringSort()
            ' CompareOrdinal compares UTF-16 code units, so "B" sorts before "a".
            ' Search_ItemString uses the same comparison, which is what lets it find keys in a
            ' list sorted here.
            ShellSort(Function(x As Object, y As Object) String.CompareOrdinal(CType(x, Item_StringSort).No, CType(y, Item_StringSort).No))
        End Sub

        ''' <summary>Item_Int32Sort のリストを No で並べる</summary>
        Public Sub ShellSort_ItemInt32Sort()
            ' Plain Integer comparison: -5 sorts before 3.
            ShellSort(Function(x As Object, y As Object) CType(x, Item_Int32Sort).No.CompareTo(CType(y, Item_Int32Sort).No))
        End Sub

        ''' <summary>
        ''' Shell sort in place on List. It is not stable, so items with equal keys may change their
        ''' relative order. Every element must be the type the comparer casts to; otherwise
        ''' InvalidCastException propagates to the caller. An empty or one-item list is left
        ''' unchanged.
        ''' </summary>
        Private Sub ShellSort(ByVal Fnc_Compare As Func(Of Object, Object, Integer))
            If List Is Nothing Then Exit Sub
            Dim IntLocal_Count As Integer = List.Count
            Dim IntLocal_Gap As Integer = 1
            ' Gaps follow 1, 4, 13, 40 and grow while below a third of the count. For 100 items
            ' the loop stops at 40, because 40 is not below 33.
            Do While IntLocal_Gap < IntLocal_Count \ 3
                IntLocal_Gap = IntLocal_Gap * 3 + 1
            Loop
            Do While IntLocal_Gap > 0
                For I As Integer = IntLocal_Gap To IntLocal_Count - 1
                    Dim ObjLocal_Item As Object = List(I)
                    Dim J As Integer = I
                    ' Insertion step over elements one gap apart. Larger items shift right by one
                    ' gap until the held item's slot is found.
                    Do While J >= IntLocal_Gap AndAlso Fnc_Compare(List(J - IntLocal_Gap), ObjLocal_Item) > 0
                        List(J) = List(J - IntLocal_Gap)
                        J -= IntLocal_Gap
                    Loop
                    List(J) = ObjLocal_Item
                Next
                ' Integer division walks the gaps back down: 40, 13, 4, 1, then 0 ends the loop.
                ' The last pass, with gap 1, is a plain insertion sort, and that pass guarantees
                ' the full order.
                IntLocal_Gap \= 3
            Loop
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            List = Nothing
        End Sub
    End Class

    ''' <summary>並べた List をキーで二分検索する</summary>
    Public Class NSDArrayListDataSearch
        Implements IDisposable

        Public List As ArrayList = Nothing

        ''' <summary>No が一致する Item_StringSort の位置(見つからなければ -1)</summary>
        Public Function Search_ItemString(ByVal StrVal_No As String) As Integer
            ' List must already be sorted by ShellSort_ItemStringSort. On an unsorted list the
            ' halving can step past a key that is present.
            If List Is Nothing Then Return -1
            Dim IntLocal_Low As Integer = 0
            Dim IntLocal_High As Integer = List.Count - 1
            Do While IntLocal_Low <= IntLocal_High
                ' Low and High stay within 0 to Count-1, so the midpoint is always a valid index.
                Dim IntLocal_Mid As Integer = (IntLocal_Low + IntLocal_High) \ 2
                Dim IntLocal_Cmp As Integer = String.CompareOrdinal(CType(List(IntLocal_Mid), Item_StringSort).No, StrVal_No)
                ' When keys repeat, any matching position may be returned, not necessarily the
                ' first.
                If IntLocal_Cmp = 0 Then Return IntLocal_Mid
                If IntLocal_Cmp < 0 Then
                    IntLocal_Low = IntLocal_Mid + 1
                Else
                    IntLocal_High = IntLocal_Mid - 1
                End If
            Loop
            ' Reached when the range becomes empty, including when the list is empty.
            Return -1
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            List = Nothing
        End Sub
    End Class

End Class
