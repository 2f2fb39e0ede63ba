' TEMPORARY (branch p010b): stands in for the master forms of parts that do not build yet, so that
' UriageDeIn builds and starts before them: 009 SFrm_Tanka and 015 SFrm_GoodsMain. It holds only the members SFrm_UriageMain sets before ShowDialog and opens an
' empty window. Delete this file when the ProjectReferences to 009 and 015 are restored in
' UriageDeIn.vbproj (the real forms then take these names).

Public Class SFrm_Tanka
    Inherits System.Windows.Forms.Form
    Public Property CallDenpyouIn As Boolean
End Class

Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form
    Public Property CallDenpyouIn As Boolean
End Class
