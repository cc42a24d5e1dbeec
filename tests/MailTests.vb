Imports FennoZa.My

Public Class MailTests

    ''' <summary>Starts Debian's aiosmtpd on a free port of this machine, keeping each mail in a maildir.</summary>
    Private Shared Function StartSmtp(ByVal sMaildir As String, ByRef iPort As Integer) As Process
        ' iPort is ByRef so the caller learns the chosen port and can type it into the dialog's
        ' port box.
        iPort = FreePort()
        ' UseShellExecute is False so the interpreter is started directly and the returned Process
        ' is the server itself, which the caller kills later.
        Dim p As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:" & iPort & " -c aiosmtpd.handlers.Mailbox " & sMaildir) With {.UseShellExecute = False})
        ' Returning only once the port answers keeps the test from sending before the server
        ' listens.
        WaitForPort(iPort)
        Return p
    End Function

    Private Shared Function ShowRecipe() As frmMain
        Dim main = StartProgram()
        ' On the freshly started program's database the category is expected to get uid 1, which
        ' is the kategori the recipe refers to.
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soups');",
            "INSERT INTO tblRecept (titel, kategori, ingredienser, anvisningar, rating) VALUES ('Pea soup', 1, 'Peas', 'Boil.', 2);")
        ReloadTree()
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes(0).Nodes(0)
        ' The page renders asynchronously, so the recipe counts as shown only once the browser
        ' title equals its title.
        WaitFor(Function() main.browserRecept.DocumentTitle = "Pea soup")
        Return main
    End Function

    <Fact>
    Public Sub MailSendsShownRecipeWithNoteAndKeepsSettings()
        If Isolated() Then Return
        Dim sMaildir As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "maildir")
        Dim iPort As Integer
        Using smtp As Process = StartSmtp(sMaildir, iPort)
            Dim main = ShowRecipe()
            main.cmdErecept.PerformClick()
            Dim f = MyProject.Forms.frmErecept
            ' Send stays disabled until mail settings have been entered and applied.
            Assert.False(f.cmdSend.Enabled)
            f.txtMail.Text = "me@example.org"
            f.txtSmtp.Text = "127.0.0.1"
            f.txtPort.Text = CStr(iPort)
            f.txtPassword.Text = "secret"
            ' The show/hide click applies the typed settings and writes erecept.dat, which enables
            ' Send.
            Raise(f.lblShowHide, "OnClick", EventArgs.Empty)
            Assert.True(f.cmdSend.Enabled)
            Assert.DoesNotContain("secret", File.ReadAllText(UserFile("erecept.dat")))
            f.txtMeddelande.Text = "Try this!" & vbLf & "Really."
            ' A message box first: the subject is still the recipe's title.
            f.cmdSend.PerformClick()
            ' With no recipient yet, Send is refused with a message and the dialog stays open.
            Assert.Equal("Please enter an valid emailadress.", Messages.Last())
            Pump()
            f.txtToEpost.Text = "friend@example.org"
            f.cmdSend.PerformClick()
            Assert.True(f.IsDisposed, f.lblStatus.Text)
            Assert.True(f.IsDisposed)
            ' The maildir's new folder appears with the first delivery; polling waits until
            ' exactly one mail is there.
            Assert.True(WaitFor(Function() Directory.Exists(Path.Combine(sMaildir, "new")) AndAlso Directory.GetFiles(Path.Combine(sMaildir, "new")).Length = 1))
            Dim sMail As String = File.ReadAllText(Directory.GetFiles(Path.Combine(sMaildir, "new"))(0))
            ' Disposing the Process at End Using does not end the server, so it is killed once the
            ' mail has been read.
            smtp.Kill()
            Assert.Contains("Subject: Pea soup", sMail)
            Assert.Contains("To: friend@example.org", sMail)
            ' The bare line feed of the note comes out as a br tag.
            Assert.Contains("<tr><td width=""100%"">Try this!<br>Really.</td></tr>", sMail)
            Assert.Contains("This recipe was sent with", sMail)
            Assert.DoesNotContain("star.gif", sMail)
            ' The settings come back, the password unprotected, when the dialog opens again.
            main.cmdErecept.PerformClick()
            Assert.Equal("secret", MyProject.Forms.frmErecept.txtPassword.Text)
            Assert.True(MyProject.Forms.frmErecept.cmdSend.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub MailRefusesBadPortAndAddresses()
        If Isolated() Then Return
        Dim main = ShowRecipe()
        main.cmdErecept.PerformClick()
        Dim f = MyProject.Forms.frmErecept
        f.txtMail.Text = "me@example.org"
        f.txtSmtp.Text = "127.0.0.1"
        f.txtPort.Text = "twenty-five"
        Raise(f.lblShowHide, "OnClick", EventArgs.Empty)
        ' A non-numeric port is refused at the show/hide click: a message, no settings file, and
        ' the panel stays open, as its label shows.
        Assert.Equal("You must enter an numeric value for Port.", Messages.Last())
        Assert.False(File.Exists(UserFile("erecept.dat")))
        Assert.Equal("<< Hide settings >>", f.lblShowHide.Text)
        f.txtPort.Text = "25"
        Raise(f.lblShowHide, "OnClick", EventArgs.Empty)
        f.cmdSend.PerformClick()
        Assert.Equal("Please enter an valid emailadress.", Messages.Last())
        f.txtToEpost.Text = "not an address"
        f.cmdSend.PerformClick()
        ' Three messages: the port, the empty recipient and the malformed one; applying port 25
        ' added none.
        Assert.Equal(3, Messages.Count)
        Assert.False(f.IsDisposed)
    End Sub

End Class
