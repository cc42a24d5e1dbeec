' Handles selection in the recipe and search trees, and the rating, favourite and link controls
' that act on the chosen recipe. Recipe nodes turn the rating and favourite controls on, and other
' nodes turn them off. Each selection also records what was picked in objUserInfo. Five star
' picture boxes preview a rating on hover, hand the display back to ReceptRanking on leave, and
' store a rating through SetReceptRanking on click. Menu items and the reset button store a rating
' and redraw at once. The favourite box writes to tblRecept and mirrors the flag under the second
' root of treeViewRecept, and new-window requests from the browser open the recipe's link
' externally.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub treeViewRecept_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeViewRecept.AfterSelect, treeViewSearch.AfterSelect
        ' The first character of the node Name gives the node kind, and for recipe nodes the rest
        ' is the recipe id. For example, Name "4123" falls into the recipe case and calls
        ' VisaRecept(123, …). The handler serves both trees, so the same prefixes must hold in
        ' each.
        Select Case Mid(e.Node.Name, 1, 1)
            Case "2", "4", "6"
                cmdErecept.Enabled = True
                cmdResteRanking.Enabled = True
                cmdGetWebRatings.Enabled = True
                chkWebRank.Enabled = True
                chkFavorite.Enabled = True
                picStar1.Enabled = True
                picStar2.Enabled = True
                picStar3.Enabled = True
                picStar4.Enabled = True
                picStar5.Enabled = True
                ' A recipe node always has a parent: its category, or Latest recipes.
                objUserInfo.LastSelectedKategori = e.Node.Parent.Index

                ' The active tab decides the second argument to VisaRecept: False for tab 0 and
                ' True for tab 1. Any other tab index shows nothing, though the controls above are
                ' already enabled.
                Select Case tabTree.SelectedIndex
                    Case 0
                        Call VisaRecept(CInt(Mid(e.Node.Name, 2)), False)
                    Case 1
                        Call VisaRecept(CInt(Mid(e.Node.Name, 2)), True)
                End Select
            ' A root node: the stars are blanked and every rating control is disabled. Category
            ' and recipe are reset to -1, so nothing remembered points at a recipe.
            Case "0"
                picStar1.ImageLocation = Application.StartupPath & "\zerostar.gif"
                picStar2.ImageLocation = Application.StartupPath & "\zerostar.gif"
                picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
                picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
                picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"

                cmdErecept.Enabled = False
                cmdSubmitRecipe.Enabled = False
                cmdResteRanking.Enabled = False
                chkWebRank.Enabled = False
                chkFavorite.Enabled = False
                picStar1.Enabled = False
                picStar2.Enabled = False
                picStar3.Enabled = False
                picStar4.Enabled = False
                picStar5.Enabled = False
                ' Index is the root's position among the tree's top-level nodes.
                objUserInfo.LastSelectedRootNode = e.Node.Index
                objUserInfo.LastSelectedKategori = -1
                objUserInfo.LastSelectedRecept = -1

            ' A category node: the same blanking and disabling as for a root. Its Index within its
            ' parent is kept as the category and the recipe is cleared, but LastSelectedRootNode
            ' is left as it was.
            Case "1"
                picStar1.ImageLocation = Application.StartupPath & "\zerostar.gif"
                picStar2.ImageLocation = Application.StartupPath & "\zerostar.gif"
                picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
                picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
                picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"

                cmdErecept.Enabled = False
                cmdSubmitRecipe.Enabled = False
                cmdResteRanking.Enabled = False
                chkWebRank.Enabled = False
                chkFavorite.Enabled = False
                picStar1.Enabled = False
                picStar2.Enabled = False
                picStar3.Enabled = False
                picStar4.Enabled = False
                picStar5.Enabled = False
                objUserInfo.LastSelectedKategori = e.Node.Index
                objUserInfo.LastSelectedRecept = -1
            ' Prefix "7" does nothing, so the controls keep whatever state the previous selection
            ' left.
            Case "7"
            ' Any other prefix disables the controls like a root or category does, but leaves
            ' objUserInfo untouched.
            Case Else
                picStar1.ImageLocation = Application.StartupPath & "\zerostar.gif"
                picStar2.ImageLocation = Application.StartupPath & "\zerostar.gif"
                picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
                picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
                picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"

                cmdErecept.Enabled = False
                cmdSubmitRecipe.Enabled = False
                cmdResteRanking.Enabled = False
                chkWebRank.Enabled = False
                chkFavorite.Enabled = False
                picStar1.Enabled = False
                picStar2.Enabled = False
                picStar3.Enabled = False
                picStar4.Enabled = False
                picStar5.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' A star click only stores the rating. The stars are redrawn by the MouseLeave handler once
    ''' the pointer moves off.
    ''' </summary>
    Private Sub picStar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStar1.Click
        SetReceptRanking(objUserInfo.LastSelectedRecept, 1)
    End Sub

    ''' <summary>
    ''' The hover preview fills stars 1 to n with star.gif and the rest with zerostar.gif. Hovering
    ''' star 3, for example, shows three filled and two empty.
    ''' </summary>
    Private Sub picStar1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar1.MouseHover
        picStar1.ImageLocation = Application.StartupPath & "\star.gif"
        picStar2.ImageLocation = Application.StartupPath & "\zerostar.gif"
        picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
        picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
        picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
    End Sub

    ''' <summary>
    ''' Calls ReceptRanking so the hover preview is replaced when the pointer leaves.
    ''' </summary>
    Private Sub picStar1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar1.MouseLeave
        ReceptRanking()
    End Sub

    Private Sub picStar2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStar2.Click
        SetReceptRanking(objUserInfo.LastSelectedRecept, 2)
    End Sub

    Private Sub picStar2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar2.MouseHover
        picStar1.ImageLocation = Application.StartupPath & "\star.gif"
        picStar2.ImageLocation = Application.StartupPath & "\star.gif"
        picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
        picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
        picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
    End Sub

    Private Sub picStar2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar2.MouseLeave
        ReceptRanking()
    End Sub

    Private Sub picStar3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStar3.Click
        SetReceptRanking(objUserInfo.LastSelectedRecept, 3)
    End Sub

    Private Sub picStar3_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar3.MouseHover
        picStar1.ImageLocation = Application.StartupPath & "\star.gif"
        picStar2.ImageLocation = Application.StartupPath & "\star.gif"
        picStar3.ImageLocation = Application.StartupPath & "\star.gif"
        picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
        picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
    End Sub

    Private Sub picStar3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar3.MouseLeave
        ReceptRanking()
    End Sub

    Private Sub picStar4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStar4.Click
        SetReceptRanking(objUserInfo.LastSelectedRecept, 4)
    End Sub

    Private Sub picStar4_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar4.MouseHover
        picStar1.ImageLocation = Application.StartupPath & "\star.gif"
        picStar2.ImageLocation = Application.StartupPath & "\star.gif"
        picStar3.ImageLocation = Application.StartupPath & "\star.gif"
        picStar4.ImageLocation = Application.StartupPath & "\star.gif"
        picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
    End Sub

    Private Sub picStar4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar4.MouseLeave
        ReceptRanking()
    End Sub

    Private Sub picStar5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStar5.Click
        SetReceptRanking(objUserInfo.LastSelectedRecept, 5)
    End Sub

    Private Sub picStar5_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar5.MouseHover
        picStar1.ImageLocation = Application.StartupPath & "\star.gif"
        picStar2.ImageLocation = Application.StartupPath & "\star.gif"
        picStar3.ImageLocation = Application.StartupPath & "\star.gif"
        picStar4.ImageLocation = Application.StartupPath & "\star.gif"
        picStar5.ImageLocation = Application.StartupPath & "\star.gif"
    End Sub

    Private Sub picStar5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar5.MouseLeave
        ReceptRanking()
    End Sub

    ''' <summary>
    ''' A rating of 0 clears the stored rating. ReceptRanking is called at once because the pointer
    ''' is not over a star, so no MouseLeave will redraw.
    ''' </summary>
    Private Sub cmdResteRanking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResteRanking.Click
        SetReceptRanking(objUserInfo.LastSelectedRecept, 0)
        ReceptRanking()
    End Sub

    ''' <summary>
    ''' The menu items map by order: StarToolStripMenuItem gives 1, StarsToolStripMenuItem 2, and
    ''' its suffixes 1, 2 and 3 give 3, 4 and 5.
    ''' </summary>
    Private Sub StarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StarToolStripMenuItem.Click
        SetReceptRanking(objUserInfo.LastSelectedRecept, 1)
        ReceptRanking()
    End Sub

    Private Sub StarsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StarsToolStripMenuItem.Click
        SetReceptRanking(objUserInfo.LastSelectedRecept, 2)
        ReceptRanking()
    End Sub

    Private Sub StarsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StarsToolStripMenuItem1.Click
        SetReceptRanking(objUserInfo.LastSelectedRecept, 3)
        ReceptRanking()
    End Sub

    Private Sub StarsToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StarsToolStripMenuItem2.Click
        SetReceptRanking(objUserInfo.LastSelectedRecept, 4)
        ReceptRanking()
    End Sub

    Private Sub StarsToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StarsToolStripMenuItem3.Click
        SetReceptRanking(objUserInfo.LastSelectedRecept, 5)
        ReceptRanking()
    End Sub

    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        SetReceptRanking(objUserInfo.LastSelectedRecept, 0)
        ReceptRanking()
    End Sub

    Private Sub chkWebRank_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWebRank.CheckedChanged
        ' Stores the CheckState value itself: 0 when unchecked, 1 when checked, 2 when
        ' indeterminate.
        objUserInfo.SubmitRating = chkWebRank.CheckState
    End Sub

    Private Sub chkFavorite_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFavorite.CheckedChanged
        ' Holds the nodes Find returns; an empty result has UBound -1.
        Dim arrKategoriNoder As Array
        ' CheckedChanged also fires when code sets Checked. The Enabled test keeps those changes
        ' from writing to the database while no recipe node is selected. IsArray requires that
        ' arrRecept has been filled. VB's And evaluates both operands.
        If chkFavorite.Enabled = True And IsArray(arrRecept) = True Then
            ' arrRecept(0, 0) is the recipe uid used as the key. The Boolean Checked is
            ' concatenated into the SQL as text.
            objRs.UpdateRecordset("UPDATE tblRecept SET favorit = " & chkFavorite.Checked & " WHERE uid=" & arrRecept(0, 0) & ";")
            Select Case chkFavorite.CheckState
                Case CheckState.Checked
                    ' Favourites sit under the second root node, grouped by category nodes keyed
                    ' "1" plus the category id in arrRecept(10, 0). Passing False to Find searches
                    ' only the direct children of that root.
                    arrKategoriNoder = treeViewRecept.Nodes.Item(1).Nodes.Find("1" & arrRecept(10, 0), False)

                    ' If the category node already exists, the recipe is added under it with key
                    ' "4" plus uid, text arrRecept(1, 0) and image index 1.
                    If UBound(arrKategoriNoder) > -1 Then
                        treeViewRecept.Nodes.Item(1).Nodes.Item("1" & arrRecept(10, 0)).Nodes.Add("4" & arrRecept(0, 0), arrRecept(1, 0), 1, 1)
                    Else
                        ' Otherwise the category node is created first, named by
                        ' objRs.GetKategoriNamn for this recipe uid with image index 0, and the
                        ' recipe is then added under it.
                        treeViewRecept.Nodes.Item(1).Nodes.Add("1" & arrRecept(10, 0), objRs.GetKategoriNamn(arrRecept(0, 0)), 0, 0)
                        treeViewRecept.Nodes.Item(1).Nodes.Item("1" & arrRecept(10, 0)).Nodes.Add("4" & arrRecept(0, 0), arrRecept(1, 0), 1, 1)
                    End If
                Case CheckState.Unchecked
                    ' Unchecking passes both keys to RaderaFavorit, so it can find the category
                    ' node and the recipe node under it.
                    RaderaFavorit("1" & arrRecept(10, 0), "4" & arrRecept(0, 0))
            End Select
        End If
    End Sub

    Private Sub browserRecept_NewWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles browserRecept.NewWindow
        ' Cancelling stops the embedded browser from opening its own window. The link in
        ' arrRecept(15, 0) is handed to Process.Start instead, which opens it with the system's
        ' default handler; an empty link opens nothing.
        e.Cancel = True
        If arrRecept(15, 0).ToString <> "" Then
            Try
                Process.Start(arrRecept(15, 0))
            Catch ex As Exception
                ' Any failure to start the link is reported in a message box rather than
                ' propagated.
                MsgBox(ex.Message)
            End Try
        End If

    End Sub
End Class
