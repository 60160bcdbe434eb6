Public Class MainWindowTests
    Public Sub New()
        FreshInstall()
    End Sub

    Private Shared Function Names(ByVal nodes As TreeNodeCollection) As IEnumerable(Of String)
        Return nodes.Cast(Of TreeNode).Select(Function(n) n.Text)
    End Function

    Private Shared Function AllChecked(ByVal nodes As TreeNodeCollection, ByVal state As Boolean) As Boolean
        Return nodes.Cast(Of TreeNode).All(Function(n) n.Checked = state AndAlso AllChecked(n.Nodes, state))
    End Function

    <Fact>
    Public Sub StartFillsBothTreesFromTheDatabaseInTrialMode()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       Assert.Equal({"Illinois", "Texas"}, Names(main.trvlocation.Nodes))
                       Assert.Equal({"Springfield", "Chicago", "Peoria"}, Names(main.trvlocation.Nodes(0).Nodes))
                       Assert.Equal("IL", main.trvlocation.Nodes(0).Name)
                       Assert.Equal({"Food", "Home Services", "Health"}, Names(main.trvcategories.Nodes))
                       Assert.Equal({"Pizza", "Bakeries"}, Names(main.trvcategories.Nodes(0).Nodes))
                       Assert.True(main.btnActivate.Visible)
                       Assert.True(main.ActivteToolStripMenuItem.Available)
                   End Sub)
    End Sub

    <Fact>
    Public Sub SelectAndUnselectAllForCategoriesAndLocations()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.btnselectcategoriesall.PerformClick()
                       Assert.True(AllChecked(main.trvcategories.Nodes, True))
                       Assert.True(AllChecked(main.trvlocation.Nodes, False))
                       main.btnselectalllocation.PerformClick()
                       Assert.True(AllChecked(main.trvlocation.Nodes, True))
                       main.btnunselectcategoriesall.PerformClick()
                       Assert.True(AllChecked(main.trvcategories.Nodes, False))
                       main.btnunselectalllocations.PerformClick()
                       Assert.True(AllChecked(main.trvlocation.Nodes, False))
                   End Sub)
    End Sub

    <Fact>
    Public Sub CheckingAParentChecksItsChildrenAndUncheckingClearsThem()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.trvcategories.Nodes(1).Checked = True
                       main.trvlocation.Nodes(1).Checked = True
                       Assert.True(AllChecked(main.trvcategories.Nodes(1).Nodes, True))
                       Assert.True(AllChecked(main.trvcategories.Nodes(0).Nodes, False))
                       Assert.True(AllChecked(main.trvlocation.Nodes(1).Nodes, True))
                       main.trvlocation.Nodes(1).Checked = False
                       Assert.True(AllChecked(main.trvlocation.Nodes(1).Nodes, False))
                   End Sub)
    End Sub

    <Fact>
    Public Sub FileExitClosesTheMainWindow()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.ExitToolStripMenuItem.PerformClick()
                       Assert.True(main.IsDisposed)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ExitButtonEndsTheProgram()
        Dim child As Process = Process.Start(New ProcessStartInfo("mono", """" & GetType(Program).Assembly.Location & """ --press-exit") With {.UseShellExecute = False})
        Assert.True(child.WaitForExit(60000))
        Assert.Equal(1, child.ExitCode)
    End Sub
End Class
