''' <summary>
''' CYRIBEXDataGridView under the name the forms place (SyneLin.NSDDataGridView).
''' </summary>
Public Class NSDDataGridView
    Inherits CYRIBEXDataGridView

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal StrVal_SerialNo As String)
        MyBase.New(StrVal_SerialNo)
    End Sub
End Class
