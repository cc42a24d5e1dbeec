Imports FennoZa.My

Public Class ViewTests

    <Fact>
    Public Sub TreeClickShowsRecipePage()
        If Isolated() Then Return
        Dim main = StartProgram()
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soups');",
            "INSERT INTO tblRecept (titel, kategori, portioner, tid, ingredienser, anvisningar, rating, webrating, epost, anvnamn, hemsida) VALUES ('Pea soup', 1, '4', '', 'Peas" & vbNewLine & "Water', 'Boil.', 2, 3, 'cook@example.org', 'Anna', 'http://soup.example');")
        ReloadTree()
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes(0).Nodes(0)
        Assert.True(WaitFor(Function() main.browserRecept.DocumentTitle = "Pea soup"))
        Dim sPage As String = main.browserRecept.DocumentText
        Assert.Contains("Servings: 4", sPage)
        Assert.Contains("Time: N/A", sPage)
        Assert.Contains("Peas<br>Water", sPage)
        Assert.Equal(5, Text.RegularExpressions.Regex.Matches(sPage, "star.gif").Count)
        Assert.DoesNotContain("[picture]", sPage)
        Assert.DoesNotContain("<img src=", sPage)
        Assert.Contains("Submited by: <a href=mailto:""cook@example.org"">Anna</a>", sPage)
        Assert.Contains("<a href=""http://soup.example"" target=""_new"">http://soup.example</a>", sPage)
    End Sub

End Class
