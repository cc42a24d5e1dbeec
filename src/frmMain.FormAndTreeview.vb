Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Form"

    ''' <summary>
    ''' Prepares the main window in a fixed order. The database connection is opened first because
    ''' the tree and calendar calls below use objRs. The language can be chosen before any text is
    ''' set. Then come the trees, the seven menu lists with their day labels, and the licence state,
    ''' and an update check may follow.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iCount As Integer

        Call objRs.OpenDb()

        ' ShowDialog blocks until frmSprak closes, so the Select below reads objUserInfo.Sprak as
        ' it stands after the dialog.
        If bSelectSprak Then
            Call frmSprak.ShowDialog()
            frmSprak.TopMost = True
        End If
        ' The rating filter entries are added here rather than replaced, so cmbRating ends up with
        ' six entries only because Load runs once. Entry n means n stars or more, and entry 0
        ' means no minimum.
        Select Case objUserInfo.Sprak
            Case enumSprak.Engelska
                Me.FileToolStripMenuItem.Text = "File"
                Me.NewRecipeToolStripMenuItem.Text = "New recipe..."
                Me.EditSelectedRecipeToolStripMenuItem.Text = "Edit selected recipe..."
                Me.DeleteSelectedRecipeToolStripMenuItem.Text = "Delete selected recipe"
                Me.PageSetupToolStripMenuItem.Text = "Page setup..."
                Me.PrintToolStripMenuItem.Text = "Print..."
                Me.ExitToolStripMenuItem.Text = "Exit"
                Me.ToolStripMenuItem1.Text = "Tools"
                Me.OptionToolStripMenuItem.Text = "Options..."
                Me.HelpToolStripMenuItem.Text = "Help"
                Me.AboutToolStripMenuItem.Text = "About..."
                Me.HelpToolStripMenuItem1.Text = "Help..."
                Me.btnDeleteKategori.Text = "Delete selected category"
                Me.btnEditKategori.Text = "Edit category"
                Me.btnNewKategori.Text = "New category"
                Me.btnNewRecipe.Text = "New recipe"
                Me.btnEditRecipe.Text = "Edit recipe"
                Me.btnDeleteRecipe.Text = "Delete recipe"
                Me.cmdSearchRecipes.Text = "Search"
                Me.btnShowKalender.Text = "Show calendar"
                Me.btnPrint.Text = "Print..."
                Me.cmdResteRanking.Text = "Reset rating"
                Me.chkWebRank.Text = "Submit rating to Internet"
                Me.chkFavorite.Text = "Favorite"
                Me.cmdErecept.Text = "Mail recipe"
                Me.cmdGetWebRatings.Text = "Webratings"
                Me.cmdSubmitRecipe.Text = "Submit recipe"
                Me.cmdDownloadRecipes.Text = "Get recipes"
                Me.tabRecept.Text = "Recipes"
                Me.tabSearch.Text = "Searchresult"
                Me.lblStatus.Text = ""
                Me.menuSearchForUpdates.Text = "Search for updates"
                Me.cmdRemoveFromMatsedel.Text = "Remove"
                Me.cmdShowRecept.Text = "Show"
                Me.menyRegistrera.Text = "Register..."
                Me.btnInkopslista.Text = "Grocerylist"
                Me.btnInkopslista.ToolTipText = "Show Grocery List"
                Me.btnNewKategori.ToolTipText = "Add new category"
                Me.btnEditKategori.ToolTipText = "Edit selected category"
                Me.btnDeleteKategori.ToolTipText = "Delete selected category"
                Me.btnNewRecipe.ToolTipText = "Add new recipe"
                Me.btnEditRecipe.ToolTipText = "Edit selected recipe"
                Me.btnDeleteRecipe.ToolTipText = "Delete selected recipe"
                Me.lblSearch.Text = "Search:"
                Me.lblBetyg.Text = "recipes rated"
                Me.lblBetyg.ToolTipText = " Click to change between rating and webrating"
                Call Me.cmbRating.Items.Add("anything")
                Call Me.cmbRating.Items.Add("1 star or more")
                Call Me.cmbRating.Items.Add("2 stars or more")
                Call Me.cmbRating.Items.Add("3 stars or more")
                Call Me.cmbRating.Items.Add("4 stars or more")
                Call Me.cmbRating.Items.Add("5 stars")
            Case enumSprak.Svenska
                Me.FileToolStripMenuItem.Text = "Arkiv"
                Me.NewRecipeToolStripMenuItem.Text = "Nytt recept..."
                Me.EditSelectedRecipeToolStripMenuItem.Text = "Redigera valt recept..."
                Me.DeleteSelectedRecipeToolStripMenuItem.Text = "Radera valt recept"
                Me.PageSetupToolStripMenuItem.Text = "Utskriftsformat..."
                Me.PrintToolStripMenuItem.Text = "Skriv ut..."
                Me.ExitToolStripMenuItem.Text = "Avsluta"
                Me.ToolStripMenuItem1.Text = "Verktyg"
                Me.OptionToolStripMenuItem.Text = "Alternativ..."
                Me.HelpToolStripMenuItem.Text = "Hjälp"
                Me.AboutToolStripMenuItem.Text = "Om..."
                Me.HelpToolStripMenuItem1.Text = "Hjälp..."
                Me.btnDeleteKategori.Text = "Radera kategori"
                Me.btnEditKategori.Text = "Redigera kategori"
                Me.btnNewKategori.Text = "Ny kategori"
                Me.btnNewRecipe.Text = "Nytt recept"
                Me.btnEditRecipe.Text = "Redigera recept"
                Me.btnDeleteRecipe.Text = "Radera recept"
                Me.cmdSearchRecipes.Text = "Sök"
                Me.btnShowKalender.Text = "Visa kalender"
                Me.btnPrint.Text = "Skriv ut..."
                Me.cmdResteRanking.Text = "Återställ"
                Me.chkWebRank.Text = "Skicka betyg till Internet"
                Me.chkFavorite.Text = "Favorit"
                Me.cmdErecept.Text = "Maila recept"
                Me.cmdGetWebRatings.Text = "Onlinebetyg"
                Me.cmdSubmitRecipe.Text = "Skicka recept"
                Me.cmdDownloadRecipes.Text = "Hämta recept"
                Me.tabRecept.Text = "Recept"
                Me.tabSearch.Text = "Sökresultat"
                Me.lblStatus.Text = ""
                Me.menuSearchForUpdates.Text = "Sök efter uppdateringar"
                Me.cmdRemoveFromMatsedel.Text = "Ta bort"
                Me.cmdShowRecept.Text = "Visa"
                Me.menyRegistrera.Text = "Registrera..."
                Me.btnInkopslista.Text = "Inköpslista"
                Me.btnInkopslista.ToolTipText = "Visa inköpslistan"
                Me.btnNewKategori.ToolTipText = "Lägg till ny kategori"
                Me.btnEditKategori.ToolTipText = "Redigera kategori"
                Me.btnDeleteKategori.ToolTipText = "Radera kategori"
                Me.btnNewRecipe.ToolTipText = "Lägg till nytt recept"
                Me.btnEditRecipe.ToolTipText = "Redigera recept"
                Me.btnDeleteRecipe.ToolTipText = "Radera recept"
                Me.lblSearch.Text = "Sök:"
                Me.lblBetyg.Text = "recept med betyg"
                Me.lblBetyg.ToolTipText = "Klicka för att ändra mellan betyg och webbetyg"
                Call Me.cmbRating.Items.Add("inget eller högre")
                Call Me.cmbRating.Items.Add("1 stjärna eller högre")
                Call Me.cmbRating.Items.Add("2 stjärnor eller högre")
                Call Me.cmbRating.Items.Add("3 stjärnor eller högre")
                Call Me.cmbRating.Items.Add("4 stjärnor eller högre")
                Call Me.cmbRating.Items.Add("5 stjärnor")
        End Select

        ' Set application title
        Me.Text = System.Windows.Forms.Application.ProductName

        Call ListaKategorier()

        Call SenasteRecepten(objUserInfo.NrLatestRecipes)

        Me.pnlRecept.Dock = DockStyle.Fill
        ' The stored setting is assigned directly as a CheckState value, where 0 is unchecked, 1
        ' is checked and 2 is indeterminate.
        Me.chkWebRank.CheckState = objUserInfo.SubmitRating
        Me.pnlKalender.Dock = DockStyle.Fill

        ' Entry 0 means no rating filter, and cmdSearchRecipes_Click treats any SelectedIndex
        ' above 0 as a rating filter.
        Me.cmbRating.SelectedIndex = 0

        'Menyplanering ---------
        objLstBox(0) = Me.lstMatsedel0
        ' Indices 0 to 6 of objLstBox and objLabel stand for today and the six days after it, and
        ' the layout code below and in frmMain_Resize addresses them by that index.
        objLstBox(1) = Me.lstMatsedel1
        objLstBox(2) = Me.lstMatsedel2
        objLstBox(3) = Me.lstMatsedel3
        objLstBox(4) = Me.lstMatsedel4
        objLstBox(5) = Me.lstMatsedel5
        objLstBox(6) = Me.lstMatsedel6

        objLabel(0) = Me.lblMatsedel0
        objLabel(1) = Me.lblMatsedel1
        objLabel(2) = Me.lblMatsedel2
        objLabel(3) = Me.lblMatsedel3
        objLabel(4) = Me.lblMatsedel4
        objLabel(5) = Me.lblMatsedel5
        objLabel(6) = Me.lblMatsedel6

        ' Each list is a seventh of the panel height less the 19-pixel gap. For example, a
        ' 700-pixel panel gives 700 / 7 - 19 = 81. List 0 keeps its designer Top.
        objLstBox(0).Height = (Me.pnlKalender.Height / 7) - 19
        ' Label 0 takes the weekday of dDatum as the field holds it on entry, while labels 1 to 6
        ' are computed from today's date inside the loop.
        objLabel(0).Text = WeekdayName(Weekday(dDatum))
        objLstBox(0).Width = pnlKalender.Width - 223

        For iCount = 1 To 6
            objLstBox(iCount).Height = (Me.pnlKalender.Height / 7) - 19
            ' Each list starts 19 pixels below the bottom of the one before, so 81-pixel lists
            ' start 100 pixels apart.
            objLstBox(iCount).Top = objLstBox(iCount - 1).Top + objLstBox(iCount - 1).Height + 19
            objLstBox(iCount).Width = pnlKalender.Width - 223

            ' dDatum is a shared field, so after the loop it holds today plus six days. Weekday
            ' and WeekdayName use the same default first day, so a Monday plus 1 gives Tuesday's
            ' name.
            dDatum = DateAdd(DateInterval.Day, iCount, Date.Today)
            objLabel(iCount).Top = objLstBox(iCount).Top - 16
            objLabel(iCount).Text = WeekdayName(Weekday(dDatum))
        Next iCount

        ' Sätt texten till arbetsbänksinfo beroende på språk
        Select Case objUserInfo.Sprak
            ' The same language value picks the workbench help text, and other values leave the
            ' designer text.
            Case enumSprak.Engelska
                Me.lblMatsedelInfo.Text = "Drag and drop recipes from the recipelist on your left to one of the listboxes to your right." & vbCrLf & vbCrLf & "Change date by clicking the calendar above." & vbCrLf & vbCrLf & "The listboxes are arranged from the selected date and 7 days forward." & vbCrLf & vbCrLf & "To remove a recipe from your menu, click the remove button."
            Case enumSprak.Svenska
                Me.lblMatsedelInfo.Text = "Dra och släpp recept från listan till vänster till någon av boxarna till höger." & vbCrLf & vbCrLf & "Ändra datum genom att klicka på kalendern ovanför." & vbCrLf & vbCrLf & "Listboxarna är listade 7 dagar framåt från valt datum." & vbCrLf & vbCrLf & "För att radera ett recept, klicka på Ta bort-knappen."
        End Select

        ' The calendar handler is called directly, after the lists and labels have their positions
        ' and day names.
        Call objKalender_KalenderClick()

        ' Kontrollera licens
        Dim x() As String
        ' sReg is set only by a fourth field of "1", and it forces the update check at the end of
        ' Load.
        Dim sReg As Boolean

        ' The registration state is read as text from a file under sUserPath and split on "|".
        ' With no file, or with field 2 equal to "0", the Register menu item stays visible, Licens
        ' becomes "Trialversion" and frmLogin opens.
        If My.Computer.FileSystem.FileExists(sUserPath & "\images\star.jpg") Then
            x = Split(My.Computer.FileSystem.ReadAllText(sUserPath & "\images\star.jpg"), "|")
            If IsArray(x) Then
                ' sReg needs exactly four fields. For example, "a|b|c|1" sets it, but "a|b|c|1|x"
                ' and "a|b|c|0" do not.
                If UBound(x) = 3 Then
                    If x(3) = "1" Then
                        sReg = True
                    End If
                End If
                ' Any field 2 other than "0", such as "c" in "a|b|c|1", hides the Register item
                ' and is stored as both the licence and the user's mail.
                If x(2) <> "0" Then
                    Me.menyRegistrera.Visible = False
                    objUserInfo.Licens = x(2)
                    objUserInfo.AnvMail = x(2)
                    Me.Enabled = True
                Else
                    Me.menyRegistrera.Visible = True
                    objUserInfo.Licens = "Trialversion"
                    ' Show with this form as owner is modeless, so Load continues and the update
                    ' check below still runs while frmLogin is open.
                    Call frmLogin.Show(Me)
                    Call frmLogin.BringToFront()
                End If
            End If
        Else
            Me.menyRegistrera.Visible = True
            objUserInfo.Licens = "Trialversion"
            Call frmLogin.Show(Me)
            Call frmLogin.BringToFront()
        End If

        ' Either condition alone starts the check: the CheckForUpdates setting equal to 1, or a
        ' fourth field of "1" in the file.
        If objUserInfo.CheckForUpdates = 1 Or sReg Then
            Call CheckForUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Closes the connection and saves the settings. iWinMaximized is kept current by
    ''' frmMain_Resize, and it is copied into objUserInfo.WinMaximized before SaveSettings so the
    ''' last normal or maximized state is stored. Afterwards objRs and objUserInfo are Nothing, so
    ''' nothing may use them once this handler has run.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call objRs.CloseDb()
        objRs = Nothing

        objUserInfo.WinMaximized = iWinMaximized
        Call objUserInfo.SaveSettings()
        objUserInfo = Nothing
    End Sub

