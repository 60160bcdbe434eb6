''' <summary>
''' Checks the Search screen against three leads stored before each test. It is opened through the
''' main window's Search button, and Find types the keyword and location, sets the address filter,
''' presses Search and reads the Name column back from the grid. The tests cover how keywords,
''' cities and zips match, the message for empty boxes, CSV export of the last search and the label
''' report built from it, with DialogWatcher closing message boxes, keeping their texts and
''' answering the save dialog.
''' </summary>
Public Class SearchTests
    Public Sub New()
        FreshInstall()
        ' The window is only used for insert1 and is never shown.
        Dim main As New FrmMain()
        main.insert1("(217) 555-0101", "N/A", "Tony's Pizza", "", "", "101 Adams St", "Springfield", "IL", "62701", "http://tony.example", "Pizza", "Springfield", "IL")
        ' The comma in the name, the N/A street and the N/A website are what the CSV,
        ' address-filter and label tests rely on.
        main.insert1("(217) 555-0102", "N/A", "Smith, Jones & Co", "", "", "N/A", "Springfield", "IL", "62702", "N/A", "Pizza Shop", "Springfield", "IL")
        main.insert1("(312) 555-0302", "N/A", "Loop Dental", "", "", "55 W Monroe St", "Chicago", "IL", "60603", "http://loop.example", "Dentists", "Chicago", "IL")
    End Sub

    ''' <summary>The Search & Print screen as the main window's button opens it.</summary>
    Private Shared Function OpenSearch() As Search
        OpenMainWindow().btnSearch.PerformClick()
        ' Single also checks that the button opened exactly one Search screen.
        Return Application.OpenForms.OfType(Of Search)().Single()
    End Function

    ''' <summary>Types into the two boxes, sets the address filter and presses Search; the names in the grid.</summary>
    Private Shared Function Find(ByVal search As Search, ByVal keywords As String, ByVal location As String, Optional ByVal addressOnly As Boolean = False) As String()
        search.txtCategory.Text = keywords
        search.txtLocation.Text = location
        ' Always set, so a filter from an earlier call does not carry over.
        search.chkaddress.Checked = addressOnly
        search.BtnSearch.PerformClick()
        Return search.dgGridMain.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").Value)).ToArray()
    End Function

    <Fact>
    Public Sub SearchFindsStoredLeadsByKeywordLocationOrZip()
        OnUiThread(Sub()
                       Dim search As Search = OpenSearch()
                       Assert.Equal({"Tony's Pizza", "Smith, Jones & Co"}, Find(search, "pizza", ""))
                       Assert.Equal({"Keyword", "Name", "Address", "City", "Zip", "State", "PhoneNo", "Website"}, search.dgGridMain.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name))
                       ' The keyword box is emptied once the search has run.
                       Assert.Equal("", search.txtCategory.Text)
                       Assert.Equal({"Loop Dental"}, Find(search, "", "chicago"))
                       Assert.Equal({"Smith, Jones & Co"}, Find(search, "", "62702"))
                       Assert.Equal({"Tony's Pizza", "Smith, Jones & Co"}, Find(search, "Pizza", "Springfield"))
                   End Sub)
    End Sub

    <Fact>
    Public Sub SearchRulesWildcardsWholeZipPartialCityAndAddressFilter()
        OnUiThread(Sub()
                       Dim search As Search = OpenSearch()
                       ' The typed words must appear in that order, so pizza shop finds only the
                       ' Pizza Shop lead and shop pizza finds nothing.
                       Assert.Equal({"Smith, Jones & Co"}, Find(search, "pizza shop", ""))
                       Assert.Empty(Find(search, "shop pizza", ""))
                       ' A zip must match whole, while a city may match in part.
                       Assert.Empty(Find(search, "", "6270"))
                       Assert.Equal({"Loop Dental"}, Find(search, "", "hicag"))
                       ' Keyword and location must both match.
                       Assert.Empty(Find(search, "Dentists", "Springfield"))
                       ' The address filter drops the lead whose street is N/A.
                       Assert.Equal({"Tony's Pizza"}, Find(search, "pizza", "", True))
                   End Sub)
    End Sub

    <Fact>
    Public Sub SearchWithBothBoxesEmptyAsksForInputAndRunsNoQuery()
        OnUiThread(Sub()
                       Dim search As Search = OpenSearch()
                       Find(search, "dentists", "")
                       Using watcher As New DialogWatcher()
                           ' Empty boxes show the message and leave the grid from the last search
                           ' in place.
                           Assert.Equal({"Loop Dental"}, Find(search, "", ""))
                           ' Boxes holding only spaces count as empty.
                           Assert.Equal({"Loop Dental"}, Find(search, "  ", " "))
                           Assert.Equal({"Please enter Keyword or Location/Zip for search.", "Please enter Keyword or Location/Zip for search."}, watcher.Messages)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub ExportAsksForAFileOnceAndWritesTheLastSearch()
        Dim file As String = IO.Path.Combine(Folder, "leads.csv")
        ' Removed so the contents checked below come only from this run.
        IO.File.Delete(file)
        OnUiThread(Sub()
                       Dim search As Search = OpenSearch()
                       Dim asked As Integer = 0
                       Using watcher As New DialogWatcher(Sub(form)
                                                              ' The save dialog: the file name typed in, then Save.
                                                              Dim dialog As Object = Member(form, "owner")
                                                              CType(Member(dialog, "fileNameComboBox"), ComboBox).Text = file
                                                              CType(Member(dialog, "openSaveButton"), Button).PerformClick()
                                                              asked += 1
                                                          End Sub)
                           ' Before any search this gives a message and no save dialog.
                           search.btnExportToCSV.PerformClick() ' before any search
                           Find(search, "pizza", "")
                           search.btnExportToCSV.PerformClick()
                           ' Columns run keyword, name, address, city, zip, state, phone, website;
                           ' the comma inside the name is dropped, and each row ends with CRLF.
                           Assert.Equal("Pizza,Tony's Pizza,101 Adams St,Springfield,62701,IL,(217) 555-0101,http://tony.example" & vbCrLf &
                                        "Pizza Shop,Smith Jones & Co,N/A,Springfield,62702,IL,(217) 555-0102,N/A" & vbCrLf, IO.File.ReadAllText(file))
                           Find(search, "dentists", "")
                           ' The second export writes to the file chosen the first time without
                           ' asking again, and replaces its contents with the new search.
                           search.btnExportToCSV.PerformClick()
                           Assert.Equal("Dentists,Loop Dental,55 W Monroe St,Chicago,60603,IL,(312) 555-0302,http://loop.example" & vbCrLf, IO.File.ReadAllText(file))
                           Assert.Equal({"Please Search the results for export the data in the CSV file.", "File export Successfully!!", "File export Successfully!!"}, watcher.Messages)
                       End Using
                       Assert.Equal(1, asked)
                   End Sub)
    End Sub

    <Fact>
    Public Sub PrintLabelsShowsALabelForEachRowOfTheLastSearch()
        OnUiThread(Sub()
                       Dim search As Search = OpenSearch()
                       Find(search, "pizza", "")
                       search.PrintLabels.PerformClick()
                       Dim viewer = Application.OpenForms.OfType(Of ShowLabel)().Single().CrystalViewLabel
                       Assert.IsType(Of crLbl2)(viewer.ReportSource)
                       ' Each label lists name, street, city and state, zip, phone and website,
                       ' and the N/A street and website of the second lead are left out; carriage
                       ' returns are removed so only the line breaks are compared.
                       Assert.Equal({"Tony's Pizza" & vbLf & "101 Adams St" & vbLf & "Springfield, IL" & vbLf & "62701" & vbLf & "(217) 555-0101" & vbLf & "http://tony.example",
                                     "Smith, Jones & Co" & vbLf & "Springfield, IL" & vbLf & "62702" & vbLf & "(217) 555-0102"}, viewer.LabelTexts().Select(Function(t) t.Replace(vbCr, "")))
                   End Sub)
    End Sub

    <Fact>
    Public Sub ExitClosesTheSearchScreen()
        OnUiThread(Sub()
                       Dim search As Search = OpenSearch()
                       search.BtnExit.PerformClick()
                       Assert.True(search.IsDisposed)
                   End Sub)
    End Sub
End Class
