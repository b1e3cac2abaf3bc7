''' <summary>
''' Checks the main window as it first opens: its title, 12 hint images, 3 menu items, and the movie
''' window shown 54 pixels below its top.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainFormComesUpWithMenuAndHints()
        Dim frm = LdGamer.My.MyProject.Forms.frmLD
        frm.Show()
        Application.DoEvents()
        Assert.Equal("LdGamer 0.31", frm.Text)
        Assert.Equal(12, frm.imlHNT.Images.Count)
        Assert.Equal(3, frm.mstMNU.Items.Count)
        Assert.True(LdGamer.My.MyProject.Forms.frmMV.Visible)
        Assert.Equal(frm.Top + 54, LdGamer.My.MyProject.Forms.frmMV.Top)
    End Sub
End Class
