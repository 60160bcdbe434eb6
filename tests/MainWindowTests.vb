''' <summary>
''' Drives the main window as a user would, on the thread that OnUiThread gives and with the
''' database rebuilt before each test: the trees filled from the database, select-all and
''' parent-to-child checking, closing from the File menu, and the addresses that Dialog1, the menus
''' and other controls hand to the desktop opener. The Exit button ends the whole process, so its
''' test starts the test program again in a child process with --press-exit and reads the exit code.
''' </summary>
Public Class MainWindowTests
    Public Sub New()
        FreshInstall()
    End Sub

    Private Shared Function Names(ByVal nodes As TreeNodeCollection) As IEnumerable(Of String)
        Return nodes.Cast(Of TreeNode).Select(Function(n) n.Text)
    End Function

    ''' <summary>
    ''' True only when every node at every depth has the given state; an empty collection counts as
    ''' True, so the leaves end the recursion.
    ''' </summary>
    Private Shared Function AllChecked(ByVal nodes As TreeNodeCollection, ByVal state As Boolean) As Boolean
        Return nodes.Cast(Of TreeNode).All(Function(n) n.Checked = state AndAlso AllChecked(n.Nodes, state))
    End Function

    <Fact>
    Public Sub StartFillsBothTreesFromTheDatabaseInTrialMode()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       Assert.Equal({"Illinois", "Texas"}, Names(main.trvlocation.Nodes))
                       Assert.Equal({"Springfield", "Chicago", "Peoria"}, Names(main.trvlocation.Nodes(0).Nodes))
                       ' The node's Name holds the state code while its Text shows the full name.
                       Assert.Equal("IL", main.trvlocation.Nodes(0).Name)
                       Assert.Equal({"Food", "Home Services", "Health"}, Names(main.trvcategories.Nodes))
                       Assert.Equal({"Pizza", "Bakeries"}, Names(main.trvcategories.Nodes(0).Nodes))
                       Assert.True(main.btnActivate.Visible)
                       ' FreshInstall leaves the registration key empty, so the window opens in
                       ' trial mode with the activate controls on offer.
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
                       ' Setting Checked raises the tree's check event, and the handling of that
                       ' event carries the state down to the children.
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
        ' The framework's Process, late bound: the program's own Process stand-in is visible here too.
        Dim child As Object = GetType(ProcessStartInfo).Assembly.GetType("System.Diagnostics.Process").GetMethod("Start", {GetType(ProcessStartInfo)}).Invoke(Nothing, {New ProcessStartInfo("mono", """" & GetType(Program).Assembly.Location & """ --press-exit") With {.UseShellExecute = False}})
        ' Late bound on Object; waits up to 60 seconds, and False means the child never ended.
        Assert.True(child.WaitForExit(60000))
        ' Main returns 0 after pressing the button, so an exit code of 1 shows the button ended
        ' the process before Main could return.
        Assert.Equal(1, child.ExitCode)
    End Sub

    <Fact>
    Public Sub WebAndMailAddressesGoToTheDesktopOpenerAndTheProgramStaysOpen()
        Dim opened As String = IO.Path.Combine(Folder, "opened.txt")
        ' Lines left by an earlier run would spoil the count below.
        IO.File.Delete(opened)
        IO.File.WriteAllText(IO.Path.Combine(Folder, "browser.sh"), "echo ""$1"" >> """ & opened & """" & vbLf)
        ' The test relies on the desktop opener running the command in BROWSER, so each address it
        ' receives becomes one line of opened.txt.
        Environment.SetEnvironmentVariable("BROWSER", "sh " & IO.Path.Combine(Folder, "browser.sh"))
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       Using New DialogWatcher(Sub(form)
                                                   ' In the modal dialog Button1 only opens the address
                                                   ' and leaves the dialog up; Button2 then closes it
                                                   ' so ShowDialog returns.
                                                   CType(form, Dialog1).Button1.PerformClick()
                                                   Assert.True(form.Visible)
                                                   CType(form, Dialog1).Button2.PerformClick()
                                               End Sub)
                           main.btnActivate.PerformClick()
                       End Using
                       main.ActivteToolStripMenuItem.PerformClick()
                       Dim dialog As Dialog1 = Application.OpenForms.OfType(Of Dialog1)().Single()
                       dialog.Button1.PerformClick()
                       Assert.True(dialog.Visible)
                       main.SupportToolStripMenuItem.PerformClick()
                       main.AboutToolStripMenuItem.PerformClick()
                       ' PerformClick does nothing for Other Tools, which the designer hides, and a text box has none.
                       Dim onClick As Reflection.MethodInfo = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                       ' OnClick raises Click directly, whether or not the control is visible.
                       onClick.Invoke(main.btnOtherTools, {EventArgs.Empty})
                       onClick.Invoke(main.txtSupport, {EventArgs.Empty})
                       Assert.True(main.Visible)
                   End Sub)
        Dim waited As Integer = 0
        ' The opener runs apart from this process, so the file is polled every 100 ms for up to 30
        ' seconds until six lines arrive.
        While (Not IO.File.Exists(opened) OrElse IO.File.ReadAllLines(opened).Length < 6) AndAlso waited < 30000
            Threading.Thread.Sleep(100)
            waited += 100
        End While
        ' Sorted ordinally because the opener calls may finish in any order; the six lines come
        ' from the two Button1 presses and the four menu and control clicks.
        Assert.Equal({"Mailto:support@vendorsite.example", "http://www.ValvaVik.com", "http://www.ValvaVik.com", "http://www.vendorsite.example", "http://www.vendorsite.example", "http://www.vendorsite.example/"}, IO.File.ReadAllLines(opened).OrderBy(Function(line) line, StringComparer.Ordinal))
    End Sub
End Class
