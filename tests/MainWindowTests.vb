Public Class MainWindowTests
    Public Sub New()
        FreshInstall()
    End Sub

    <Fact>
    Public Sub StartFillsBothTreesFromTheDatabaseInTrialMode()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       Dim locations As TreeView = main.trvlocation
                       Dim categories As TreeView = main.trvcategories
                       Assert.Equal({"Illinois", "Texas"}, locations.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                       Assert.Equal({"Springfield", "Chicago", "Peoria"}, locations.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                       Assert.Equal("IL", locations.Nodes(0).Name)
                       Assert.Equal({"Food", "Home Services", "Health"}, categories.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                       Assert.Equal({"Pizza", "Bakeries"}, categories.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                       Assert.True(main.btnActivate.Visible)
                       Assert.True(main.ActivteToolStripMenuItem.Available)
                   End Sub)
    End Sub
End Class
