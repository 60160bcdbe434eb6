Public Class ExtractionTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each Fact, so these two calls run again before
    ''' every test.
    ''' </summary>
    Public Sub New()
        FreshInstall()
        UseDirectoryStandIn()
    End Sub

    ''' <summary>Presses Start as a user in trial mode does: Continue trial in the dialog, message boxes answered.</summary>
    Private Shared Function PressStart(ByVal main As FrmMain, Optional ByVal whileRunning As Action = Nothing) As List(Of String)
        ' The watcher stays active until the whole click has returned, so every Dialog1 shown
        ' during the run gets Button2, and Messages is read only after the run.
        Using watcher As New DialogWatcher(Sub(form) CType(form, Dialog1).Button2.PerformClick())
            ' A Windows Forms timer ticks only while the UI thread pumps messages, so whileRunning
            ' runs only if the Start click lets messages through during the run. The timer is
            ' started only when a callback is given.
            Using timer As New Timer With {.Interval = 20}
                If whileRunning IsNot Nothing Then
                    AddHandler timer.Tick, Sub() whileRunning()
                    timer.Start()
                End If
                main.BtnStart.PerformClick()
            End Using
            Return watcher.Messages
        End Using
    End Function

    Private Shared Function Stored() As DataTable
        ' Ordering by rowid returns rows in insertion order, which the tests rely on when they
        ' index Rows(0), Rows(1). The column order fixes the order of ItemArray in the asserts
        ' below.
        Return Query("select BName, Street, PhNo, Websites, City, Zip, Category, Location, State from MainScrapping order by rowid")
    End Function

    <Fact>
    Public Sub StartWithAKeywordSearchesItInEveryStoredLocation()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.txtkeywords.Text = "Dentists"
                       ' An empty list means the run showed no message box.
                       Assert.Empty(PressStart(main))
                       Dim rows As DataTable = Stored()
                       Assert.Equal(2, rows.Rows.Count)
                       ' One listing's two phone numbers are stored joined by a comma.
                       Assert.Equal({"Loop Dental Care", "55 W Monroe St", "(312) 555-0302,(312) 555-0303", "http://www.loopdental.example", "Chicago", "60603", "Dentists", "Chicago", "IL"}, rows.Rows(0).ItemArray)
                       ' A listing without a web site is stored as N/A.
                       Assert.Equal({"Uptown Dental", "2500 McKinney Ave", "(214) 555-0602", "N/A", "Dallas", "75201", "Dentists", "Dallas", "TX"}, rows.Rows(1).ItemArray)
                       ' Every counter reads 2 except lblwebsite, which reads 1: only one of the
                       ' two stored rows has a web site.
                       Assert.Equal({"2", "2", "2", "2", "1"}, {main.lblsearching.Text, main.lblsearched.Text, main.lblname.Text, main.lblphoneno.Text, main.lblwebsite.Text})
                       Assert.Equal("All data collected", main.rtburl.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub StartWithoutKeywordSearchesCheckedSubcategoriesInCheckedCities()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.trvcategories.Nodes(0).Checked = True ' Food: Pizza, Bakeries
                       main.trvlocation.Nodes(1).Checked = True ' Texas: Austin, Dallas, Waco
                       Assert.Empty(PressStart(main))
                       Dim rows As DataTable = Stored()
                       ' The rows come back in rowid order, so the cities were searched in the
                       ' order the node lists them: Austin, Dallas, Waco.
                       Assert.Equal({"Austin Pizza Garden", "Deep Ellum Pizza", "Waco Pizza Barn"}, rows.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("BName"))))
                       Assert.Equal({"Pizza", "Austin", "TX"}, {CStr(rows.Rows(0)("Category")), CStr(rows.Rows(0)("Location")), CStr(rows.Rows(0)("State"))})
                   End Sub)
    End Sub

    <Fact>
    Public Sub ACityCheckedWithoutItsStateIsSearchedInThatState()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.trvcategories.Nodes(0).Nodes(0).Checked = True ' Pizza
                       main.trvlocation.Nodes(1).Nodes(0).Checked = True ' Austin, Texas left unchecked
                       Assert.Empty(PressStart(main))
                       ' Location and State are filled from the city node and its parent state,
                       ' even though the state node itself is unchecked.
                       Assert.Equal({"Austin Pizza Garden", "Austin", "TX"}, Query("select BName, Location, State from MainScrapping").Rows(0).ItemArray)
                   End Sub)
    End Sub

    <Fact>
    Public Sub AResultCountPastWholePagesReadsTheLastPartPageToo()
        ' 16 results: a page of 15, then a page holding the 16th.
        Dim data As String = IO.Path.Combine(Folder, "sixteen.txt")
        ' Each line has the data file's ten "|" fields. Fax, web site and e-mails are left empty.
        ' The phones run from (312) 555-1001 to (312) 555-1016 (1000 + n for n = 1 to 16).
        IO.File.WriteAllLines(data, Enumerable.Range(1, 16).Select(Function(n) "Bakery " & n & "|Bakeries|" & n & " Clark St|Chicago|IL|60610|(312) 555-" & (1000 + n) & "||||"))
        ' Start(0, data) binds a free port and returns it. Requests that use the default proxy
        ' then reach this server, which knows only the sixteen bakeries.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", DirectoryStandIn.DirectoryServer.Start(0, data))
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.trvcategories.Nodes(0).Nodes(1).Checked = True ' Bakeries
                       main.trvlocation.Nodes(0).Checked = True ' Illinois
                       Assert.Empty(PressStart(main))
                       ' With 15 listings a page, reaching 16 rows means the second page, from
                       ' offset 15, was read as well.
                       Assert.Equal(16, Stored().Rows.Count)
                   End Sub)
    End Sub

    <Fact>
    Public Sub StartWithNothingCheckedAsksForCategoriesThenLocations()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       Dim dialogs As New List(Of String)
                       Using watcher As New DialogWatcher(Sub(form)
                                                              dialogs.Add(form.Name)
                                                              CType(form, Dialog1).Button2.PerformClick()
                                                          End Sub)
                           ' The first Start is refused because no category is checked.
                           main.BtnStart.PerformClick()
                           main.trvcategories.Nodes(2).Checked = True
                           ' Now a category is checked, so the refusal is for the missing
                           ' location.
                           main.BtnStart.PerformClick()
                           Assert.Equal({"Please Select Categories", "Please Select location"}, watcher.Messages)
                       End Using
                       ' Each refused Start still showed Dialog1 once.
                       Assert.Equal({"Dialog1", "Dialog1"}, dialogs)
                       Assert.Equal(0, Stored().Rows.Count)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ALongResultReadsTheNextPageAndTheTrialStopsTheRunAfter21Listings()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.trvcategories.Nodes(0).Nodes(0).Checked = True ' Pizza
                       main.trvlocation.Nodes(0).Checked = True ' Illinois: Springfield has 25 listings, 15 a page; Chicago is never reached
                       ' The trial notice is the only message. The run stops at 21 stored
                       ' listings: the 15 from page one and 6 from page two.
                       Assert.Equal({"This is Trial Version mode."}, PressStart(main))
                       Dim names As List(Of Object) = Stored().Rows.Cast(Of DataRow).Select(Function(r) r("BName")).ToList()
                       Assert.Equal(21, names.Count)
                       Assert.Equal("Vinegar Hill Pizza", names(15)) ' first listing of the second page
                       ' The counter reads one more than the 21 stored rows.
                       Assert.Equal("22", main.lblsearching.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ALeadWhosePhoneOrWebSiteIsStoredIsNotStoredAgain()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.txtkeywords.Text = "Dentists"
                       PressStart(main)
                       ' The second run meets the same two dentists and stores neither again.
                       PressStart(main)
                       Assert.Equal(2, Stored().Rows.Count)
                       ' The counter still reads 2 after the second run.
                       Assert.Equal("2", main.lblsearched.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub WithMoreThan60StoredRowsTheTrialHasExpiredAndNothingIsRead()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       ' Sixty-one rows, each with a phone and a web site made distinct by i. This
                       ' puts the table one row past 60.
                       For i As Integer = 1 To 61
                           main.insert1("555-" & i, "N/A", "Lead " & i, "", "", "1 Main St", "Austin", "TX", "78701", "http://lead" & i & ".example", "Pizza", "Austin", "TX")
                       Next
                       main.txtkeywords.Text = "Dentists"
                       Assert.Equal({"Your Trial period has expired, Please purchase the full version!"}, PressStart(main))
                       ' After expiry nothing is searched: the counter stays 0 and the 61 rows are
                       ' left unchanged.
                       Assert.Equal("0", main.lblsearching.Text)
                       Assert.Equal(61, Stored().Rows.Count)
                   End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsARunningExtraction()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.trvcategories.Nodes(0).Nodes(0).Checked = True
                       main.trvlocation.Nodes(0).Checked = True
                       ' Stop is pressed from the timer once lblsearching reaches 3, so it arrives
                       ' in the middle of the run. CInt needs the label to hold a number at every
                       ' tick.
                       Dim messages As List(Of String) = PressStart(main, Sub() If CInt(main.lblsearching.Text) >= 3 Then main.BtnStop.PerformClick())
                       Assert.Empty(messages)
                       Assert.Equal("Process Stoped!!", main.rtburl.Text)
                       ' The range allows for timing. There are at least 2 rows, and fewer than
                       ' the 21 that a full trial run stores.
                       Assert.InRange(Stored().Rows.Count, 2, 20)
                   End Sub)
    End Sub

    <Fact>
    Public Sub StoredLeadsShowInTheSearchAndPrintScreen()
        OnUiThread(Sub()
                       Dim main As FrmMain = OpenMainWindow()
                       main.txtkeywords.Text = "Dentists"
                       PressStart(main)
                       main.btnSearch.PerformClick()
                       ' The form opened by btnSearch is found among the open forms. Single fails
                       ' unless exactly one Search is open.
                       Dim search As Search = Application.OpenForms.OfType(Of Search)().Single()
                       ' The lowercase text still finds the rows stored under Dentists.
                       search.txtCategory.Text = "dentists"
                       search.BtnSearch.PerformClick()
                       Assert.Equal({"Loop Dental Care", "Uptown Dental"}, search.dgGridMain.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").Value)))
                   End Sub)
    End Sub
End Class
