''' <summary>The rules that extraction rests on: cleaning, cutting and splitting the directory's pages.</summary>
Public Class ParsingTests
    Public Sub New()
        ' Each test gets a rebuilt database, which superpagesDetailInfo and insert1 write into.
        FreshInstall()
    End Sub

    <Fact>
    Public Sub ReplaceStrStripsTagsDecodesEntitiesAndMarksEmptyAsNA()
        Dim main As New FrmMain()
        ' Tags are removed, entities decoded, the accented é reduced to a plain e, and the
        ' surrounding spaces and line break trimmed.
        Assert.Equal("Tom & Jerry's Cafe", main.replaceStr("  <b>Tom &amp; Jerry&#039;s</b> Caf&eacute;" & vbCrLf))
        ' A tab followed by spaces collapses to one space.
        Assert.Equal("a b", main.replaceStr("a" & vbTab & "    b"))
        Assert.Equal("Main", main.replaceStr("-Main-"))
        ' Empty input becomes N/A, yet input that only empties once its tag is stripped stays
        ' empty, so the N/A check comes before the stripping.
        Assert.Equal("N/A", main.replaceStr(""))
        Assert.Equal("", main.replaceStr("<br>"))
    End Sub

    <Fact>
    Public Sub ReplaceTagTurnsHyphensIntoSpaces()
        ' Hyphens inside the text become spaces, while the tag, the entity and the outer spaces
        ' are handled as in replaceStr.
        Assert.Equal("555 1234 A&B", New FrmMain().replaceTag(" <i>555-1234 A&amp;B</i> "))
    End Sub

    <Fact>
    Public Sub GetSubStringCutsBetweenMarkersIgnoringCase()
        Dim main As New FrmMain()
        Assert.Equal("x", main.getSubString("<B>x</b>", "<b>", "</B>"))
        Assert.Equal("", main.getSubString("<i>x</i>", "<b>", "</b>"))
        ' A missing start or end marker gives an empty string rather than the rest of the text.
        Assert.Equal("", main.getSubString("<b>x", "<b>", "</b>"))
        ' Everything between the markers comes back uncleaned, the closing tag and trailing space
        ' included.
        Assert.Equal("23</span> ", main.getSubString("<span class=""lgtxt"">23</span> Results found for Pizza?", "<span class=""lgtxt"">", "Results found for"))
    End Sub

    <Fact>
    Public Sub GetArray1SplitsOnTheMarkerAndDropsTildes()
        Dim main As New FrmMain()
        ' Text before the first marker becomes element 0, and the markers themselves are dropped.
        Assert.Equal({"x", "a", "b"}, CType(main.getArray1("x<h3 class=a<h3 class=b", "<h3 class="), String()))
        ' Tildes are removed before the split.
        Assert.Equal({"ab", "c"}, CType(main.getArray1("a~b<h3 class=c", "<h3 class="), String()))
    End Sub

    <Fact>
    Public Sub ListingsSplitTheAddressAndJoinThePhonesWithoutTheFax()
        OnUiThread(Sub()
                       UseDirectoryStandIn()
                       Dim main As New FrmMain()
                       Dim listings() As String = main.getArray1("<b>All&nbsp;Listings</b>" &
                           "<h3 class=""n""><a href=""#"">Joe's Diner</a></h3><span class=""phonetxt"">(217) 555-0001</span><span class=""phonetxt"">(fax) (217) 555-0009</span>" &
                           "<span class=""phonetxt"">(217) 555-0002</span><p class=""address"">12 Main St<br/>Suite 4<br/>Springfield, IL <span class=""zipval""><span class=""postalCode"">62701</span></span></p>" &
                           "<h3 class=""n""><a href=""#"">Sam's</a></h3><span class=""phonetxt"">(217) 555-0003</span><p class=""address"">Springfield, IL <span class=""zipval""><span class=""postalCode"">62702</span></span></p>" &
                           "<h3 class=""n""><a href=""#"">Tony's</a></h3><span class=""phonetxt"">(217) 555-0101</span><a class=""url"" href=""http://directory/redirect?FL=url&amp;LOC=http://www.tonyspizza.example"">Visit Web Site</a></div>", "<h3 class=")
                       main.superpagesDetailInfo(listings, "http://directory/", "Diners", "Springfield", "IL")
                       Dim rows As DataTable = Query("select BName, Street, PhNo, Websites, City, Zip, State from MainScrapping order by rowid")
                       ' The two phone spans are joined with a comma while the one starting (fax)
                       ' is skipped; the two address lines before the city line become the street,
                       ' joined with a comma.
                       Assert.Equal({"Joe's Diner", "12 Main St,Suite 4", "(217) 555-0001,(217) 555-0002", "N/A", "Springfield", "62701", "IL"}, rows.Rows(0).ItemArray)
                       ' An address with only the city line gives an empty street.
                       Assert.Equal({"Sam's", "", "(217) 555-0003", "N/A", "Springfield", "62702", "IL"}, rows.Rows(1).ItemArray)
                       Assert.Equal({"Tony's", "http://www.tonyspizza.example"}, {CStr(rows.Rows(2)("BName")), CStr(rows.Rows(2)("Websites"))}) ' a site link outside a nowrap block
                   End Sub)
    End Sub

    <Fact>
    Public Sub FindEmailAddressFindsEveryAddressInOrder()
        ' Addresses come back in order of appearance, with the mailto: prefix left out.
        Assert.Equal({"a.b@x.example", "c-d@mail.y.example"}, CType(New FrmMain().findEmailAddress("Write a.b@x.example or <a href=""mailto:c-d@mail.y.example"">us</a>."), ArrayList).Cast(Of String))
    End Sub

    <Fact>
    Public Sub GetPageDetailsFollowsRelativeAndRootedAboutAndContactLinks()
        ' Routes the program's web requests through the local directory server; the address found
        ' on both the about and contact pages is kept twice, so duplicates are not removed.
        UseDirectoryStandIn()
        ' The home page links "about.html" and "/contact.html"; addresses come about page first, then contact, then home.
        Assert.Equal({"info@tonyspizza.example", "info@tonyspizza.example", "orders@tonyspizza.example"}, New FrmMain().getPageDetails("http://www.tonyspizza.example").Cast(Of String))
    End Sub

    <Fact>
    Public Sub CheckForDuplicateMatchesBySiteByPhoneOrByEither()
        Dim main As New FrmMain()
        main.insert1("111", "N/A", "A", "", "", "1 Elm St", "Austin", "TX", "78701", "http://a.example", "Pizza", "Austin", "TX")
        main.insert1("222", "N/A", "B", "", "", "2 Elm St", "Austin", "TX", "78701", "N/A", "Pizza", "Austin", "TX")
        Dim count As Func(Of String, String, Integer) = Function(phone, site) CInt(main.checkForDuplicate(phone, site))
        ' With the phone N/A only the site is compared.
        Assert.Equal({1, 0}, {count("N/A", "http://a.example"), count("N/A", "http://b.example")})
        ' With the site N/A only the phone is compared.
        Assert.Equal({1, 1, 0}, {count("111", "N/A"), count("222", "N/A"), count("333", "N/A")})
        ' With both given, a row matching either one counts.
        Assert.Equal({1, 1, 0}, {count("111", "http://b.example"), count("333", "http://a.example"), count("333", "http://b.example")})
        ' Row B stores N/A as its site and no row stores it as a phone, so this count of 1 shows
        ' the N/A site is still compared.
        Assert.Equal(1, count("N/A", "N/A"))
    End Sub
End Class
