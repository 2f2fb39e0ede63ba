Imports Xunit

Public Class SyneLinTests
    <Fact>
    Public Sub GroupBoxPaintsOnAForm()
        Using frm As New Form, grp As New SyneLin.CYRIBEXGroupBox
            frm.Controls.Add(grp)
            frm.Show()
            grp.Refresh()
            Assert.True(grp.IsHandleCreated)
        End Using
    End Sub
End Class
