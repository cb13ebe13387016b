Public Class StartTests
    <Fact>
    Public Sub StartListsLayoutCategories()
        If RanInProgramFolder(Me) Then Return
        Dim main = Global.FlyerCreator.My.MyProject.Forms.frmMain
        main.Show()
        Application.DoEvents()
        Assert.Contains("Business", main.lstLayoutCategory.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        Assert.Equal(3, main.lvLayouts.Items.Count)
    End Sub
End Class
