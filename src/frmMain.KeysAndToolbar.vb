' Routes keyboard, toolbar, menu and drag input on the main form to recipe, category, search,
' calendar and print operations defined elsewhere in the class. The tree a command acts on follows
' tabTree.SelectedIndex: 0 for treeViewRecept, 1 for treeViewSearch. Whether the command applies
' depends on the first character of the selected node's Name: 2, 4 and 6 are handled as recipes
' and 1 as a category. iCurrentWindow, set by the calendar toggle, picks the target for printing
' and page setup. Resizing lays out seven calendar list boxes with their labels, and recipe nodes
' dragged out of treeViewRecept can be dropped on those lists as text.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a key goes down while browserRecept has focus, and applies the same shortcuts as
    ''' frmMain_KeyUp: digits 1 to 5 rate, Delete or Backspace removes, and F5 reloads. Unlike
    ''' frmMain_KeyUp, it does not skip a node whose label is being edited.
    ''' </summary>
    Private Sub browserRecept_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles browserRecept.PreviewKeyDown

        ' Exit Select in the branches below leaves only this block, so the F5 check after it still
        ' runs when nothing is selected.
        Select Case tabTree.SelectedIndex
            Case 0
                If treeViewRecept.SelectedNode Is Nothing Then Exit Select
                ' Only the first character of the node Name picks the action. For a category node,
                ' the rest of the Name is its numeric id, which is passed to RaderaKategori below.
                Select Case Mid$(treeViewRecept.SelectedNode.Name, 1, 1)
                    Case "2", "4", "6"
                        ' Only the top-row digit keys Keys.D1 through Keys.D5 count; numeric
                        ' keypad digits have other key codes and fall through. The digit maps
                        ' straight to the score, so D3 gives SetReceptRanking(arrRecept(0, 0), 3).
                        ' The recipe comes from arrRecept(0, 0), not from the node.
                        If e.KeyCode >= Keys.D1 And e.KeyCode <= Keys.D5 Then
                            Select Case e.KeyCode
                                Case Keys.D1
                                    SetReceptRanking(arrRecept(0, 0), 1)
                                Case Keys.D2
                                    SetReceptRanking(arrRecept(0, 0), 2)
                                Case Keys.D3
                                    SetReceptRanking(arrRecept(0, 0), 3)
                                Case Keys.D4
                                    SetReceptRanking(arrRecept(0, 0), 4)
                                Case Keys.D5
                                    SetReceptRanking(arrRecept(0, 0), 5)
                            End Select

                        ElseIf e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                            RaderaRecept()
                        End If
                    Case "1"
                        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                            ' Mid$ from position 2 drops the type character, so a Name of "17"
                            ' deletes category 7. CInt throws if the remainder is not numeric.
                            RaderaKategori(CInt(Mid$(treeViewRecept.SelectedNode.Name, 2)))
                        End If
                End Select
            Case 1
                If treeViewSearch.SelectedNode Is Nothing Then Exit Select
                Select Case Mid$(treeViewSearch.SelectedNode.Name, 1, 1)
                    Case "2", "4", "6"
                        If e.KeyCode >= Keys.D1 And e.KeyCode <= Keys.D5 Then
                            Select Case e.KeyCode
                                Case Keys.D1
                                    SetReceptRanking(arrRecept(0, 0), 1)
                                Case Keys.D2
                                    SetReceptRanking(arrRecept(0, 0), 2)
                                Case Keys.D3
                                    SetReceptRanking(arrRecept(0, 0), 3)
                                Case Keys.D4
                                    SetReceptRanking(arrRecept(0, 0), 4)
                                Case Keys.D5
                                    SetReceptRanking(arrRecept(0, 0), 5)
                            End Select

                        ElseIf e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                            RaderaReceptSearch()
                        End If
                    ' In the search tree, Delete or Backspace reaches RaderaReceptSearch for any
                    ' other prefix too, unlike the category case on the first tab.
                    Case Else
                        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                            RaderaReceptSearch()
                        End If
                End Select
        End Select


        ' Checked after the tab logic and regardless of the selection. The tree is disabled while
        ' ListaKategorier and SenasteRecepten rebuild it, so it takes no input mid-reload. The
        ' number of latest recipes comes from objUserInfo.NrLatestRecipes.
        If e.KeyCode = Keys.F5 Then
            treeViewRecept.Enabled = False
            ListaKategorier()
            SenasteRecepten(objUserInfo.NrLatestRecipes)
            treeViewRecept.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' This handler sees keys from child controls only while KeyPreview is True. The search box
    ''' turns it off while focused; keys typed into a tree label's edit box are left to the label.
    ''' </summary>
    Private Sub frmMain_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case tabTree.SelectedIndex
            Case 0
                ' IsEditing stops digits and Delete typed into a node label's edit box from rating
                ' or deleting the recipe.
                If treeViewRecept.SelectedNode Is Nothing OrElse treeViewRecept.SelectedNode.IsEditing Then Exit Select
                Select Case Mid$(treeViewRecept.SelectedNode.Name, 1, 1)
                    Case "2", "4", "6"
                        If e.KeyCode >= Keys.D1 And e.KeyCode <= Keys.D5 Then
                            Select Case e.KeyCode
                                Case Keys.D1
                                    SetReceptRanking(arrRecept(0, 0), 1)
                                Case Keys.D2
                                    SetReceptRanking(arrRecept(0, 0), 2)
                                Case Keys.D3
                                    SetReceptRanking(arrRecept(0, 0), 3)
                                Case Keys.D4
                                    SetReceptRanking(arrRecept(0, 0), 4)
                                Case Keys.D5
                                    SetReceptRanking(arrRecept(0, 0), 5)
                            End Select

                        ElseIf e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                            RaderaRecept()
                        End If
                    Case "1"
                        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                            RaderaKategori(CInt(Mid$(treeViewRecept.SelectedNode.Name, 2)))
                        End If
                End Select
            Case 1
                ' The same IsEditing guard applies to labels edited in the search tree.
                If treeViewSearch.SelectedNode Is Nothing OrElse treeViewSearch.SelectedNode.IsEditing Then Exit Select
                Select Case Mid$(treeViewSearch.SelectedNode.Name, 1, 1)
                    Case "2", "4", "6"
                        If e.KeyCode >= Keys.D1 And e.KeyCode <= Keys.D5 Then
                            Select Case e.KeyCode
                                Case Keys.D1
                                    SetReceptRanking(arrRecept(0, 0), 1)
                                Case Keys.D2
                                    SetReceptRanking(arrRecept(0, 0), 2)
                                Case Keys.D3
                                    SetReceptRanking(arrRecept(0, 0), 3)
                                Case Keys.D4
                                    SetReceptRanking(arrRecept(0, 0), 4)
                                Case Keys.D5
                                    SetReceptRanking(arrRecept(0, 0), 5)
                            End Select

                        ElseIf e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                            RaderaReceptSearch()
                        End If
                    Case Else
                        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                            RaderaReceptSearch()
                        End If
                End Select
        End Select


        If e.KeyCode = Keys.F5 Then
            treeViewRecept.Enabled = False
            ListaKategorier()
            SenasteRecepten(objUserInfo.NrLatestRecipes)
            treeViewRecept.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' On the first tab, only recipe nodes are deleted. On the search tab, RaderaReceptSearch is
    ''' called without any selection check here.
    ''' </summary>
    Private Sub btnDeleteRecipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteRecipe.Click
        Select Case tabTree.SelectedIndex
            Case 0
                If treeViewRecept.SelectedNode Is Nothing Then Exit Select
                Select Case Mid$(treeViewRecept.SelectedNode.Name, 1, 1)
                    Case "2", "4", "6"
                        Call RaderaRecept()
                End Select
            Case 1
                Call RaderaReceptSearch()
        End Select
    End Sub

    Private Sub menuDeleteRecipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDeleteRecipe.Click
        ' Calls RaderaRecept whatever tab or node is selected.
        Call RaderaRecept()
    End Sub

    Private Sub btnNewRecipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewRecipe.Click
        ' bNewRecipe is set before frmRecipe is shown, the same order the edit button keeps with
        ' False. Show(Me) makes frmMain the owner, so frmRecipe stays above it and minimizes with
        ' it.
        bNewRecipe = True
        frmRecipe.Show(Me)
    End Sub

    Private Sub btnEditRecipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditRecipe.Click
        Select Case tabTree.SelectedIndex
            Case 0
                If treeViewRecept.SelectedNode Is Nothing Then Exit Select
                Select Case Mid$(treeViewRecept.SelectedNode.Name, 1, 1)
                    Case "2", "4", "6"
                        bNewRecipe = False
                        frmRecipe.Show(Me)
                End Select
            Case 1
                ' With nothing selected in the search tree, editing falls back to the node
                ' selected in treeViewRecept, under the same 2, 4, 6 prefix rule.
                If treeViewSearch.SelectedNode Is Nothing Then
                    If treeViewRecept.SelectedNode Is Nothing Then
                        Exit Select
                    Else
                        Select Case Mid$(treeViewRecept.SelectedNode.Name, 1, 1)
                            Case "2", "4", "6"
                                bNewRecipe = False
                                frmRecipe.Show(Me)
                        End Select
                    End If
                Else
                    Select Case Mid$(treeViewSearch.SelectedNode.Name, 1, 1)
                        Case "2", "4", "6"
                            bNewRecipe = False
                            frmRecipe.Show(Me)
                    End Select
                End If
        End Select
    End Sub

    Private Sub AddToFavoriteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToFavoriteToolStripMenuItem.Click
        ' The menu item only ticks chkFavorite. Setting Checked raises the box's CheckedChanged
        ' event only when the value actually changes.
        chkFavorite.Checked = True
    End Sub

    Private Sub cmdSearchRecipes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchRecipes.Click
        ' A text search needs at least three characters after trimming, so "  ab " trims to "ab"
        ' and falls to the rating branch. With text that is too short but a rating other than the
        ' first combo entry, TextSearch gets an empty string. Unlike the Enter key path,
        ' sSearchWord is not updated here.
        If txtSearchRecipes.Text <> "" And Len(Trim(txtSearchRecipes.Text)) >= 3 Then
            TextSearch(txtSearchRecipes.Text)
        ElseIf cmbRating.SelectedIndex > 0 Then
            TextSearch("")
        End If

    End Sub

    Private Sub txtSearchRecipes_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchRecipes.Enter
        Me.KeyPreview = False
    End Sub

    Private Sub txtSearchRecipes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchRecipes.KeyUp
        ' Acts on key release. Only Enter with three or more non-blank characters searches, and
        ' the untrimmed text is stored in sSearchWord before TextSearch runs.
        If e.KeyCode = Keys.Enter And txtSearchRecipes.Text <> "" And Len(Trim(txtSearchRecipes.Text)) >= 3 Then
            sSearchWord = txtSearchRecipes.Text
            TextSearch(txtSearchRecipes.Text)
        End If
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Minimized matches neither case, so iWinMaximized keeps the last normal or maximized
        ' state.
        Select Case Me.WindowState
            Case FormWindowState.Maximized
                iWinMaximized = FormWindowState.Maximized
            Case FormWindowState.Normal
                iWinMaximized = FormWindowState.Normal
        End Select

        ' A saved maximized state is applied once. objUserInfo.WinMaximized is reset to -1 before
        ' WindowState changes, so the Resize raised by maximizing does not come back into this
        ' branch.
        Select Case objUserInfo.WinMaximized
            Case FormWindowState.Maximized
                objUserInfo.WinMaximized = -1
                Me.WindowState = FormWindowState.Maximized
        End Select

        ' lst is rebuilt on every resize, and objLabel is refilled in the same order, so index i
        ' pairs each list with its label.
        Dim lst(6) As ListBox

        lst(0) = lstMatsedel0
        lst(1) = lstMatsedel1
        lst(2) = lstMatsedel2
        lst(3) = lstMatsedel3
        lst(4) = lstMatsedel4
        lst(5) = lstMatsedel5
        lst(6) = lstMatsedel6


        objLabel(0) = lblMatsedel0
        objLabel(1) = lblMatsedel1
        objLabel(2) = lblMatsedel2
        objLabel(3) = lblMatsedel3
        objLabel(4) = lblMatsedel4
        objLabel(5) = lblMatsedel5
        objLabel(6) = lblMatsedel6

        ' The second assignment overrides the first, so list 0 ends up one seventh of the panel
        ' height minus 19. The / operator gives a Double that is rounded on assignment: a
        ' 710-pixel panel gives 101.43 - 19 = 82.43, so 82.
        lst(0).Height = pnlKalender.Height / 7 - 6
        lst(0).Height = pnlKalender.Height / 7 - 19

        ' Every list is 223 pixels narrower than pnlKalender.
        lst(0).Width = pnlKalender.Width - 223

        ' Lists 1 to 6 are stacked under list 0, each starting 19 pixels below the previous list's
        ' bottom, with its label 16 pixels above it. With lst(0).Top at 20 and heights of 82,
        ' lst(1).Top is 20 + 82 + 19 = 121 and its label goes to 105. lst(0) and objLabel(0) keep
        ' their existing Top.
        For i As Integer = 1 To 6
            lst(i).Height = pnlKalender.Height / 7 - 19
            lst(i).Top = lst(i - 1).Top + lst(i - 1).Height + 19
            lst(i).Width = pnlKalender.Width - 223

            objLabel(i).Top = lst(i).Top - 16

        Next

    End Sub

    Private Sub cmdGetWebRatings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetWebRatings.Click
        ' iWebUpdaterStatus is set to 2 before Navigate starts the download. The status text
        ' follows objUserInfo.Sprak; any other language leaves lblStatus as it was.
        iWebUpdaterStatus = 2
        Select Case objUserInfo.Sprak
            Case enumSprak.Engelska
                lblStatus.Text = "Downloading webratings..."
            Case enumSprak.Svenska
                lblStatus.Text = "Laddar ner onlinebetyg..."
        End Select
        ' objUserInfo.Sprak is appended to the query string as its numeric value.
        browserUpdater.Navigate("http://www.recipe-ratings.example/cookbook/_subs/getreciperatings.asp?what=getratings&lang=" & objUserInfo.Sprak)
    End Sub

    Private Sub txtSearchRecipes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchRecipes.Leave
        Me.KeyPreview = True
    End Sub

    Private Sub treeViewRecept_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles treeViewRecept.ItemDrag
        ' The dragged node is selected first, so the prefix check and payload below use the node
        ' being dragged rather than the one selected before.
        treeViewRecept.SelectedNode = e.Item

        ' The one-character string is compared with a number, so VB converts it and "2" equals 2.
        ' Only nodes starting with 2, 4 or 6 can be dragged.
        If (Mid$(treeViewRecept.SelectedNode.Name, 1, 1)) = 2 Or (Mid$(treeViewRecept.SelectedNode.Name, 1, 1)) = 4 Or (Mid$(treeViewRecept.SelectedNode.Name, 1, 1)) = 6 Then
            ' DoDragDrop does not return until the drop ends or is cancelled, so bDragDrop stays
            ' True for the whole drag. The payload is the node's Text, offered as a copy.
            bDragDrop = True
            treeViewRecept.DoDragDrop(treeViewRecept.SelectedNode.Text, DragDropEffects.Copy)
            bDragDrop = False
        Else
            Exit Sub
        End If
    End Sub



    Private Sub tmrStatusBar_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrStatusBar.Tick
        ' Clears the status text and stops the timer, so each enable gives one delayed clear.
        lblStatus.Text = ""
        tmrStatusBar.Enabled = False
    End Sub

    Private Sub btnShowKalender_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowKalender.Click
        ' The button's CheckState is flipped in code here. iCurrentWindow becomes 1 while the
        ' calendar is shown and 0 for the recipe view, and the print and page setup handlers read
        ' it. Edit, delete and the recipe panel are disabled while the calendar is up.
        Select Case btnShowKalender.CheckState
            Case CheckState.Unchecked
                iCurrentWindow = 1
                btnEditRecipe.Enabled = False
                btnDeleteRecipe.Enabled = False
                btnShowKalender.CheckState = CheckState.Checked
                pnlKalender.Visible = True
                splitContainerRecept.Panel2.Enabled = False

                ' BringToFront puts pnlKalender above the other controls sharing its parent, so it
                ' covers the recipe view.
                pnlKalender.BringToFront()
            Case CheckState.Checked
                iCurrentWindow = 0
                btnEditRecipe.Enabled = True
                btnDeleteRecipe.Enabled = True
                btnShowKalender.CheckState = CheckState.Unchecked
                pnlKalender.Visible = False
                splitContainerRecept.Panel2.Enabled = True
        End Select
    End Sub

    Private Sub lblWeekDayClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' With the calendar shown, the toolbar button goes through PrintMatsedel, while the Print
        ' menu item opens browserMatsedel's print dialog directly.
        Select Case iCurrentWindow
            Case 0
                browserRecept.ShowPrintDialog()
            Case 1
                PrintMatsedel()
        End Select
    End Sub

    Private Sub PageSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem.Click
        Select Case iCurrentWindow
            Case 0
                browserRecept.ShowPageSetupDialog()
            Case 1
                browserMatsedel.ShowPageSetupDialog()
        End Select
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Select Case iCurrentWindow
            Case 0
                browserRecept.ShowPrintDialog()
            Case 1
                browserMatsedel.ShowPrintDialog()
        End Select
    End Sub


    Private Sub lblDateClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub lstMatsedelDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstMatsedel5.DragEnter, lstMatsedel4.DragEnter, lstMatsedel3.DragEnter, lstMatsedel2.DragEnter, lstMatsedel1.DragEnter, lstMatsedel0.DragEnter, lstMatsedel6.DragEnter

        ' GetDataPresent with autoConvert True accepts any data convertible to text, which covers
        ' the node Text sent by treeViewRecept_ItemDrag. Other data leaves Effect unchanged.
        If e.Data.GetDataPresent(DataFormats.Text, True) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

End Class
