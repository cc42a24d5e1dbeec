Imports FennoZa.My

''' <summary>
''' Checks the program's start as a user meets it: the language question, the trial dialog, the
''' empty cookbook, and the About and Register menus. Each test first calls Isolated, which reruns
''' it in a fresh process and home folder, so only that child run starts the program. Tests that
''' write images/star.jpg set the trial state before start; its first field counts launches left and
''' its second is the expiry date, as the dialog's text shows.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStartAsksLanguageThenShowsEmptyCookbook()
        If Isolated() Then Return
        Dim main = StartProgram()
        Assert.True(main.Visible And main.Enabled)
        ' frmMain itself is left out: the language dialog must come first, then the trial dialog,
        ' both of which StartProgram answers.
        Assert.Equal(New String() {"frmSprak", "frmLogin"}, Shown.Where(Function(s) s <> "frmMain").ToArray())
        Assert.Equal(New String() {"Cookbooks", "Favorites", "Latest recipes"}, main.treeViewRecept.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        ' The count stays 0 because a fresh install holds no recipes, even though StartProgram
        ' only clears the categories.
        Assert.Equal("Number of recipes in your database: 0", main.lblAntalRecept.Text)
        ' The search box is laid out at its designer width, which Mono would make its text's.
        Assert.Equal(150, main.txtSearchRecipes.Bounds.Width)
    End Sub

    <Fact>
    Public Sub TrialShowsLaunchesAndDaysLeftAndOkSpendsALaunch()
        If Isolated("3|" & CStr(Date.Today.AddDays(5)) & "|0") Then Return
        ' Without passing the trial, frmLogin stays open for the test to inspect.
        StartProgram(bPassTrial:=False)
        Dim login = MyProject.Forms.frmLogin
        Assert.Contains("You have 3 times left", login.lblDaysLeft.Text)
        Assert.Contains("expire in 5 days", login.lblDaysLeft.Text)
        login.cmdOk.PerformClick()
        Pump()
        ' The click spends a launch, so the first field drops from 3 to 2.
        Assert.StartsWith("2|", File.ReadAllText(UserFile("images/star.jpg")))
        Assert.True(MyProject.Forms.frmMain.Visible)
    End Sub

    <Fact>
    Public Sub TrialOkIsDisabledWhenLaunchesRunOut()
        ' Zero launches left is enough to disable OK, even with days to spare.
        If Isolated("0|" & CStr(Date.Today.AddDays(5)) & "|0") Then Return
        StartProgram(bPassTrial:=False)
        Assert.False(MyProject.Forms.frmLogin.cmdOk.Enabled)
    End Sub

    <Fact>
    Public Sub TrialOkIsDisabledWhenDaysRunOut()
        ' An expiry of yesterday disables OK, even with five launches left.
        If Isolated("5|" & CStr(Date.Today.AddDays(-1)) & "|0") Then Return
        StartProgram(bPassTrial:=False)
        Assert.False(MyProject.Forms.frmLogin.cmdOk.Enabled)
    End Sub

    <Fact>
    Public Sub CancelOnTrialEndsProgram()
        If Isolated() Then Return
        Dim main = StartProgram(bPassTrial:=False)
        MyProject.Forms.frmLogin.cmdCancel.PerformClick()
        Pump()
        ' Cancelling the trial closes the main form, yet the user's settings file has already been
        ' written.
        Assert.True(main.IsDisposed)
        Assert.True(File.Exists(UserFile("userinfo.dat")))
    End Sub

    <Fact>
    Public Sub AboutShowsProductVersionAndCopyright()
        If Isolated() Then Return
        Dim main = StartProgram()
        Dim sAbout As String = ""
        ' Queued before the click, because the tick timer answers the dialog while the click is
        ' still running; sAbout is read right after the click.
        Answer(Of frmAbout)(Sub(f)
                                sAbout = f.Text & "|" & f.lblProduct.Text & "|" & f.lblVersion.Text & "|" & f.lblCopyright.Text
                                f.OK_Button.PerformClick()
                            End Sub)
        main.AboutToolStripMenuItem.PerformClick()
        Assert.Equal("About FennoZa|FennoZa|Version 2.1.0.0|© Velvelix", sAbout)
        Assert.False(MyProject.Forms.frmAbout.Visible)
    End Sub

    <Fact>
    Public Sub RegisterWithoutAnswerChangesNothing()
        If Isolated() Then Return
        ' Proxied web requests go to a local port, so registering gets no answer.
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:9")
        Dim main = StartProgram()
        Dim sBefore As String = File.ReadAllText(UserFile("images/star.jpg"))
        Assert.True(main.menyRegistrera.Available)
        TryRegister(main)
        ' Messages holds each message box's text, which the tick timer records.
        Assert.Contains("The registration failed. Please check your e-mail address and license key.", Messages)
        ' A failed registration leaves the trial file byte for byte as it was.
        Assert.Equal(sBefore, File.ReadAllText(UserFile("images/star.jpg")))
    End Sub

End Class
