Imports FennoZa.My

' The online jobs, against the stand-in of the vendor's web site (stubs/vendor-server).
Public Class OnlineTests
    Implements IDisposable

    ''' <summary>
    ''' The vendor process of the current test; xUnit makes a new instance per test and calls
    ''' Dispose after it, which kills this process.
    ''' </summary>
    Private objVendor As Process
    ''' <summary>
    ''' One proxy URL serves the program, through http_proxy, and Vendor alike, so both reach the
    ''' same server whatever host name a URL carries.
    ''' </summary>
    Private sProxy As String

    ''' <summary>
    ''' Starts the vendor's stand-in on a free port of this machine, keeping its state under HOME,
    ''' and points the program at it through http_proxy.
    ''' </summary>
    Private Sub StartVendor()
        Dim iPort As Integer = FreePort()
        sProxy = "http://127.0.0.1:" & iPort
        ' The state directory is quoted as one argument; UpdateIsFoundOnlyWhenNewer writes into
        ' its updates folder.
        objVendor = Process.Start(New ProcessStartInfo("mono", "vendor-server.exe " & iPort & " """ & Path.Combine(Environment.GetEnvironmentVariable("HOME"), "vendor") & """") With {.UseShellExecute = False})
        WaitForPort(iPort)
        ' Set for the whole test process, and only after the port answers, so the program's
        ' requests in this test never meet a server that is not yet listening.
        Environment.SetEnvironmentVariable("http_proxy", sProxy)
    End Sub

    ''' <summary>Asks the vendor's site for a page, as another user of the program would.</summary>
    Private Function Vendor(ByVal sUrl As String, Optional ByVal form As Specialized.NameValueCollection = Nothing) As String
        ' UTF-8 in both directions keeps titles such as Ärtsoppa intact.
        Using c As New Net.WebClient With {.Proxy = New Net.WebProxy(sProxy), .Encoding = Text.Encoding.UTF8}
            ' Without a form this is a GET; otherwise the fields are POSTed form-encoded and the
            ' byte reply decoded as UTF-8.
            If form Is Nothing Then Return c.DownloadString(sUrl)
            Return Text.Encoding.UTF8.GetString(c.UploadValues(sUrl, form))
        End Using
    End Function

    ''' <summary>A recipe sent in by another user.</summary>
    Private Sub SubmittedElsewhere(ByVal sTitle As String, ByVal sCategory As String, ByVal iLang As Integer)
        Dim form As New Specialized.NameValueCollection
        ' These eight fields carry only the prefix every value starts with, and nothing after it.
        For Each f In {"kategori", "portioner", "tid", "rating", "epost", "hemsida", "anvnamn", "anvmail"}
            form.Add(f, "#scs#")
        Next
        form.Add("titel", "#scs#" & sTitle)
        ' The < is checked after download to come back stored as &#60;.
        form.Add("ingredienser", "#scs#Water, < 1 l")
        form.Add("anvisningar", "#scs#Boil.")
        form.Add("kategorinamn", "#scs#" & sCategory)
        ' A recipe posted with lang 1 is left out of a download at lang 0: of the three posted in
        ' RecipesAreDownloadedIntoTheirCategories, two arrive.
        form.Add("lang", "#scs#" & iLang)
        Vendor("http://www.velvelix.example/cookbook/_subs/submitrecipe.asp", form)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Tests that never call StartVendor leave objVendor as Nothing.
        If objVendor IsNot Nothing Then objVendor.Kill()
    End Sub

    Private Shared Function ShowRecipe(ByVal main As frmMain, ByVal sInsert As String) As frmMain
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soups');", sInsert)
        ReloadTree()
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes(0).Nodes(0)
        ' The inserted title differs from test to test, so any non-empty title counts as the
        ' recipe being shown.
        WaitFor(Function() main.browserRecept.DocumentTitle <> "")
        Return main
    End Function

    <Fact>
    Public Sub RatingIsSentOnce()
        If Isolated() Then Return
        StartVendor()
        Dim main = StartProgram()
        ' Web work begun at startup is awaited first, so the later waits cover only the action
        ' under test.
        WaitForWeb()
        ShowRecipe(main, "INSERT INTO tblRecept (titel, kategori, webuid) VALUES ('Pea soup', 1, 7);")
        ' Clicking the fourth star sends rating 4 for webuid 7.
        Raise(main.picStar4, "OnClick", EventArgs.Empty)
        Assert.True(WaitForWeb())
        Assert.Equal("Rating submitted successfully", main.lblStatus.Text)
        ' The recipe is marked as rated in the database.
        Assert.Equal(1, CInt(Query("SELECT ratingsubmited FROM tblRecept;")(0, 0)))
        Raise(main.picStar2, "OnClick", EventArgs.Empty)
        ' The second click is expected to send nothing, so there is no web job to wait for; the
        ' test pumps for a while before asking the vendor.
        Pump(1000)
        ' The vendor still holds uid 7 with the first rating, 4, so the click on star 2 was not
        ' sent.
        Assert.Equal("Success" & vbCrLf & "7,4,1" & vbCrLf, Vendor("http://www.recipe-ratings.example/cookbook/_subs/getreciperatings.asp?what=getratings&lang=0"))
    End Sub

    <Fact>
    Public Sub WebRatingsAreFetchedAndShown()
        If Isolated() Then Return
        StartVendor()
        ' Two other users rate uid 7 with 4 and 2 before the program starts.
        Vendor("http://www.velvelix.example/cookbook/_subs/setreciperating.asp?uid=7&rating=4&lang=0")
        Vendor("http://www.velvelix.example/cookbook/_subs/setreciperating.asp?uid=7&rating=2&lang=0")
        Dim main = StartProgram()
        WaitForWeb()
        ShowRecipe(main, "INSERT INTO tblRecept (titel, kategori, webuid) VALUES ('Pea soup', 1, 7);")
        main.cmdGetWebRatings.PerformClick()
        Assert.True(WaitForWeb())
        Assert.Equal("Webratings downloaded successfully.", main.lblStatus.Text)
        ' The fetched web rating is the mean, (4 + 2) / 2 = 3, and the page then shows three star
        ' images.
        Assert.Equal(3, CInt(Query("SELECT webrating FROM tblRecept;")(0, 0)))
        Assert.True(WaitFor(Function() Text.RegularExpressions.Regex.Matches(main.browserRecept.DocumentText, "star.gif").Count = 3))
    End Sub

    <Fact>
    Public Sub RecipeIsSubmittedAndMarked()
        If Isolated() Then Return
        StartVendor()
        Dim main = StartProgram()
        WaitForWeb()
        ' anvrecept set to 1 is what the test relies on for the submit button to be enabled.
        ShowRecipe(main, "INSERT INTO tblRecept (titel, kategori, ingredienser, anvisningar, anvrecept) VALUES ('Pea soup', 1, 'Peas', 'Boil.', 1);")
        Assert.True(main.cmdSubmitRecipe.Enabled)
        main.cmdSubmitRecipe.PerformClick()
        Assert.True(WaitFor(Function() main.lblStatus.Text = "Recipe submitted successfully"))
        ' The first recipe the vendor receives gets web uid 1, stored together with the submitted
        ' flag; the button is then disabled so it cannot be sent twice.
        Assert.Equal({1, 1}, {CInt(Query("SELECT receptsubmitted FROM tblRecept;")(0, 0)), CInt(Query("SELECT webuid FROM tblRecept;")(0, 0))})
        Assert.False(main.cmdSubmitRecipe.Enabled)
        Assert.Contains("<#1#><#Pea soup#><#1#>", Vendor("http://www.cookbook-updates.example/cookbook/_subs/getrecipes.asp?what=getrecipes&lastid=0&anvmail=&lang=0"))
    End Sub

    <Fact>
    Public Sub RecipesAreDownloadedIntoTheirCategories()
        If Isolated() Then Return
        StartVendor()
        ' Three recipes from other users: two at lang 0, one at lang 1 which this download at the
        ' program's language skips.
        SubmittedElsewhere("Tomato soup", "Soups", 0)
        SubmittedElsewhere("Apple pie", "Pies", 0)
        SubmittedElsewhere("Ärtsoppa", "Soppor", 1)
        Dim main = StartProgram()
        WaitForWeb()
        ' Only Soups exists locally, so Tomato soup joins it while Pies is created: two categories
        ' holding one recipe each.
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soups');")
        main.cmdDownloadRecipes.PerformClick()
        Assert.True(WaitFor(Function() main.lblStatus.Text = "2 recipe(s) downloaded successfully..."))
        Assert.Equal({"Pies [1]", "Soups [1]"}, main.treeViewRecept.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        Assert.Equal(2, CInt(Query("SELECT Count(uid) FROM tblKategorier;")(0, 0)))
        ' Kept as the program keeps its own recipes, so that the page shows the text as it is.
        Assert.Equal("Water, &#60; 1 l", Query("SELECT ingredienser FROM tblRecept WHERE titel='Apple pie';")(0, 0))
        Assert.True(main.cmdDownloadRecipes.Enabled)
        ' A second download finds nothing newer than what was just fetched.
        main.cmdDownloadRecipes.PerformClick()
        Assert.True(WaitFor(Function() main.lblStatus.Text = "No new recipes for download..."))
    End Sub

    <Fact>
    Public Sub UpdateIsFoundOnlyWhenNewer()
        If Isolated() Then Return
        StartVendor()
        Dim main = StartProgram()
        ' The check run at startup finds nothing while the updates folder is empty.
        Assert.True(WaitFor(Function() main.lblStatus.Text = "No updates available..."))
        ' An empty file in the vendor's updates folder is enough for the next check to offer an
        ' update.
        File.WriteAllText(Path.Combine(Environment.GetEnvironmentVariable("HOME"), "vendor", "updates", "scs999.exe"), "")
        Dim sUpdate As String = ""
        ' The handler is registered before the menu click that opens the dialog; it records the
        ' dialog's title and closes it with OK.
        Answer(Of frmUpdate)(Sub(f)
                                 sUpdate = f.Text
                                 f.OK_Button.PerformClick()
                             End Sub)
        main.menuSearchForUpdates.PerformClick()
        ' The check finishes in the background, so the test polls until the handler has run.
        Assert.True(WaitFor(Function() sUpdate <> ""))
        Assert.Equal("Update available", sUpdate)
    End Sub

    <Fact>
    Public Sub RegistrationIsRefusedByTheVendor()
        If Isolated() Then Return
        StartVendor()
        Dim main = StartProgram()
        ' The star image is read before and after, to show that a refused registration leaves the
        ' program's files as they were.
        Dim sBefore As String = File.ReadAllText(UserFile("images/star.jpg"))
        TryRegister(main)
        Assert.Contains("The registration failed. Please check your e-mail address and license key.", Messages)
        Assert.Equal(sBefore, File.ReadAllText(UserFile("images/star.jpg")))
    End Sub

    <Fact>
    Public Sub SwedishDatabaseIsFetchedAndOpened()
        If Isolated() Then Return
        StartVendor()
        SubmittedElsewhere("Ärtsoppa", "Soppor", 1)
        ' Registered before start: with language 1 the program opens this dialog while starting,
        ' and the handler fetches the database.
        Answer(Of frmSvenskaRecept)(Sub(f) f.cmdGetSvenskaRecept.PerformClick())
        Dim main = StartProgram(iSprak:=1)
        ' The fetched database becomes the database path and holds the recipe posted above.
        Assert.EndsWith("\mainswe.rcp", Settings().DatabasPath)
        Assert.Equal("Soppor [1]", main.treeViewRecept.Nodes(0).Nodes(0).Text)
        Assert.Equal("Ärtsoppa", main.treeViewRecept.Nodes(0).Nodes(0).Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub SwedishDatabaseNotFetchedKeepsTheDatabase()
        If Isolated() Then Return
        ' The proxy points to a local port where this test starts no server, so every request
        ' fails.
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:9")
        Answer(Of frmSvenskaRecept)(Sub(f)
                                        f.cmdGetSvenskaRecept.PerformClick()
                                        f.Cancel_Button.PerformClick()
                                    End Sub)
        Dim main = StartProgram(iSprak:=1)
        ' After a failed fetch and Cancel the program stays on main.rcp with an empty database.
        Assert.EndsWith("\main.rcp", Settings().DatabasPath)
        Assert.Equal("Antal recept i din databas: 0", main.lblAntalRecept.Text)
    End Sub

    <Fact>
    Public Sub ServerDownGivesCouldNotMessages()
        If Isolated() Then Return
        ' Same unreachable proxy: rating and download must each end with a Could not message in
        ' the status label.
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:9")
        Dim main = StartProgram()
        WaitForWeb()
        ShowRecipe(main, "INSERT INTO tblRecept (titel, kategori, webuid) VALUES ('Pea soup', 1, 7);")
        Raise(main.picStar4, "OnClick", EventArgs.Empty)
        Assert.True(WaitForWeb())
        Assert.Equal("Could not submit rating...", main.lblStatus.Text)
        main.cmdDownloadRecipes.PerformClick()
        Assert.True(WaitForWeb())
        Assert.Equal("Could not download recipes...", main.lblStatus.Text)
    End Sub

End Class