#End Region

#Region "Treeview"

    ''' <summary>
    ''' Checking or unchecking a node whose name starts with "0" or "1" copies the state to each
    ''' direct child. Each assignment raises AfterCheck again for that child, so the state spreads
    ''' further down through children whose names also start with "0" or "1". Other children stop
    ''' the cascade.
    ''' </summary>
    Private Sub treeViewSearch_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeViewSearch.AfterCheck
        Dim iTel As Integer

        If Mid(e.Node.Name, 1, 1) = "0" Then
            For iTel = 0 To e.Node.Nodes.Count - 1
                If e.Node.Checked Then
                    e.Node.Nodes(iTel).Checked = True
                Else
                    e.Node.Nodes(iTel).Checked = False
                End If
            Next
        End If
        If Mid(e.Node.Name, 1, 1) = "1" Then
            For iTel = 0 To e.Node.Nodes.Count - 1
                If e.Node.Checked Then
                    e.Node.Nodes(iTel).Checked = True
                Else
                    e.Node.Nodes(iTel).Checked = False
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Handles label edits in both trees. The first character of the node name picks the kind: 2, 4
    ''' or 6 is a recipe, and 1 is a category followed by its uid. Every other kind, and every empty
    ''' label, cancels the edit.
    ''' </summary>
    Private Sub treeViewRecept_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treeViewRecept.AfterLabelEdit, treeViewSearch.AfterLabelEdit
        Dim arrKategori As Array
        Dim iUid As Integer
        Dim iAntalNoder As Integer
        Dim iIndex As Integer
        Dim sNamn As String
        Dim sKat As String
        Dim sMsg As String = ""

        ' In Visual Basic string comparison Nothing equals "", so both label tests below reject
        ' the same cases, including an edit left without a new label.
        If Mid(e.Node.Name, 1, 1) = "2" Or Mid(e.Node.Name, 1, 1) = "4" Or Mid(e.Node.Name, 1, 1) = "6" Then
            ' Node is a recipe
            If e.Label <> Nothing And e.Label <> "" Then
                ' Kolla så att det inte finns någon annan med samma namn
                arrKategori = objRs.GetRecordset("SELECT uid FROM tblRecept WHERE titel='" & DoEscape(e.Label) & "';")
                ' The title is looked up after DoEscape, and any matching row counts as taken.
                If Not IsArray(arrKategori) Then
                    ' Namnet är tillgängligt
                    objRs.UpdateRecordset("UPDATE tblRecept SET titel='" & DoEscape(e.Label) & "' WHERE uid=" & arrRecept(0, 0) & ";")
                    ' The rename goes to the recipe in row 0 of arrRecept, whose field 0 is used
                    ' as the uid and field 1 as the title, and not to a uid read from the edited
                    ' node. The cached title gets the same escaped text that was written to the
                    ' database.
                    arrRecept(1, 0) = DoEscape(e.Label)
                    Call VisaRecept(arrRecept(0, 0), False)

                    e.Node.EndEdit(True)
                Else
                    ' Namnet är upptaget
                    e.CancelEdit = True

                    Select Case objUserInfo.Sprak
                        Case enumSprak.Engelska
                            Call MsgBox("Your cookbook already contains a recipe with the name " & e.Label & ". Please choose another name.")
                        Case enumSprak.Svenska
                            Call MsgBox("Det finns redan ett recept med titeln " & e.Label & ". Vänligen välj ett annat namn.")
                    End Select
                End If
            Else
                ' Det är inte tillåtet med recept som saknar namn
                e.CancelEdit = True
            End If
        Else
            ' A category node's name is "1" followed by its uid. For example, the name "112" gives
            ' category 12.
            If Mid(e.Node.Name, 1, 1) = "1" Then
                If e.Label <> Nothing And e.Label <> "" Then
                    iUid = CInt(Mid(e.Node.Name, 2))
                    sNamn = DoEscape(e.Label)
                    ' The category's node under Cookbooks, whichever tree the edited node is in.
                    Dim nodKategori As TreeNode = treeViewRecept.Nodes(0).Nodes(e.Node.Name)
                    ' The text and the count come from the browse tree's node with the same name,
                    ' whichever tree was edited. GetNodeCount(True) counts all descendants of that
                    ' node.
                    sKat = nodKategori.Text
                    iAntalNoder = nodKategori.GetNodeCount(True)

                    ' Ta bort eventuell nod count i kategorinamnen
                    iIndex = InStr(sNamn, " [", CompareMethod.Text)
                    ' Display texts carry a " [n]" suffix, and everything from the first " [" on
                    ' is dropped. For example, "Soppor [12]" becomes "Soppor".
                    If iIndex > 0 Then
                        sNamn = Mid(sNamn, 1, iIndex - 1)
                    End If

                    iIndex = InStr(sKat, " [", CompareMethod.Text)
                    If iIndex > 0 Then
                        sKat = Mid(sKat, 1, iIndex - 1)
                    End If

                    ' A name that differs from the old one only in letter case, or not at all,
                    ' counts as no change and is cancelled before any database work.
                    If LCase(sNamn) = LCase(sKat) Then
                        e.CancelEdit = True
                        Exit Sub
                    End If

                    ' The escaped name goes straight into the query text. An empty result means no
                    ' category holds that name yet.
                    arrKategori = objRs.GetRecordset("SELECT uid FROM tblKategorier WHERE kategori='" & sNamn & "';")
                    ' Kolla så att det inte finns någon annan med samma namn
                    If Not IsArray(arrKategori) Then
                        ' Namnet är tillgängligt
                        objRs.UpdateRecordset("UPDATE tblKategorier SET kategori='" & sNamn & "' WHERE uid=" & iUid & ";")
                        ' The suffix uses the count read before the edit. For example, renaming
                        ' "Soppor [12]" to "Grytor" gives "Grytor [12]".
                        nodKategori.Text = sNamn & " [" & CStr(iAntalNoder) & "]"
                    Else
                        ' Namnet är upptaget
                        Select Case objUserInfo.Sprak
                            Case enumSprak.Engelska
                                sMsg = "Your cookbook already contains a category with the name " & sNamn & "." & vbCrLf & "Do you want to move all recipes from category " & sKat & " to category " & sNamn & "?"
                            Case enumSprak.Svenska
                                sMsg = "Det finns redan en kategori med namnet " & sNamn & "." & vbCrLf & "Vill du flytta alla recept från " & sKat & " till kategori " & sNamn & "?"
                        End Select

                        ' DefaultButton2 makes No the default, so pressing Enter keeps both
                        ' categories. Yes merges this category into the one that already has the
                        ' name.
                        If MsgBox(sMsg, MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            'Flytta alla recept i kategorin till kategorin med det nya namnet
                            e.CancelEdit = True
                            e.Node.EndEdit(True)

                            ' Recipes are moved before the old row is deleted. For example,
                            ' renaming category 7 to a name held by category 3 sets kategori=3 on
                            ' every recipe that had 7, then removes row 7. arrKategori(0, 0) is
                            ' the first matching category.
                            objRs.UpdateRecordset("UPDATE tblRecept SET kategori=" & arrKategori(0, 0) & " WHERE kategori=" & iUid & ";")
                            objRs.UpdateRecordset("DELETE FROM tblKategorier WHERE uid=" & iUid & ";")

                            ' The tree is not changed inside this edit event; tmrTreeView is
                            ' enabled and the handler returns.
                            Me.tmrTreeView.Enabled = True
                        Else
                            ' No cancels the rename, so the database and the node keep the old
                            ' name.
                            e.CancelEdit = True
                        End If
                    End If
                Else
                    ' Det är inte tillåtet med kategorier som saknar namn
                    e.CancelEdit = True
                End If
            Else
                ' Det är inte tillåtet att redigera namnet på andra noder än kategorier och recept
                e.CancelEdit = True
            End If
        End If
    End Sub

#End Region

End Class
