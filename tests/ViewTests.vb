Imports FennoZa.My

''' <summary>
''' Checks the HTML the program writes into its browser controls for a recipe, a search hit and a
''' printed week menu. Each test inserts rows with Sql, rebuilds the tree with ReloadTree, then
''' selects a node or clicks a button. The page is built asynchronously, so each test uses WaitFor
''' on the document's title or text before reading it. StartProgram clears the categories and resets
''' their sequence, so the first inserted category gets uid 1, which the recipes' kategori column
''' refers to.
''' </summary>
Public Class ViewTests

    <Fact>
    Public Sub TreeClickShowsRecipePage()
        If Isolated() Then Return
        Dim main = StartProgram()
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soups');",
            "INSERT INTO tblRecept (titel, kategori, portioner, tid, ingredienser, anvisningar, rating, webrating, epost, anvnamn, hemsida) VALUES ('Pea soup', 1, '4', '', 'Peas" & vbNewLine & "Water', 'Boil." & vbLf & "Serve.', 2, 3, 'cook@example.org', 'Anna', 'http://soup.example');")
        ReloadTree()
        ' Nodes(0) is the Cookbooks root; below it come the category, then its recipe.
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes(0).Nodes(0)
        Assert.True(WaitFor(Function() main.browserRecept.DocumentTitle = "Pea soup"))
        Dim sPage As String = main.browserRecept.DocumentText
        Assert.Contains("Servings: 4", sPage)
        ' An empty tid is shown as N/A.
        Assert.Contains("Time: N/A", sPage)
        ' A CRLF in the ingredients becomes a <br>.
        Assert.Contains("Peas<br>Water", sPage)
        ' Mono's text boxes break lines with LF alone.
        Assert.Contains("Boil.<br>Serve.", sPage)
        ' With rating 2 and webrating 3, the page shows five star.gif images.
        Assert.Equal(5, Text.RegularExpressions.Regex.Matches(sPage, "star.gif").Count)
        Assert.DoesNotContain("[picture]", sPage)
        ' No picture appears, since images/1.jpg does not exist.
        Assert.DoesNotContain("<img src=", sPage)
        Assert.Contains("Submited by: <a href=mailto:""cook@example.org"">Anna</a>", sPage)
        Assert.Contains("<a href=""http://soup.example"" target=""_new"">http://soup.example</a>", sPage)
    End Sub

    <Fact>
    Public Sub SwedishViewShowsPictureAndEitherAuthorOrMail()
        If Isolated() Then Return
        ' Queued before start, because Swedish brings up this dialog during startup; Cancel
        ' dismisses it.
        Answer(Of frmSvenskaRecept)(Sub(f) f.Cancel_Button.PerformClick())
        ' Index 1 of the language list gives the Swedish labels checked below.
        Dim main = StartProgram(iSprak:=1)
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soppor');",
            "INSERT INTO tblRecept (titel, kategori, tid, epost) VALUES ('Ärtsoppa', 1, '00:00', 'kock@example.org');",
            "INSERT INTO tblRecept (titel, kategori, anvnamn) VALUES ('Fisksoppa', 1, 'Anna');")
        ' Ärtsoppa was inserted first, so it has uid 1 and this copy becomes its picture.
        File.Copy(UserFile("images/rcpdefault.jpg"), UserFile("images/1.jpg"))
        ReloadTree()
        ' Fisksoppa is at index 0 even though it was inserted second.
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes(0).Nodes(0)
        Assert.True(WaitFor(Function() main.browserRecept.DocumentTitle = "Fisksoppa"))
        Assert.Contains("Anna", main.browserRecept.DocumentText)
        Assert.DoesNotContain("mailto:", main.browserRecept.DocumentText)
        Assert.DoesNotContain("<img src=", main.browserRecept.DocumentText)
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes(0).Nodes(1)
        Assert.True(WaitFor(Function() main.browserRecept.DocumentTitle = "Ärtsoppa"))
        Dim sPage As String = main.browserRecept.DocumentText
        ' A missing portioner and a tid of '00:00' are both shown as N/A.
        Assert.Contains("Portioner: N/A", sPage)
        Assert.Contains("Tid: N/A", sPage)
        ' The image path is HOME followed by backslash-separated folders.
        Assert.Contains("<img src=""" & Environment.GetEnvironmentVariable("HOME") & "\Velvelix\Cookbook\images\1.jpg"">", sPage)
        ' With no anvnamn, the mail address becomes the link text, and the "Inskickat av" label is
        ' left out.
        Assert.Contains("<a href=mailto:""kock@example.org"">kock@example.org</a>", sPage)
        Assert.DoesNotContain("Inskickat av", sPage)
    End Sub

    <Fact>
    Public Sub SearchTabMarksFoundWords()
        If Isolated() Then Return
        Dim main = StartProgram()
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soups');",
            "INSERT INTO tblRecept (titel, kategori, ingredienser, anvisningar) VALUES ('Pea soup', 1, 'Peas', 'Boil the peas.');")
        ReloadTree()
        main.txtSearchRecipes.Text = "peas"
        ' Enter on the strip's inner TextBox starts the search and fills treeViewSearch.
        Raise(main.txtSearchRecipes.TextBox, "OnKeyUp", New KeyEventArgs(Keys.Enter))
        main.treeViewSearch.SelectedNode = main.treeViewSearch.Nodes(0).Nodes(0).Nodes(0)
        Assert.True(WaitFor(Function() main.browserRecept.DocumentTitle = "Pea soup"))
        ' Every found word is shown in bold and coloured.
        Assert.Contains("Boil the <font color=""#9d0a0e""><b>peas</b></font>.", main.browserRecept.DocumentText)
    End Sub

    <Fact>
    Public Sub PrintBuildsWeekMenuPage()
        If Isolated() Then Return
        Dim main = StartProgram()
        Dim d As Date = Date.Today.AddDays(2)
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soups');",
            "INSERT INTO tblRecept (titel, kategori) VALUES ('Pea soup', 1);",
            "INSERT INTO tblMatsedel (recept, datum) VALUES (1, '" & d.Year & "-" & d.Month & "-" & d.Day & "');")
        main.btnShowKalender.PerformClick()
        ' Today's button loads the week menu from today on.
        main.objKalender.cmdToday.PerformClick()
        Assert.Equal({"Pea soup"}, main.lstMatsedel2.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())
        main.btnPrint.PerformClick()
        Assert.True(WaitFor(Function() main.browserMatsedel.DocumentText.Contains("<li>Pea soup</li>")))
        Dim sPage As String = main.browserMatsedel.DocumentText
        ' The printed page has a heading for each of the seven days from today, the empty days
        ' included.
        For i As Integer = 0 To 6
            Dim dDay As Date = Date.Today.AddDays(i)
            Assert.Contains("<h3>" & WeekdayName(Weekday(dDay)) & ", " & MonthName(Month(dDay)) & " " & dDay.Day & "</h3>", sPage)
        Next
        ' Only the one menu row gives a list item, and no "[menu" placeholder may be left in the
        ' page.
        Assert.Single(Text.RegularExpressions.Regex.Matches(sPage, "<li>").Cast(Of Object))
        Assert.DoesNotContain("[menu", sPage)
    End Sub

End Class
