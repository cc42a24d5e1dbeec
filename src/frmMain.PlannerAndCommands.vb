' Runs the seven-day menu planner and the main window's commands. objKalender.Datum is day 0, and
' list boxes objLstBox(0) to objLstBox(6) with labels objLabel(0) to objLabel(6) show that day and
' the six after it. Dropping a recipe on a day list writes tblMatsedel rows through objRs, using
' iHashCode to tell a move between days from a new drop out of a tree view; each drop handler
' resets iHashCode to zero. PrintMatsedel fills an HTML template from the day lists and loads it
' into browserMatsedel, whose DocumentCompleted handler then opens the print dialog. The rest
' handles categories, recipe forms, help pages and recipe downloads.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' This function handles the drag and drop event of matsedelsdagarna
    Private Sub lstMatsedelDragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstMatsedel0.DragDrop, lstMatsedel1.DragDrop, lstMatsedel2.DragDrop, lstMatsedel3.DragDrop, lstMatsedel4.DragDrop, lstMatsedel5.DragDrop, lstMatsedel6.DragDrop
        Dim objSender As ListBox
        Dim i As Integer
        Dim datum As Date = objKalender.Datum

        objSender = DirectCast(sender, System.Windows.Forms.ListBox)

        ' A nonzero iHashCode that differs from the drop target means an item is being moved from
        ' one day list to another.
        If iHashCode <> 0 And iHashCode <> sender.GetHashCode Then ' Departure list box differs from the drop listbox

            ' Removes the selected item from whichever day list has focus, which is taken to be
            ' the list the drag started from.
            For i = 0 To 6
                If objLstBox(i).Focused Then
                    objLstBox(i).Items.Remove(objLstBox(i).SelectedItem)
                End If
            Next
            objSender.Items.Add(e.Data.GetData(DataFormats.Text, True))

            ' The day offset is the last character of the list box name, so the day lists must be
            ' named lstMatsedel0 to lstMatsedel6. For example, lstMatsedel3 with a calendar date
            ' of the 30th of a 30-day month gives the 3rd of the next month.
            datum = DateAdd(DateInterval.Day, CDbl(Mid$(objSender.Name, Len(objSender.Name), 1)), datum)
            ' The old row is deleted before the new one is inserted, using arrSelectedMatsedel(3)
            ' as the old date and arrSelectedMatsedel(2) as the recipe uid.
            objRs.UpdateRecordset("DELETE FROM tblMatsedel WHERE datum=#" & Format(arrSelectedMatsedel(3), "yyyy-MM-dd") & "# AND recept=" & arrSelectedMatsedel(2) & ";")
            ' The new date is built from unpadded year, month and day parts, unlike the yyyy-MM-dd
            ' format in the DELETE above.
            objRs.UpdateRecordset("INSERT INTO tblMatsedel (recept, datum) VALUES (" & arrSelectedMatsedel(2) & ", '" & Year(datum) & "-" & Month(datum) & "-" & DateAndTime.Day(datum) & "');")

            ' No item stays selected after a drop, so the buttons that act on a selected menu item
            ' are turned off.
            cmdShowRecept.Enabled = False
            cmdRemoveFromMatsedel.Enabled = False

        ElseIf iHashCode = 0 Then ' No departure list box

            ' A zero iHashCode is a drop from a tree view. The selection is cleared in every day
            ' list except the target.
            For i = 0 To 6
                If i <> CDbl(Mid$(objSender.Name, Len(objSender.Name), 1)) Then
                    objLstBox(i).SelectedIndex = -1
                End If
            Next

            objSender.Items.Add(e.Data.GetData(DataFormats.Text, True))

            datum = DateAdd(DateInterval.Day, CDbl(Mid$(objSender.Name, Len(objSender.Name), 1)), datum)

            ' Tab 0 takes the recipe from treeViewRecept and tab 1 from treeViewSearch. Node names
            ' are a one-character prefix followed by the recipe uid, and Mid from position 2 drops
            ' the prefix. On any other tab the title is still added to the list, but no row is
            ' written.
            Select Case Me.tabTree.SelectedIndex
                Case 0
                    objRs.UpdateRecordset("INSERT INTO tblMatsedel (recept, datum) VALUES (" & Mid(Me.treeViewRecept.SelectedNode.Name, 2) & ", '" & Year(datum) & "-" & Month(datum) & "-" & DateAndTime.Day(datum) & "');")
                Case 1
                    objRs.UpdateRecordset("INSERT INTO tblMatsedel (recept, datum) VALUES (" & Mid(Me.treeViewSearch.SelectedNode.Name, 2) & ", '" & Year(datum) & "-" & Month(datum) & "-" & DateAndTime.Day(datum) & "');")
            End Select

            cmdShowRecept.Enabled = False
            cmdRemoveFromMatsedel.Enabled = False
        ElseIf iHashCode = sender.GetHashCode Then

            ' Dropped back onto its own list, so nothing moves and the selection stays usable.
            cmdShowRecept.Enabled = True
            cmdRemoveFromMatsedel.Enabled = True

        End If
        ' Cleared so that a later drop is treated as a tree drop unless a new drag from a day list
        ' sets it again.
        iHashCode = 0

    End Sub

    ' This function handles the change of dates in the calendar
    Private Sub objKalender_KalenderClick() Handles objKalender.KalenderClick
        ' Rebuilds all seven day lists and labels, starting at objKalender.Datum and advancing one
        ' day per pass.
        Dim objRecordSet As Array
        Dim datum As Date = objKalender.Datum
        Dim i As Integer
        Dim j As Integer

        For i = 0 To 6
            objLstBox(i).Items.Clear()

            objRecordSet = objRs.GetRecordset("SELECT tblRecept.titel, tblRecept.uid FROM tblMatsedel INNER JOIN tblRecept ON tblMatsedel.recept = tblRecept.uid WHERE (((tblMatsedel.datum)=#" & Format(datum, "yyyy-MM-dd") & "#));")
            ' Rows arrive as a two-dimensional array indexed (column, row). A non-array result
            ' leaves that day's list empty.
            If IsArray(objRecordSet) Then
                For j = 0 To UBound(objRecordSet, 2)
                    objLstBox(i).Items.Add(objRecordSet(0, j))
                Next j
            End If

            objLabel(i).Text = WeekdayName(Weekday(datum, FirstDayOfWeek.Sunday), False, FirstDayOfWeek.Sunday) & ", " & MonthName(Month(datum), False) & " " & DateAndTime.Day(datum) & " " & Year(datum)

            ' Advances the date by hand, rolling over at month end. Day 31 of month 12 becomes day
            ' 1 of month 1 of the next year, and day 30 of a 30-day month becomes day 1 of the
            ' next month.
            If DateAndTime.Day(datum) = System.DateTime.DaysInMonth(Year(datum), Month(datum)) Then
                If Month(datum) + 1 = 13 Then
                    datum = DateSerial(Year(datum) + 1, 1, 1)
                Else
                    datum = DateSerial(Year(datum), Month(datum) + 1, 1)
                End If
            Else
                datum = DateSerial(Year(datum), Month(datum), DateAndTime.Day(datum) + 1)
            End If

        Next i
    End Sub

    Private Sub lstDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMatsedel0.DoubleClick, lstMatsedel1.DoubleClick, lstMatsedel2.DoubleClick, lstMatsedel3.DoubleClick, lstMatsedel4.DoubleClick, lstMatsedel5.DoubleClick, lstMatsedel6.DoubleClick
    End Sub

    ''' <summary>
    ''' Fires whenever browserMatsedel finishes loading, including the document that PrintMatsedel
    ''' assigns, so each print run ends in the print dialog.
    ''' </summary>
    Private Sub browserMatsedel_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles browserMatsedel.DocumentCompleted
        With Me
            .browserMatsedel.ShowPrintDialog()
        End With
    End Sub

    ''' <summary>
    ''' Builds a printable week menu from the menu.htm template under sUserPath and the current
    ''' contents of the seven day lists.
    ''' </summary>
    Public Sub PrintMatsedel()
        Dim iPointer1 As Integer
        Dim iPointer2 As Integer

        Dim dateloop As Date
        Dim dateloop_s As String
        Dim s As Integer

        Dim sFromDate As String = MonthName(Month(objKalender.Datum), False) & " " & DateAndTime.Day(objKalender.Datum)
        ' The end date is six days after the start, matching the seven lists.
        Dim sToDate As String = MonthName(Month(DateAdd(DateInterval.Day, 6, objKalender.Datum)), False) & " " & DateAndTime.Day(DateAdd(DateInterval.Day, 6, objKalender.Datum))

        Dim sMenuArea As String = ""
        Dim sRecipeArea As String = ""
        Dim sRecipes As String = ""
        Dim sMenuItems As String = ""

        Dim sHTML As String

        With Me

            sHTML = My.Computer.FileSystem.ReadAllText(sUserPath & "\" & "menu.htm")

            sHTML = Replace(sHTML, "[fromdate]", sFromDate)
            sHTML = Replace(sHTML, "[todate]", sToDate)

            ' Get the menu area
            iPointer1 = InStr(sHTML, "[menu]", CompareMethod.Text)
            iPointer2 = InStr(sHTML, "[/menu]", CompareMethod.Text)

            ' InStr positions are 1-based. Adding 8 skips the 6-character [menu] tag plus two more
            ' characters, so the template needs exactly two characters, such as a line break,
            ' after the tag. For example, with [menu] at position 10 the area starts at position
            ' 18 and ends just before [/menu].
            sMenuArea = Mid(sHTML, iPointer1 + 8, iPointer2 - (iPointer1 + 8))

            ' Now parse the menu area to get the menu item area and the recipe area
            iPointer1 = InStr(sMenuArea, "[menuitems]", CompareMethod.Text)
            iPointer2 = InStr(sMenuArea, "[/menuitems]", CompareMethod.Text)

            ' [menuitems] is 11 characters, so adding 13 again skips two characters after the tag.
            ' sRecipeArea is the per-recipe block inside the menu area.
            sRecipeArea = Mid(sMenuArea, iPointer1 + 13, iPointer2 - (iPointer1 + 13))

            ' Loop for 7 days, and add the title of each day in the title area
            For s = 0 To 6

                ' Each pass appends one copy of the menu area with [date] filled in, then expands
                ' that copy's recipe block into one block per list item.
                dateloop = DateAdd(DateInterval.Day, s, objKalender.Datum)

                dateloop_s = WeekdayName(Weekday(dateloop, FirstDayOfWeek.Sunday), False, FirstDayOfWeek.Sunday) & ", " & MonthName(Month(dateloop), False) & " " & DateAndTime.Day(dateloop)

                sRecipes = sRecipes & Replace(sMenuArea, "[date]", dateloop_s)

                ' Get the lisbox items and put them in the sRecipes
                For iPointer1 = 0 To objLstBox(s).Items.Count - 1
                    sMenuItems = sMenuItems & Replace(sRecipeArea, "[recipetitle]", objLstBox(s).Items.Item(iPointer1).ToString)
                Next iPointer1
                ' This matches only if [date] does not occur inside the recipe block; otherwise
                ' the day's copy no longer contains sRecipeArea unchanged and the recipes are not
                ' inserted.
                sRecipes = Replace(sRecipes, sRecipeArea, sMenuItems)
                sMenuItems = ""

            Next s

            ' Swaps the template's single menu area for the seven generated day blocks. The tags
            ' left around it are removed below.
            sHTML = Replace(sHTML, sMenuArea, sRecipes)

            ' Remove the tags
            sHTML = Replace(sHTML, "[menu]", "")
            sHTML = Replace(sHTML, "[/menu]", "")
            sHTML = Replace(sHTML, "[menuitems]", "")
            sHTML = Replace(sHTML, "[/menuitems]", "")

            ' Assigning DocumentText starts the load that ends in the DocumentCompleted print
            ' dialog.
            .browserMatsedel.DocumentText = sHTML

        End With
    End Sub

    Private Sub menuEditRecipe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEditRecipe.Click

        With Me
            ' The edit/new flag is set before frmRecipe opens. Here the form opens modeless with
            ' this form as owner.
            bNewRecipe = False
            frmRecipe.Show(Me)
        End With

    End Sub

    Private Sub menuNewRecipe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuNewRecipe.Click

        With Me
            bNewRecipe = True
            frmRecipe.Show(Me)
        End With

    End Sub

    Private Sub btnDeleteKategori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteKategori.Click
        With Me
            If .treeViewRecept.SelectedNode Is Nothing Then Exit Sub
            ' Only nodes whose name starts with 1 are categories. The characters after the prefix
            ' are the category uid.
            If Mid$(.treeViewRecept.SelectedNode.Name, 1, 1) <> "1" Then Exit Sub
            RaderaKategori(CInt(Mid$(.treeViewRecept.SelectedNode.Name, 2)))
        End With
    End Sub

    Private Sub btnEditKategori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditKategori.Click
        With Me
            If .treeViewRecept.SelectedNode Is Nothing Then Exit Sub
            If Mid$(.treeViewRecept.SelectedNode.Name, 1, 1) <> "1" Then Exit Sub
            ' Starts in-place label editing of the selected category node.
            .treeViewRecept.SelectedNode.BeginEdit()
        End With

    End Sub

    Private Sub btnNewKategori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewKategori.Click
        Dim sTemp As String = ""
        Dim sKategori As String
        Dim arrKategori As Array
        Dim arrNyKategori As Array
        With Me
            Select Case objUserInfo.Sprak
                Case enumSprak.Engelska
                    sTemp = "Type the name of the new category"
                Case enumSprak.Svenska
                    sTemp = "Ange ett namn på den nya kategorin"
            End Select

            ' An empty result, including a cancelled InputBox, adds nothing.
            sKategori = DoEscape(InputBox(sTemp))
            If sKategori <> "" Then
                ' Compares the escaped name, so duplicates are found by exact escaped text.
                arrKategori = objRs.GetRecordset("SELECT uid FROM tblKategorier WHERE kategori='" & sKategori & "';")
                If IsArray(arrKategori) = True Then
                    Select Case objUserInfo.Sprak
                        Case enumSprak.Engelska
                            MsgBox("You already have a category named " & sKategori & ". Please chose another name.")
                        Case enumSprak.Svenska
                            MsgBox("Det finns redan en kategori med namnet " & sKategori & ". Vänligen välj ett annat namn.")
                    End Select
                    Exit Sub
                Else
                    objRs.UpdateRecordset("INSERT INTO tblKategorier (kategori) VALUES ('" & sKategori & "');")
                    ' The new category is taken to be the row with the highest uid.
                    arrNyKategori = objRs.GetRecordset("SELECT TOP 1 uid, kategori FROM tblKategorier ORDER BY uid DESC;")
                    ' Adds the node under the first root node with key "1" plus the uid, so the
                    ' category buttons above accept it, and shows the unescaped name with a " [0]"
                    ' suffix.
                    .treeViewRecept.Nodes.Item(0).Nodes.Add("1" & arrNyKategori(0, 0), DoUnEscape(arrNyKategori(1, 0)) & " [0]", 0, 0)
                End If
            End If
        End With
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        With Me
            .Close()
        End With
    End Sub

    Private Sub EditSelectedRecipeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditSelectedRecipeToolStripMenuItem.Click
        With Me
            bNewRecipe = False
            ' Unlike menuEditRecipe_Click, this opens frmRecipe modally.
            frmRecipe.ShowDialog()
        End With
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

    Private Sub cmdSubmitRecipe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSubmitRecipe.Click
        SubmitRecept()
    End Sub

    Private Sub tmrTreeView_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrTreeView.Tick
        With Me
            ' Disabled first, so each start of the timer rebuilds the category tree and
            ' latest-recipes list only once.
            .tmrTreeView.Enabled = False
            ListaKategorier()
            SenasteRecepten(objUserInfo.NrLatestRecipes)
        End With
    End Sub

    Private Sub cmdDownloadRecipes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDownloadRecipes.Click
        Dim sUrl As String
        With Me
            ' With no recorded last update, the highest local uid from GetMaxUid becomes the
            ' starting point for the download.
            If objUserInfo.LastReceptUpdate = 0 Then
                objUserInfo.LastReceptUpdate = objRs.GetMaxUid
            End If
            ' The button stays disabled while browserUpdater loads the response, and
            ' iWebUpdaterStatus is set to 4 before navigating.
            .cmdDownloadRecipes.Enabled = False
            iWebUpdaterStatus = 4
            Select Case objUserInfo.Sprak
                Case enumSprak.Engelska
                    .lblStatus.Text = "Downloading recipes..."
                Case enumSprak.Svenska
                    .lblStatus.Text = "Laddar ner recept..."
            End Select

            ' The e-mail is percent-encoded with Uri.EscapeDataString, and lang carries the
            ' numeric value of the language enum.
            sUrl = "http://www.cookbook-updates.example/cookbook/_subs/getrecipes.asp?what=getrecipes" & _
            "&lastid=" & CStr(objUserInfo.LastReceptUpdate) & "&anvmail=" & Uri.EscapeDataString(objUserInfo.AnvMail) & "&lang=" & CStr(objUserInfo.Sprak)

            .browserUpdater.Navigate(sUrl)
        End With
    End Sub

    Private Sub cmdErecept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdErecept.Click
        With Me
            frmErecept.Show(Me)
        End With
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        With Me
            ' Opens the help page for the current language in the default handler. Any other
            ' language opens nothing.
            Select Case objUserInfo.Sprak
                Case enumSprak.Engelska
                    System.Diagnostics.Process.Start("http://www.cookbook-updates.example/cookbook/manualfaq.asp")
                Case enumSprak.Svenska
                    System.Diagnostics.Process.Start("http://www.cookbook-updates-se.example/cookbook/manualfaq.asp")
            End Select
        End With
    End Sub

    Private Sub NewRecipeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewRecipeToolStripMenuItem.Click
        bNewRecipe = True
        frmRecipe.ShowDialog()
    End Sub

    Private Sub DeleteSelectedRecipeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteSelectedRecipeToolStripMenuItem.Click
        With Me
            If .treeViewRecept.SelectedNode Is Nothing Then Exit Sub
            ' Recipe deletion runs only for nodes whose name starts with 2, 4 or 6.
            If Mid$(.treeViewRecept.SelectedNode.Name, 1, 1) = "2" Or Mid$(.treeViewRecept.SelectedNode.Name, 1, 1) = "4" Or Mid$(.treeViewRecept.SelectedNode.Name, 1, 1) = "6" Then RaderaRecept()
        End With
    End Sub
End Class
