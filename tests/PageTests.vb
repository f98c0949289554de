Imports System.Net
Imports System.Text.RegularExpressions
Imports Xunit

' One test for each job of the page, through the page as the site serves it.
<Collection("Site")>
Public Class PageTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own Browser; the Site
    ''' collection keeps these tests from running in parallel with others in that collection.
    ''' </summary>
    Private ReadOnly browser As New Browser

    ''' <summary>
    ''' Runs before every test for the same reason, so each test starts from the state Site.Reset
    ''' leaves.
    ''' </summary>
    Public Sub New()
        Site.Reset()
    End Sub

    ''' <summary>
    ''' Ids run from 10 to 9 + count, each named "Gen " and its id; for count 12 that is Gen 10 to
    ''' Gen 21.
    ''' </summary>
    Private Shared Sub AddGenerators(count As Integer)
        For id As Integer = 10 To 9 + count
            Site.AddGenerator(id, "Gen " & id)
        Next
    End Sub

    ''' <summary>
    ''' group_concat joins every matching row with commas, so two saved rows would read as "20,20"
    ''' and a test can tell a replaced save from a duplicate one.
    ''' </summary>
    Private Shared Function SavedPageSize(userId As String, resolution As String) As String
        Return Site.Sql($"SELECT group_concat(PageSize) FROM GridSettings WHERE UserID = '{userId}' AND GridName = 'PasswordGenerators' AND ScreenResolution = '{resolution}'")
    End Function

    <Fact>
    Public Sub OpeningThePageShowsTheGeneratorsOfTheDatabase()
        Site.AddGenerator(2, "Web Policy", "0, 1, 0, 1, 0, 1")
        browser.SignIn("admin")
        Assert.Equal({"Default Password Generator", "Web Policy"}, browser.Names())
        ' Cuts the page from the Web Policy link to the end of its table row, so the checks that
        ' follow see only that row.
        Dim row As String = Regex.Match(browser.Page, ">Web Policy</a>.*?</tr>", RegexOptions.Singleline).Value
        Assert.Contains("<td>About Web Policy</td>", row)
        ' The two values must sit in adjacent cells, in this order.
        Assert.Matches("(?s)<td[^>]*>9</td><td[^>]*>22</td>", row)
        Assert.Equal(3, Regex.Matches(row, "src=""/images/yes.png""").Count)
        Assert.Equal(3, Regex.Matches(row, "images/no.png""").Count)
        ' The id column stays hidden until ToggleAPIIDsButton is pressed.
        Assert.DoesNotContain(">PasswordGeneratorID<", browser.Page)
    End Sub

    <Fact>
    Public Sub WithNoSessionThePageSendsToSignInAndBack()
        ' Redirects are not followed, so the test sees the 302 response and its Location itself.
        Dim client As New Net.Http.HttpClient(New Net.Http.HttpClientHandler With {.AllowAutoRedirect = False})
        Dim response As Net.Http.HttpResponseMessage = client.GetAsync(Site.PageUrl).Result
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        ' ReturnUrl carries this page's own path, URL-encoded, which is why signing in afterwards
        ' lands on the grid.
        Assert.Equal("/signin.aspx?ReturnUrl=%2fadmin%2fpasswordgenerator%2fdefault.aspx", response.Headers.Location.OriginalString)
        Assert.Equal(HttpStatusCode.OK, browser.SignIn("admin").StatusCode)
        Assert.Contains("Default Password Generator", browser.Names())
    End Sub

    <Fact>
    Public Sub AUserWithoutTheRoleIsSentToTheErrorPage()
        ' bob holds only a different role, so signing in must redirect rather than show the grid.
        Site.Sql("INSERT INTO SecurityAdministrators VALUES ('bob', 'PS Password Lists')")
        Dim response As Net.Http.HttpResponseMessage = browser.SignIn("bob")
        Assert.Equal("/error/nonsecurityadmin.aspx", response.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub TheNameLinkOpensTheGeneratorsEditPage()
        Site.AddGenerator(7, "Web Policy")
        browser.SignIn("admin")
        ' An empty argument posts back as a plain click on that row's LinkButton1.
        Dim response As Net.Http.HttpResponseMessage = browser.PostBack(browser.RowControl("Web Policy", "LinkButton1"), "")
        Assert.EndsWith("/admin/passwordgenerator/edit.aspx?passwordgeneratorid=7", response.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub AddOpensTheAddPage()
        browser.SignIn("admin")
        Assert.EndsWith("/admin/passwordgenerator/add.aspx", browser.PostBack("AddButton", "").Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheGeneratorAndMovesItsListsToTheUsersOptions()
        Site.AddGenerator(2, "Web Policy")
        Site.AddGenerator(3, "Other Policy")
        ' List 1 belongs to generator 2 and list 2 to generator 3, so only list 1 should move when
        ' generator 2 is deleted.
        Site.Sql("INSERT INTO PasswordLists VALUES (1, 'Web Servers', '', NULL, 2, '\Root', 0); INSERT INTO PasswordLists VALUES (2, 'DB Servers', '', NULL, 3, '\Root', 0)")
        browser.SignIn("admin")
        ' The default generator's delete item renders as a disabled span with a title instead of a
        ' link.
        Assert.Contains("<span title=""You cannot delete the Default Password Generator"" class=""rmDisabled""", browser.Page)
        ' "0:0" is the path of the first item under the first root item of that row's menu.
        browser.PostBack(browser.RowControl("Web Policy", "RadMenu1"), "0:0")
        Assert.Equal({"Default Password Generator", "Other Policy"}, browser.Names())
        Assert.Equal("0", Site.Sql("SELECT COUNT(*) FROM PasswordGenerators WHERE PasswordGeneratorID = 2"))
        ' The ordered subquery makes the result read list:generator, so "1:0,2:3" means list 1
        ' moved to generator 0 and list 2 stayed on 3.
        Assert.Equal("1:0,2:3", Site.Sql("SELECT group_concat(PasswordListID || ':' || PasswordGeneratorID) FROM (SELECT * FROM PasswordLists ORDER BY PasswordListID)"))
    End Sub

    <Fact>
    Public Sub GridLayoutActionsSetAndSaveThePageSize()
        ' Twelve generators plus the default make 13 rows, three more than the 10 shown at first.
        AddGenerators(12)
        browser.SignIn("admin", "&ScreenResolution=1920x1080")
        Assert.Equal(10, browser.Names().Count)
        ' Choosing "0" both shows all 13 rows and saves 0 for this user and resolution.
        browser.PostBack("GridActionsComboBox", "", "GridActionsComboBox", "0")
        Assert.Equal(13, browser.Names().Count)
        Assert.Contains("displayPopupMessage('Grid Settings Successfully Saved.')", browser.Page)
        Assert.Equal("0", SavedPageSize("admin", "1920x1080"))
        ' Reopening the page checks that the saved 0 is read back, not just kept in the postback
        ' state.
        browser.Open()
        Assert.Equal(13, browser.Names().Count)
        browser.PostBack("GridActionsComboBox", "", "GridActionsComboBox", "10")
        Assert.Equal(10, browser.Names().Count)
        Assert.Equal("10", SavedPageSize("admin", "1920x1080"))
        ' With the stored rows gone, Save must write the current size of 10 again instead of
        ' relying on an existing row.
        Site.Sql("DELETE FROM GridSettings")
        browser.PostBack("GridActionsComboBox", "", "GridActionsComboBox", "Save")
        Assert.Equal("10", SavedPageSize("admin", "1920x1080"))
        ' Choosing "0" saves it, and the Save that follows must keep 0.
        browser.PostBack("GridActionsComboBox", "", "GridActionsComboBox", "0")
        browser.PostBack("GridActionsComboBox", "", "GridActionsComboBox", "Save")
        Assert.Equal("0", SavedPageSize("admin", "1920x1080"))
    End Sub

    <Fact>
    Public Sub ToggleShowsAndHidesTheWebApiIds()
        browser.SignIn("admin")
        browser.PostBack("ToggleAPIIDsButton", "")
        ' One press shows the id header and the id cells; a second press hides them again.
        Assert.Contains(">PasswordGeneratorID</a></th>", browser.Page)
        Assert.Contains("<td align=""center"" style=""color:#FF3333;"">1</td>", browser.Page)
        browser.PostBack("ToggleAPIIDsButton", "")
        Assert.DoesNotContain(">PasswordGeneratorID<", browser.Page)
    End Sub

    <Fact>
    Public Sub ExpandingAGeneratorListsItsOwnPasswordLists()
        Site.AddGenerator(2, "Web Policy")
        Site.AddGenerator(3, "Other Policy")
        Site.Sql("INSERT INTO PasswordLists VALUES (1, 'Web Servers', '', NULL, 2, '\Root\Web', 0); INSERT INTO PasswordLists VALUES (2, 'Web Folder', '', NULL, 2, '\Root', 1);" &
            "INSERT INTO PasswordLists VALUES (3, 'DB Servers', '', NULL, 3, '\Root\DB', 0)")
        browser.SignIn("admin")
        ' Expand links appear only for generators 3 and 2, in that order.
        Assert.Equal({"Expand$3", "Expand$2"}, Regex.Matches(browser.Page, "Expand\$\d+").Select(Function(match) match.Value).ToArray())
        browser.PostBack("RadGrid1", "Expand$2")
        ' Web Folder also belongs to generator 2 but differs from Web Servers in its last column,
        ' and it must not be listed.
        Assert.Matches("Web Servers\s+\(Tree Path = \\Root\\Web\)", browser.Page)
        Assert.DoesNotContain("Web Folder", browser.Page)
        Assert.DoesNotContain("DB Servers", browser.Page)
    End Sub

    <Fact>
    Public Sub OnAPassiveNodeAddTheComboAndDeleteAreDisabled()
        Site.AddGenerator(2, "Web Policy")
        browser.SignIn("admin", "&PassiveNode=1")
        Dim add As String = Regex.Match(browser.Page, "<a id=""AddButton""[^>]*>").Value
        Assert.Contains("stLink_Disabled", add)
        Assert.DoesNotContain("href", add)
        Assert.DoesNotContain("onclick", add)
        Assert.Matches("<select disabled=""disabled"" id=""GridActionsComboBox""", browser.Page)
        ' The default generator's item is always disabled; the second is Web Policy's, whose "0:0"
        ' postback link must also be gone.
        Assert.Equal(2, Regex.Matches(browser.Page, "class=""rmDisabled""").Count)
        Assert.DoesNotContain("RadMenu1&#39;,&#39;0:0", browser.Page)
    End Sub

    <Fact>
    Public Sub ThePagerShowsTheNextPage()
        AddGenerators(12)
        browser.SignIn("admin")
        ' Page$1 is the second page: with 10 rows a page, the first holds the default and Gen 10
        ' to Gen 18, which leaves Gen 19 to Gen 21.
        browser.PostBack("RadGrid1", "Page$1")
        Assert.Equal({"Gen 19", "Gen 20", "Gen 21"}, browser.Names())
    End Sub

    <Fact>
    Public Sub SortingByNameOrdersTheRowsBothWays()
        Site.AddGenerator(2, "beta")
        Site.AddGenerator(3, "Alpha")
        browser.SignIn("admin")
        ' The first sort is ascending and ignores case, so "Alpha" and "beta" both come before
        ' "Default"; the second sort reverses the order.
        browser.PostBack("RadGrid1", "Sort$GeneratorName")
        Assert.Equal({"Alpha", "beta", "Default Password Generator"}, browser.Names())
        browser.PostBack("RadGrid1", "Sort$GeneratorName")
        Assert.Equal({"Default Password Generator", "beta", "Alpha"}, browser.Names())
    End Sub

    <Fact>
    Public Sub FilteringKeepsTheRowsThatContainTheNameWhateverTheCaseOrEqualTheId()
        Site.AddGenerator(2, "Web Policy")
        Site.AddGenerator(3, "Other Policy")
        browser.SignIn("admin")
        ' "web" matches "Web Policy" whatever its case.
        browser.PostBack("RadGrid1", "Filter", "RadGrid1$Filter$GeneratorName", "web")
        Assert.Equal({"Web Policy"}, browser.Names())
        ' The toggle shows the id column, and with it the id filter used next.
        browser.PostBack("ToggleAPIIDsButton", "")
        ' Clearing the name filter and asking for id 3 leaves only the row whose id equals 3.
        browser.PostBack("RadGrid1", "Filter", "RadGrid1$Filter$GeneratorName", "", "RadGrid1$Filter$PasswordGeneratorID", "3")
        Assert.Equal({"Other Policy"}, browser.Names())
    End Sub

    <Fact>
    Public Sub ASavedPageSizeBelongsToItsUserAndResolutionAndASecondSaveReplacesTheFirst()
        AddGenerators(12)
        Site.Sql("INSERT INTO SecurityAdministrators VALUES ('carol', 'PS Password Generator Policies')")
        browser.SignIn("admin", "&ScreenResolution=1920x1080")
        browser.PostBack("GridActionsComboBox", "", "GridActionsComboBox", "0")
        ' A second save for the same user and resolution must replace the first, leaving the
        ' single value "20".
        browser.PostBack("GridActionsComboBox", "", "GridActionsComboBox", "20")
        Assert.Equal("20", SavedPageSize("admin", "1920x1080"))
        ' A second browser signed in at another resolution must not pick up admin's 20.
        Dim otherResolution As New Browser
        otherResolution.SignIn("admin", "&ScreenResolution=1280x1024")
        Assert.Equal(10, otherResolution.Names().Count)
        Dim otherUser As New Browser
        otherUser.SignIn("carol", "&ScreenResolution=1920x1080")
        Assert.Equal(10, otherUser.Names().Count)
        ' carol's save gets a row of its own and leaves admin's 20 as it was.
        otherUser.PostBack("GridActionsComboBox", "", "GridActionsComboBox", "0")
        Assert.Equal("0", SavedPageSize("carol", "1920x1080"))
        Assert.Equal("20", SavedPageSize("admin", "1920x1080"))
    End Sub
End Class
