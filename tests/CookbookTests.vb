Imports FennoZa.My

' The cookbook's local jobs: categories, recipes, ratings, favourites, search and latest recipes.
Public Class CookbookTests

    ''' <summary>
    ''' The later tests lean on the row order here: Soups and Stews become category uid 1 and 2, and
    ''' Pea soup, Tomato soup and Fish stew become recipe uid 1 to 3, as their queries on uid=1 and
    ''' uid=3 show. Pea soup has local rating 4 and web rating 1, Tomato soup 2 and 5, and Fish stew
    ''' neither. ReloadTree follows because the rows go in by SQL and not through the program's
    ''' forms.
    ''' </summary>
    Private Shared Sub Seed()
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soups');",
            "INSERT INTO tblKategorier (kategori) VALUES ('Stews');",
            "INSERT INTO tblRecept (titel, kategori, ingredienser, anvisningar, rating, webrating) VALUES ('Pea soup', 1, 'Peas', 'Boil.', 4, 1);",
            "INSERT INTO tblRecept (titel, kategori, ingredienser, anvisningar, rating, webrating) VALUES ('Tomato soup', 1, 'Tomatoes', 'Boil.', 2, 5);",
            "INSERT INTO tblRecept (titel, kategori, ingredienser, anvisningar) VALUES ('Fish stew', 2, 'Fish', 'Stew.');")
        ReloadTree()
    End Sub

    ''' <summary>
    ''' The texts keep the collection's order, so every Assert.Equal on Names checks the order as
    ''' well as the content.
    ''' </summary>
    Private Shared Function Names(ByVal n As TreeNodeCollection) As String()
        Return n.Cast(Of TreeNode).Select(Function(t) t.Text).ToArray()
    End Function

    <Fact>
    Public Sub CategoriesAreMadeRenamedMergedAndDeleted()
        If Isolated() Then Return
        Dim main = StartProgram()
        Seed()
        ' Each AnswerMessage comes before the click whose prompt it answers; here the prompt gets
        ' OK with the text Pies.
        AnswerMessage("OK", "Pies")
        main.btnNewKategori.PerformClick()
        ' The bracket holds the recipe count: Soups has Pea soup and Tomato soup, 2; Stews has
        ' Fish stew, 1; and the new Pies has none and is listed last.
        Assert.Equal({"Soups [2]", "Stews [1]", "Pies [0]"}, Names(main.treeViewRecept.Nodes(0).Nodes))
        AnswerMessage("OK", "Pies")
        main.btnNewKategori.PerformClick()
        Assert.Equal("You already have a category named Pies. Please chose another name.", Messages.Last())
        ' A taken name offers to move the recipes there.
        AnswerMessage("Yes")
        ' Keys 11 and 12 name Soups and Stews here. Renaming Stews to the taken name Soups, with
        ' Yes to the offer, moves Fish stew to category 1, which then holds 3 recipes. It also
        ' drops the Stews row, so the second query finds no row.
        EditLabel(main.treeViewRecept.Nodes(0).Nodes("12"), "Soups")
        Assert.Equal(3, CInt(Query("SELECT Count(uid) FROM tblRecept WHERE kategori=1;")(0, 0)))
        Assert.Null(Query("SELECT uid FROM tblKategorier WHERE kategori='Stews';"))
        ' The tree is polled with WaitFor instead of read at once, since its refresh may land
        ' after EditLabel returns; by then Pies, with no recipes, is no longer listed.
        Assert.True(WaitFor(Function() Names(main.treeViewRecept.Nodes(0).Nodes).SequenceEqual({"Soups [3]"})))
        ' A free name is a plain rename of category uid 1.
        EditLabel(main.treeViewRecept.Nodes(0).Nodes("11"), "Broths")
        Assert.Equal("Broths", Query("SELECT kategori FROM tblKategorier WHERE uid=1;")(0, 0))
        ' Renamed in the search tree, whichever node the recipe tree has selected; a name may
        ' begin with a bracket.
        main.txtSearchRecipes.Text = "soup"
        main.cmdSearchRecipes.PerformClick()
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0)
        EditLabel(main.treeViewSearch.Nodes(0).Nodes("11"), "[Veg] Soups")
        Assert.Equal("[Veg] Soups", Query("SELECT kategori FROM tblKategorier WHERE uid=1;")(0, 0))
        ' The root keeps its text Cookbooks, so the rename reached the category edited in the
        ' search tree, and the recipe tree's node shows the new name with its count.
        Assert.Equal({"Cookbooks", "[Veg] Soups [3]"}, {main.treeViewRecept.Nodes(0).Text, main.treeViewRecept.Nodes(0).Nodes("11").Text})
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes("11")
        ' Deleting asks first; its recipes go too.
        AnswerMessage("No")
        main.btnDeleteKategori.PerformClick()
        ' No keeps all three recipes; Yes then leaves none, no category node and a count of 0.
        Assert.Equal(3, CInt(Query("SELECT Count(uid) FROM tblRecept;")(0, 0)))
        AnswerMessage("Yes")
        main.btnDeleteKategori.PerformClick()
        Assert.Equal(0, CInt(Query("SELECT Count(uid) FROM tblRecept;")(0, 0)))
        Assert.Empty(main.treeViewRecept.Nodes(0).Nodes)
        Assert.Equal("Number of recipes in your database: 0", main.lblAntalRecept.Text)
    End Sub

    <Fact>
    Public Sub NewRecipeOnNewDatabaseOffersStartingCategories()
        If Isolated() Then Return
        ' The combo box offers exactly these four names, in this order, though the test inserts no
        ' category.
        Dim main = StartProgram(bStartingCategories:=True)
        main.btnNewRecipe.PerformClick()
        Dim f = MyProject.Forms.frmRecipe
        Assert.True(f.Visible)
        Assert.Equal({"Baking", "Desserts", "Main courses", "Starters"}, f.cmbKategorier.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray())
    End Sub

    <Fact>
    Public Sub NewRecipeIsCheckedThenSaved()
        If Isolated() Then Return
        Dim main = StartProgram()
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soups');")
        main.btnNewRecipe.PerformClick()
        Dim f = MyProject.Forms.frmRecipe
        ' save clicks Save and checks the last message. The checks run in this order, and each
        ' message shows only once the ones before it pass: e-mail form (an address without @ fails
        ' first, even with no category chosen), category, title, ingredients, instructions.
        Dim save = Sub(sMessage As String)
                       f.cmdSave.PerformClick()
                       Assert.Equal(sMessage, Messages.Last())
                   End Sub
        f.txtEpost.Text = "cook.example.org"
        save("Please enter an valid emailadress.")
        f.txtEpost.Text = "cook@example.org"
        save("Please choose a category for your new recipe.")
        f.cmbKategorier.SelectedIndex = 0
        save("Please enter a titel for your new recipe.")
        f.txtTitel.Text = "Pea soup"
        save("Please add some ingredients for your new recipe.")
        f.txtIngredients.Text = "Peas"
        save("Please add some instructions for your new recipe.")
        f.txtInstructions.Text = "Boil."
        ' The homepage is stored exactly as typed, with its upper-case scheme, as the query below
        ' shows.
        f.txtHemsida.Text = "HTTPS://soup.example/peas"
        f.chkFavorit.Checked = True
        ' Clicking the third star sets the rating 3 that is read back below.
        Raise(f.picStar3, "OnClick", EventArgs.Empty)
        f.txtPicture.Text = UserFile("images/rcpdefault.jpg")
        f.cmdSave.PerformClick()
        Assert.True(f.IsDisposed)
        Dim r = Query("SELECT titel, rating, favorit, hemsida, epost, anvrecept FROM tblRecept;")
        ' favorit is stored as -1 for a checked box, the Jet True value.
        Assert.Equal({"Pea soup", 3, -1, "HTTPS://soup.example/peas", "cook@example.org", 1}, {r(0, 0), CInt(r(1, 0)), CInt(r(2, 0)), r(3, 0), r(4, 0), CInt(r(5, 0))})
        ' The chosen picture is copied under images and named after the new recipe's uid, 1.
        Assert.True(File.Exists(UserFile("images/1.jpg")))
        Assert.Equal("true", Settings().NyttReceptUrlBugg)
        ' The new recipe shows under its category, under Favorites (node 1) grouped by category,
        ' and under the latest recipes (node 2). The browser title is polled because the web
        ' browser shows each page through BeginInvoke on the UI thread (see Engine.Show).
        Assert.Equal({"Soups [1]"}, Names(main.treeViewRecept.Nodes(0).Nodes))
        Assert.Equal({"Pea soup"}, Names(main.treeViewRecept.Nodes(1).Nodes(0).Nodes))
        Assert.Equal({"Pea soup"}, Names(main.treeViewRecept.Nodes(2).Nodes))
        Assert.True(WaitFor(Function() main.browserRecept.DocumentTitle = "Pea soup"))
        ' A second recipe of the same title is refused.
        main.btnNewRecipe.PerformClick()
        f = MyProject.Forms.frmRecipe
        f.cmbKategorier.SelectedIndex = 0
        f.txtTitel.Text = "Pea soup"
        f.txtIngredients.Text = "Peas"
        f.txtInstructions.Text = "Boil."
        ' Only the title clashes; the e-mail left empty passes the checks, and the recipe count
        ' stays 1.
        save("A recipe named 'Pea soup' already exists. Please choose another titel.")
        Assert.Equal(1, CInt(Query("SELECT Count(uid) FROM tblRecept;")(0, 0)))
    End Sub

    <Fact>
    Public Sub NewRecipeFromMenuKeepsInputAfterAMessage()
        If Isolated() Then Return
        Dim main = StartProgram()
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soups');")
        Dim bOpen As Boolean
        ' Answer runs this handler once the recipe form opens from the menu. Saving with no
        ' category gives a message, answered with OK; after Pump the form must still be showing
        ' with the title kept. Cancel then closes it.
        Answer(Of frmRecipe)(Sub(f)
                                 f.txtTitel.Text = "Pea soup"
                                 AnswerMessage("OK")
                                 f.cmdSave.PerformClick()
                                 Pump()
                                 bOpen = f.Visible AndAlso f.txtTitel.Text = "Pea soup"
                                 f.cmdCancel.PerformClick()
                             End Sub)
        main.NewRecipeToolStripMenuItem.PerformClick()
        Assert.Equal("Please choose a category for your new recipe.", Messages.Last())
        Assert.True(bOpen)
    End Sub

    <Fact>
    Public Sub DeletedFavouriteLeavesFavoritesAndTheProgramGoesOn()
        If Isolated() Then Return
        Dim main = StartProgram()
        Seed()
        ' Bean stew becomes a fourth recipe in Stews, and Pea soup and Fish stew become the
        ' favourites.
        Sql("INSERT INTO tblRecept (titel, kategori) VALUES ('Bean stew', 2);", "UPDATE tblRecept SET favorit=-1 WHERE uid IN (1, 3);")
        ReloadTree()
        ' Fish stew, a favourite, is the last recipe listed under the last category.
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes(1).Nodes(1)
        AnswerMessage("Yes")
        main.btnDeleteRecipe.PerformClick()
        ' Stews keeps only Bean stew, and Favorites drops its Stews group, which had no other
        ' favourite.
        Assert.Equal({"Bean stew"}, Names(main.treeViewRecept.Nodes(0).Nodes(1).Nodes))
        Assert.Equal({"Soups"}, Names(main.treeViewRecept.Nodes(1).Nodes))
        ' Pea soup, deleted from Favorites, takes its category there along.
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(1).Nodes(0).Nodes(0)
        AnswerMessage("Yes")
        main.btnDeleteRecipe.PerformClick()
        Assert.Empty(main.treeViewRecept.Nodes(1).Nodes)
        ' Two of the four recipes are left: Tomato soup and Bean stew.
        Assert.Equal({"Tomato soup"}, Names(main.treeViewRecept.Nodes(0).Nodes(0).Nodes))
        Assert.Equal(2, CInt(Query("SELECT Count(uid) FROM tblRecept;")(0, 0)))
    End Sub

    <Fact>
    Public Sub KeysInALabelEditOnlyEditTheLabel()
        If Isolated() Then Return
        Dim main = StartProgram()
        Seed()
        main.chkWebRank.Checked = False
        Dim pea As TreeNode = main.treeViewRecept.Nodes(0).Nodes(0).Nodes(0)
        main.treeViewRecept.SelectedNode = pea
        pea.BeginEdit()
        ' While the label is being edited, 5 and Backspace raised on the form neither rate nor
        ' delete: no message appears and the rating stays 4.
        Raise(main, "OnKeyUp", New KeyEventArgs(Keys.D5))
        Raise(main, "OnKeyUp", New KeyEventArgs(Keys.Back))
        ' EndEdit(True) cancels the edit, so the title stays as it was.
        pea.EndEdit(True)
        Assert.Empty(Messages)
        Assert.Equal(4, CInt(Query("SELECT rating FROM tblRecept WHERE uid=1;")(0, 0)))
        ' The same keys on the tree rate and delete.
        Raise(main, "OnKeyUp", New KeyEventArgs(Keys.D5))
        Assert.Equal(5, CInt(Query("SELECT rating FROM tblRecept WHERE uid=1;")(0, 0)))
        AnswerMessage("No")
        Raise(main, "OnKeyUp", New KeyEventArgs(Keys.Back))
        Assert.Equal("Are you sure you want to delete recipe Pea soup?", Messages.Last())
    End Sub

    <Fact>
    Public Sub EditRecipeReplacesAndDeletesPictureAfterAsking()
        If Isolated() Then Return
        Dim main = StartProgram()
        Seed()
        ' An existing picture for recipe 1, marked by the text old, so that the replacement can be
        ' seen.
        File.WriteAllText(UserFile("images/1.jpg"), "old")
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes(0).Nodes(0)
        main.btnEditRecipe.PerformClick()
        Dim f = MyProject.Forms.frmRecipe
        Assert.Equal("Edit recipe 'Pea soup'", f.Text)
        Assert.Equal("Peas", f.txtIngredients.Text)
        ' A file that is no picture, dropped on the field, is refused with a message.
        File.WriteAllText(UserFile("note.txt"), "Peas")
        ' A text file is dropped straight onto the field's OnDragDrop; the field stays empty and
        ' exactly one message is shown.
        Raise(f.txtPicture, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {UserFile("note.txt")}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal("", f.txtPicture.Text)
        Assert.Single(Messages)
        f.txtPicture.Text = UserFile("images/rcpdefault.jpg")
        ' Index 1 is Stews, category uid 2, and the reset brings the rating to 0; the Yes given
        ' next answers the replace question that Save asks.
        f.cmbKategorier.SelectedIndex = 1
        f.cmdResteRanking.PerformClick()
        AnswerMessage("Yes")
        f.cmdSave.PerformClick()
        Assert.Equal("This recipe already contains an picture. Do you want to replace it?", Messages.Last())
        Assert.NotEqual("old", File.ReadAllText(UserFile("images/1.jpg")))
        Assert.Equal({2, 0}, {CInt(Query("SELECT kategori FROM tblRecept WHERE uid=1;")(0, 0)), CInt(Query("SELECT rating FROM tblRecept WHERE uid=1;")(0, 0))})
        ' Pea soup has moved, so Soups falls from 2 to 1 and Stews rises from 1 to 2.
        Assert.Equal({"Soups [1]", "Stews [2]"}, Names(main.treeViewRecept.Nodes(0).Nodes))
        main.btnEditRecipe.PerformClick()
        f = MyProject.Forms.frmRecipe
        ' Deleting the picture is asked about on Save, and Yes removes images/1.jpg.
        f.cmdDelPicture.PerformClick()
        AnswerMessage("Yes")
        f.cmdSave.PerformClick()
        Assert.Equal("Do you really want to delete the picture for this recipe?", Messages.Last())
        Assert.False(File.Exists(UserFile("images/1.jpg")))
    End Sub

    <Fact>
    Public Sub RecipeRenameRefusesTakenTitle()
        If Isolated() Then Return
        Dim main = StartProgram()
        Seed()
        Dim pea As TreeNode = main.treeViewRecept.Nodes(0).Nodes(0).Nodes(0)
        ' A taken title is refused: the label goes back to Pea soup and a message names the clash.
        ' A free title is saved to uid 1.
        EditLabel(pea, "Tomato soup")
        Assert.Equal("Pea soup", pea.Text)
        Assert.Equal("Your cookbook already contains a recipe with the name Tomato soup. Please choose another name.", Messages.Last())
        EditLabel(pea, "Green pea soup")
        Assert.Equal("Green pea soup", Query("SELECT titel FROM tblRecept WHERE uid=1;")(0, 0))
    End Sub

    <Fact>
    Public Sub RecipesAreDeletedAfterAskingByButtonMenuAndKey()
        If Isolated() Then Return
        Dim main = StartProgram()
        Seed()
        Dim soups As TreeNode = main.treeViewRecept.Nodes(0).Nodes(0)
        ' The same question guards the button, the menu item and the Delete key; No keeps all
        ' three recipes.
        main.treeViewRecept.SelectedNode = soups.Nodes(0)
        AnswerMessage("No")
        main.btnDeleteRecipe.PerformClick()
        Assert.Equal("Are you sure you want to delete recipe Pea soup?", Messages.Last())
        Assert.Equal(3, CInt(Query("SELECT Count(uid) FROM tblRecept;")(0, 0)))
        AnswerMessage("Yes")
        main.btnDeleteRecipe.PerformClick()
        Assert.Equal("Soups [1]", soups.Text)
        main.treeViewRecept.SelectedNode = soups.Nodes(0)
        AnswerMessage("Yes")
        ' soups.Nodes(0) is now Tomato soup; once it is deleted, the emptied Soups category is no
        ' longer listed.
        main.DeleteSelectedRecipeToolStripMenuItem.PerformClick()
        Assert.Equal({"Stews [1]"}, Names(main.treeViewRecept.Nodes(0).Nodes))
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes(0).Nodes(0)
        AnswerMessage("Yes")
        Raise(main, "OnKeyUp", New KeyEventArgs(Keys.Delete))
        Assert.Equal(0, CInt(Query("SELECT Count(uid) FROM tblRecept;")(0, 0)))
        Assert.Equal("Number of recipes in your database: 0", main.lblAntalRecept.Text)
    End Sub

    <Fact>
    Public Sub CheckedSearchResultsAreDeleted()
        If Isolated() Then Return
        Dim main = StartProgram()
        Seed()
        ' Pea soup is made a favourite so that the delete can be seen to empty Favorites too.
        Sql("UPDATE tblRecept SET favorit=-1 WHERE uid=1;")
        ReloadTree()
        main.txtSearchRecipes.Text = "soup"
        main.cmdSearchRecipes.PerformClick()
        ' Checking the Soups category node of the results selects both of its recipes, hence 2 in
        ' the question, and leaves only Fish stew.
        main.treeViewSearch.Nodes(0).Nodes(0).Checked = True
        AnswerMessage("Yes")
        main.btnDeleteRecipe.PerformClick()
        Assert.Equal("Do you really want to delete all the selected recipes?" & vbCrLf & "2 will be deleted.", Messages.Last())
        Dim titles = Query("SELECT titel FROM tblRecept;")
        Assert.Equal({"Fish stew"}, Enumerable.Range(0, titles.GetLength(1)).Select(Function(i) CStr(titles(0, i))).ToArray())
        Assert.Empty(main.treeViewSearch.Nodes(0).Nodes(0).Nodes)
        Assert.Empty(main.treeViewRecept.Nodes(1).Nodes)
        ' Only the Stews entry is checked; entries starting with Soups are filtered out, whatever
        ' they show.
        Assert.Equal({"Stews [1]"}, Names(main.treeViewRecept.Nodes(0).Nodes).Where(Function(n) Not n.StartsWith("Soups")).ToArray())
    End Sub

    <Fact>
    Public Sub RatingByStarsMenuKeysAndReset()
        If Isolated() Then Return
        Dim main = StartProgram()
        Seed()
        main.chkWebRank.Checked = False
        ' Fish stew, recipe uid 3, is what the rating function reads.
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes(1).Nodes(0)
        Dim rating = Function() CInt(Query("SELECT rating FROM tblRecept WHERE uid=3;")(0, 0))
        Raise(main.picStar4, "OnClick", EventArgs.Empty)
        Assert.Equal(4, rating())
        ' The menu item gives 2 and the 5 key gives 5.
        main.StarsToolStripMenuItem.PerformClick()
        Assert.Equal(2, rating())
        Raise(main, "OnKeyUp", New KeyEventArgs(Keys.D5))
        Assert.Equal(5, rating())
        ' The page is polled because it is shown later on the UI thread. Five star.gif matches go
        ' with rating 5, and the fifth star picture is the full one.
        Assert.True(WaitFor(Function() Text.RegularExpressions.Regex.Matches(main.browserRecept.DocumentText, "star.gif").Count = 5))
        Assert.EndsWith("\star.gif", main.picStar5.ImageLocation)
        ' The reset brings the rating to 0, shows empty stars and clears ratingsubmited.
        main.cmdResteRanking.PerformClick()
        Assert.Equal(0, rating())
        Assert.EndsWith("\zerostar.gif", main.picStar1.ImageLocation)
        Assert.Equal(0, CInt(Query("SELECT ratingsubmited FROM tblRecept WHERE uid=3;")(0, 0)))
    End Sub

    <Fact>
    Public Sub FavouritesFollowTheBoxAndMenu()
        If Isolated() Then Return
        Dim main = StartProgram()
        Seed()
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes(1).Nodes(0)
        main.chkFavorite.Checked = True
        Assert.Equal({"Stews"}, Names(main.treeViewRecept.Nodes(1).Nodes))
        Assert.Equal({"Fish stew"}, Names(main.treeViewRecept.Nodes(1).Nodes(0).Nodes))
        Assert.True(CBool(Query("SELECT favorit FROM tblRecept WHERE uid=3;")(0, 0)))
        main.chkFavorite.Checked = False
        Assert.Empty(main.treeViewRecept.Nodes(1).Nodes)
        main.AddToFavoriteToolStripMenuItem.PerformClick()
        Assert.Equal({"Fish stew"}, Names(main.treeViewRecept.Nodes(1).Nodes(0).Nodes))
    End Sub

    <Fact>
    Public Sub SearchFindsWordsAndFiltersByRating()
        If Isolated() Then Return
        Dim main = StartProgram()
        Seed()
        Dim search = Function(sText As String, iRating As Integer) As String()
                         main.txtSearchRecipes.Text = sText
                         main.cmbRating.SelectedIndex = iRating
                         main.cmdSearchRecipes.PerformClick()
                         ' Each result is written as category/recipe, so one array checks both the
                         ' grouping and the order.
                         Return main.treeViewSearch.Nodes(0).Nodes.Cast(Of TreeNode).SelectMany(Function(k) k.Nodes.Cast(Of TreeNode).Select(Function(n) k.Text & "/" & n.Text)).ToArray()
                     End Function
        Assert.Equal({"Soups/Pea soup", "Soups/Tomato soup"}, search("soup", 0))
        Assert.Equal("Found 2 recipes", main.lblSearchResult.Text)
        ' A search switches to the second tab, index 1, which holds the results.
        Assert.Equal(1, main.tabTree.SelectedIndex)
        ' and is not searched as a word, and peas leaves only Pea soup.
        Assert.Equal({"Soups/Pea soup"}, search("soup and peas", 0))
        ' A text of only words under three letters searches nothing, as a short text does.
        Assert.Equal({"Soups/Pea soup"}, search("so up", 0))
        Assert.Equal({"Soups/Pea soup"}, search("so", 3))
        ' boil+so finds both soups, whose instructions read Boil., and not Fish stew, whose
        ' instructions read Stew.
        Assert.Equal({"Soups/Pea soup", "Soups/Tomato soup"}, search("boil+so", 0))
        ' Index 3 keeps Pea soup, rated 4, and drops Tomato soup, rated 2.
        Assert.Equal({"Soups/Pea soup"}, search("soup", 3))
        ' The label switches the filter to web ratings, where Tomato soup has 5 and Pea soup 1, so
        ' the result turns round; an empty text with index 5 filters by rating alone.
        main.lblBetyg.PerformClick()
        Assert.Equal("recipes webrated", main.lblBetyg.Text)
        Assert.Equal({"Soups/Tomato soup"}, search("soup", 3))
        Assert.Equal({"Soups/Tomato soup"}, search("", 5))
        ' Each of stew, fish and tomato matches some recipe, but no recipe holds all three, so
        ' nothing is found.
        Assert.Empty(search("stew fish tomato", 0))
        Assert.Equal("Found 0 recipes", main.lblSearchResult.Text)
    End Sub

    <Fact>
    Public Sub LatestRecipesFollowOptionsAndF5()
        If Isolated() Then Return
        Dim main = StartProgram()
        Seed()
        ' The latest recipes come in the reverse of Seed's insert order.
        Assert.Equal({"Fish stew", "Tomato soup", "Pea soup"}, Names(main.treeViewRecept.Nodes(2).Nodes))
        ' Options refuses a text that is not a number with a message and accepts 2 on the second
        ' OK, which limits the latest list to two.
        Answer(Of frmOptions)(Sub(f)
                                  f.txtNrLatestRecept.Text = "two"
                                  f.cmdOk.PerformClick()
                                  f.txtNrLatestRecept.Text = "2"
                                  f.cmdOk.PerformClick()
                              End Sub)
        main.OptionToolStripMenuItem.PerformClick()
        Assert.Equal("The value entered must be numeric.", Messages.Last())
        ' Bean stew goes in by SQL, so it shows only after the F5 reload: it heads the latest
        ' list, which now holds two, and Stews counts 2.
        Sql("INSERT INTO tblRecept (titel, kategori) VALUES ('Bean stew', 2);")
        Raise(main, "OnKeyUp", New KeyEventArgs(Keys.F5))
        Assert.Equal({"Bean stew", "Fish stew"}, Names(main.treeViewRecept.Nodes(2).Nodes))
        Assert.Equal({"Stews [2]"}, Names(main.treeViewRecept.Nodes(0).Nodes).Skip(1).ToArray())
    End Sub

End Class
