Imports System.Reflection
Imports FennoZa.My

' The weekly menu planner with its calendar, the options and settings, and the grocery list.
Public Class PlannerTests

    ''' <summary>
    ''' Item texts of a list box, for comparing against a string array.
    ''' </summary>
    Private Shared Function Items(ByVal lst As ListBox) As String()
        Return lst.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function

    Private Shared Function Drop(ByVal sText As String) As DragEventArgs
        ' Drag payload with the recipe title as text; key state and position are zero and Copy is
        ' the effect.
        Return New DragEventArgs(New DataObject(DataFormats.Text, sText), 0, 0, 0, DragDropEffects.All, DragDropEffects.Copy)
    End Function

    <Fact>
    Public Sub MenuPlannerPlansMovesShowsAndRemoves()
        If Isolated() Then Return
        ' On a machine whose dates read day first.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Dim main = StartProgram()
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soups');",
            "INSERT INTO tblRecept (titel, kategori) VALUES ('Pea soup', 1);")
        ReloadTree()
        main.btnShowKalender.PerformClick()
        Assert.True(main.pnlKalender.Visible)
        ' The calendar shows whole: its month arrows and every day lie inside it.
        Dim rKalender As Drawing.Rectangle = main.objKalender.RectangleToScreen(main.objKalender.ClientRectangle)
        Assert.All(FindAll(Of Label)(main.objKalender).Where(Function(l) l.Visible), Sub(l) Assert.True(rKalender.Contains(l.RectangleToScreen(l.ClientRectangle)), l.Name))
        ' To the last day of next month, where the day lists run into the month after.
        Dim dLast As Date = New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(2).AddDays(-1)
        ' One click forward shows next month, the month of dLast.
        Raise(main.objKalender.lblNextMonth, "OnClick", EventArgs.Empty)
        Assert.Equal(MonthName(dLast.Month), main.objKalender.lblMonth.Text)
        Raise(FindAll(Of Label)(main.objKalender).First(Function(l) l.Name.StartsWith("lblDay") AndAlso l.Text = CStr(dLast.Day)), "OnClick", EventArgs.Empty)
        Assert.Equal(dLast, main.objKalender.Datum)
        ' Weekday counts from Sunday to match the FirstDayOfWeek given to WeekdayName; the first
        ' day list's heading names the chosen date.
        Assert.Equal(WeekdayName(Weekday(dLast), False, FirstDayOfWeek.Sunday) & ", " & MonthName(dLast.Month) & " " & dLast.Day & " " & dLast.Year, main.lblMatsedel0.Text)
        ' A recipe dragged from the tree onto the fourth day.
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes(0).Nodes(0)
        Raise(main.lstMatsedel3, "OnDragDrop", Drop("Pea soup"))
        ' The fourth list is three days after the chosen date, so the row is stored for dLast plus
        ' 3, in the month after next, as yyyy-MM-dd.
        Assert.Equal(dLast.AddDays(3).ToString("yyyy-MM-dd"), Query("SELECT datum FROM tblMatsedel;")(0, 0))
        ' Leaving for today and coming back to the same day refills the lists, so the entry must
        ' come from the table.
        main.objKalender.cmdToday.PerformClick()
        Raise(main.objKalender.lblNextMonth, "OnClick", EventArgs.Empty)
        Raise(FindAll(Of Label)(main.objKalender).First(Function(l) l.Name.StartsWith("lblDay") AndAlso l.Text = CStr(dLast.Day)), "OnClick", EventArgs.Empty)
        Assert.Equal({"Pea soup"}, Items(main.lstMatsedel3))
        ' A click on the entry shows the recipe; the entry then moves to the sixth day.
        main.lstMatsedel3.SelectedIndex = 0
        ' The mouse-down on the selected entry enables Show and Remove and displays the recipe.
        Raise(main.lstMatsedel3, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.True(main.cmdShowRecept.Enabled And main.cmdRemoveFromMatsedel.Enabled)
        Assert.True(WaitFor(Function() main.browserRecept.DocumentTitle = "Pea soup"))
        ' The private iHashCode field is set by reflection to the source list's hash code, so the
        ' following drop onto the sixth list counts as a move from the fourth: the row's date
        ' becomes dLast plus 5 and the row count stays 1.
        GetType(frmMain).GetField("iHashCode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(main, CLng(main.lstMatsedel3.GetHashCode()))
        Raise(main.lstMatsedel5, "OnDragDrop", Drop("Pea soup"))
        Assert.Equal(dLast.AddDays(5).ToString("yyyy-MM-dd"), Query("SELECT datum FROM tblMatsedel;")(0, 0))
        Assert.Equal(1, CInt(Query("SELECT Count(uid) FROM tblMatsedel;")(0, 0)))
        ' Show, then Remove.
        main.lstMatsedel5.SelectedIndex = 0
        Raise(main.lstMatsedel5, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        main.cmdShowRecept.PerformClick()
        ' Showing the recipe leaves the calendar view and unchecks its button.
        Assert.Equal(CheckState.Unchecked, main.btnShowKalender.CheckState)
        main.cmdRemoveFromMatsedel.PerformClick()
        ' Query gives Nothing when no row matches, so the row is gone.
        Assert.Null(Query("SELECT uid FROM tblMatsedel;"))
        Assert.Empty(Items(main.lstMatsedel5))
        Assert.False(main.cmdRemoveFromMatsedel.Enabled)
        main.objKalender.cmdToday.PerformClick()
        ' Today brings the calendar back after browsing to another month.
        Assert.Equal(Date.Today, main.objKalender.Datum)
    End Sub

    <Fact>
    Public Sub OptionsAreSavedAndLanguageChangeAsksForRestart()
        If Isolated() Then Return
        Dim main = StartProgram()
        Dim sEmpty As String = ""
        ' The first OK with an empty count is refused; the title and message are captured while
        ' the dialog is still open, and the second OK with valid values closes it.
        Answer(Of frmOptions)(Sub(f)
                                  f.txtNrLatestRecept.Text = ""
                                  f.cmdOk.PerformClick()
                                  sEmpty = f.Text & ": " & Messages.Last()
                                  f.txtNrLatestRecept.Text = "7"
                                  f.chkUpdatesStartup.Checked = False
                                  f.chkSubmitRecept.Checked = True
                                  f.cmbSprak.SelectedIndex = 1
                                  f.cmdOk.PerformClick()
                              End Sub)
        ' Answers queued, in order, for the message boxes that follow; the No declines the restart
        ' so the test keeps running.
        AnswerMessage("OK")
        AnswerMessage("No")
        main.OptionToolStripMenuItem.PerformClick()
        Assert.Equal("Options: The value entered must be numeric.", sEmpty)
        Assert.Equal("FennoZa måste startas om för att ändringarna ska genomföras. Vill du starta om nu?", Messages.Last())
        Dim sSettings As String = File.ReadAllText(UserFile("userinfo.dat"))
        ' Checkboxes are written as 0 and 1, the language as the combo index.
        Assert.Contains("<sprak>1</sprak>", sSettings)
        Assert.Contains("<latestrecipes>7</latestrecipes>", sSettings)
        Assert.Contains("<checkforupdates>0</checkforupdates>", sSettings)
        Assert.Contains("<submitrecipes>1</submitrecipes>", sSettings)
        ' The Swedish recipe database, once it is there, is chosen in the same dialog.
        File.Copy(UserFile("main.rcp"), UserFile("mainswe.rcp"))
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soppor');")
        ' Mono shows a dialog a second time outside Application.OpenForms, where the test finds
        ' its dialogs: the second Options dialog is a new one.
        MyProject.Forms.frmOptions = Nothing
        Answer(Of frmOptions)(Sub(f)
                                  ' Index 1 picks the copy just made; choosing it also sets DbLang
                                  ' to 1.
                                  f.cmbReceptDatabas.SelectedIndex = 1
                                  f.cmdOk.PerformClick()
                              End Sub)
        AnswerMessage("No")
        main.OptionToolStripMenuItem.PerformClick()
        Assert.EndsWith("\mainswe.rcp", Settings().DatabasPath)
        Assert.Equal("1", Settings().DbLang)
        Assert.Null(Query("SELECT uid FROM tblKategorier WHERE kategori='Soppor';"))
    End Sub

    <Fact>
    Public Sub SettingsAreWrittenOnClose()
        If Isolated() Then Return
        Dim main = StartProgram()
        Sql("INSERT INTO tblKategorier (kategori) VALUES ('Soups');",
            "INSERT INTO tblRecept (titel, kategori) VALUES ('Pea soup', 1);")
        ReloadTree()
        main.treeViewRecept.SelectedNode = main.treeViewRecept.Nodes(0).Nodes(0).Nodes(0)
        ' Exit writes the settings, including the selection made just above.
        main.ExitToolStripMenuItem.PerformClick()
        Dim sSettings As String = File.ReadAllText(UserFile("userinfo.dat"))
        Assert.Contains("<lastselectedrecept>1</lastselectedrecept>", sSettings)
        Assert.Contains("<lastselectedkategori>0</lastselectedkategori>", sSettings)
        Assert.Contains("<sprak>0</sprak>", sSettings)
    End Sub

    <Fact>
    Public Sub SettingsAreReadAtStart()
        If Isolated() Then Return
        ' The database is filled before the program starts, taking the category uid by subquery
        ' rather than assuming its value.
        Dim db As New ADODB.Connection
        db.Open("Data Source=" & UserFile("main.rcp"))
        db.Execute("INSERT INTO tblKategorier (kategori) VALUES ('Soppor');")
        db.Execute("INSERT INTO tblRecept (titel, kategori) SELECT 'Ärtsoppa', uid FROM tblKategorier WHERE kategori='Soppor';")
        db.Execute("INSERT INTO tblRecept (titel, kategori) SELECT 'Fisksoppa', uid FROM tblKategorier WHERE kategori='Soppor';")
        db.Close()
        ' The settings file is written by hand in the tag format the program reads; the database
        ' path uses backslashes, as the program's own paths do.
        File.WriteAllText(UserFile("userinfo.dat"), "<lastselectedrootnode>0</lastselectedrootnode><lastselectedkategori>0</lastselectedkategori><lastselectedrecept>1</lastselectedrecept>" &
                          "<databaspath>" & Environment.GetEnvironmentVariable("HOME") & "\Velvelix\Cookbook\main.rcp</databaspath><sprak>1</sprak><winmaximized>2</winmaximized>")
        Dim main = StartProgram(bStartingCategories:=True)
        ' With sprak present in the settings, the language dialog is not shown.
        Assert.DoesNotContain("frmSprak", Shown)
        Assert.Equal("Kokböcker", main.treeViewRecept.Nodes(0).Text)
        ' lastselectedrecept 1 reselects the first recipe inserted, Ärtsoppa.
        Assert.Equal("Ärtsoppa", main.treeViewRecept.SelectedNode.Text)
        ' Mono reports a window its window manager maximized as Normal: the window's size tells.
        Assert.True(WaitFor(Function() main.Width >= Screen.PrimaryScreen.WorkingArea.Width))
    End Sub

    <Fact>
    Public Sub GroceryListButtonShowsAndHidesItsPanel()
        If Isolated() Then Return
        Dim main = StartProgram()
        ' Each click toggles the grocery list panel.
        main.btnInkopslista.PerformClick()
        Assert.True(main.panelInkopslista.Visible)
        main.btnInkopslista.PerformClick()
        Assert.False(main.panelInkopslista.Visible)
    End Sub

End Class
