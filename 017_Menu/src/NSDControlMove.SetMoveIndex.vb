Option Explicit On
Option Infer Off

Partial Public Class NSDControlMove

    Partial Public Class NSD_C_MoveInfo

        ''' <summary>
        ''' 登録済みコントロールの移動順を指定する(015 商品台帳・009 単価の入力画面が使う)
        ''' IntVal_MoveIndex(k) に k 番目に移動するコントロールの IndexNo を並べる。
        ''' 並びに無いコントロールはその後ろに、登録した順で残る。SetSkipList の前に呼ぶ
        ''' </summary>
        Public Sub SetMoveIndex(ByVal IntVal_MoveIndex() As Integer)
            Try
                ' Nothing is reordered when the entries, the control list or the order array is
                ' Nothing, and the method returns quietly.
                If Me.Cls_EntryItems Is Nothing OrElse Me.Cls_CtrlList Is Nothing OrElse IntVal_MoveIndex Is Nothing Then Exit Try

                ' Matched items are moved out of this copy one by one, so an IndexNo that is
                ' repeated or not registered finds nothing and is skipped.
                Dim LstLoc_Rest As New List(Of NSD_CM_ItemInfo)(Me.Cls_EntryItems)
                Dim LstLoc_Items As New List(Of NSD_CM_ItemInfo)

                For Each IntLoc_IndexNo As Integer In IntVal_MoveIndex
                    For i As Integer = 0 To LstLoc_Rest.Count - 1
                        If LstLoc_Rest(i).IndexNo = IntLoc_IndexNo Then
                            LstLoc_Items.Add(LstLoc_Rest(i))
                            LstLoc_Rest.RemoveAt(i)
                            ' RemoveAt shrinks the list while the loop bound stays fixed, so
                            ' leaving here keeps the loop from reading past the end.
                            Exit For
                        End If
                    Next
                Next
                ' Registered IndexNo 0,1,2,3 with IntVal_MoveIndex {2,0,2} give 2,0,1,3, because
                ' the second 2 finds nothing left.
                LstLoc_Items.AddRange(LstLoc_Rest)
                Me.Cls_EntryItems = LstLoc_Items.ToArray

                ' Cls_CtrlList は Cls_EntryItems と同じ並び
                Me.Cls_CtrlList.Clear()
                For Each ClsLoc_Item As NSD_CM_ItemInfo In Me.Cls_EntryItems
                    Me.Cls_CtrlList.Add(ClsLoc_Item.Ctrl)
                Next

            Catch ex As Exception
            End Try
        End Sub

    End Class

End Class
