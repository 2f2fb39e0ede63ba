' TEMPORARY (branch p010b): stands in for the master form of the part that does not build yet, so that
' UriageDeIn builds and starts before it: 009 SFrm_Tanka. It holds only the members SFrm_UriageMain sets before ShowDialog and opens an
' empty window. Delete this file when the ProjectReference to 009 is restored in
' UriageDeIn.vbproj (the real form then takes this name).

Public Class SFrm_Tanka
    Inherits System.Windows.Forms.Form
    Public Property CallDenpyouIn As Boolean
End Class
