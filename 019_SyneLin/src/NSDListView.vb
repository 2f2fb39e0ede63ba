''' <summary>
''' CYRIBEXListView under the name the forms place (SyneLin.NSDListView).
''' </summary>
Public Class NSDListView
    Inherits CYRIBEXListView

    ''' <summary>
    ''' The item comparer under this name; its ComparerMode is the one SetCompareMode takes.
    ''' </summary>
    Public Class NSDListViewItemComparer
        Inherits CYRIBEXListViewItemComparer
    End Class

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal StrVal_SerialNo As String)
        MyBase.New(StrVal_SerialNo)
    End Sub
End Class
