' Handles the pages that load into browserUpdater, plus the form's seven day lists, search tree
' and a few menu and toggle controls. browserUpdater_DocumentCompleted branches on the shared
' iWebUpdaterStatus value, so that value must hold the pending request's number before the page
' finishes loading. Each branch reads the page title or text, shows a status message chosen by
' objUserInfo.Sprak, and resets the value to 0 once the exchange is over. Each lstMatsedel list
' box stands for a day, found by adding the digit that ends its name to objKalender.Datum.
' lstMatsedelMouseDown stores the picked entry in arrSelectedMatsedel and enables the remove and
' show buttons, whose handlers then read that selection back.
Partial Public Class frmMain

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time browserUpdater finishes a page; iWebUpdaterStatus says which request the page
    ''' answers: 1 rating sent, 2 ratings fetched, 3 recipe submit, 4 recipe download, 5 version
    ''' check. Any other value, including 0, is ignored.
    ''' </summary>
    Private Sub browserUpdater_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles browserUpdater.DocumentCompleted

        Dim newUID As String = ""
        Dim webUIDstart As Integer
        Dim newVersion, currentVersion, iStart, iEnd As Integer
        Dim sDocumentText, sTagAvsluta As String

            With Me
                Select Case iWebUpdaterStatus
                    Case 1
                        ' The rating reply counts as a success only if the whole page text is
                        ' exactly "Success"; any other text shows the failure message.
                        If .browserUpdater.DocumentText = "Success" Then
                            Select Case objUserInfo.Sprak
                                Case enumSprak.Engelska
                                    .lblStatus.Text = "Rating submitted successfully"
                                Case enumSprak.Svenska
                                    .lblStatus.Text = "Betyget har skickats"
                            End Select
                            ' Enabling tmrStatusBar after setting lblStatus is repeated in every
                            ' branch.
                            .tmrStatusBar.Enabled = True
                        Else
                            Select Case objUserInfo.Sprak
                                Case enumSprak.Engelska
                                    .lblStatus.Text = "Could not submit rating..."
                                Case enumSprak.Svenska
                                    .lblStatus.Text = "Kunde inte skicka betyg..."
                            End Select
                            .tmrStatusBar.Enabled = True
                        End If
                        'Reset flag
                        iWebUpdaterStatus = 0
                    Case 2
                        ' GetWebRatings parses the raw page text; the status is cleared afterwards
                        ' whatever the result.
                        GetWebRatings(.browserUpdater.DocumentText)
                        iWebUpdaterStatus = 0
                    Case 3
                        ' The submit form page itself ends with this title, so the status stays at
                        ' 3 and the next DocumentCompleted, carrying the server's reply, is
                        ' handled by this same branch.
                        If .browserUpdater.DocumentTitle = "#Submit Recipe#" Then
                            iWebUpdaterStatus = 3
                        ElseIf .browserUpdater.DocumentTitle = "#Recipe submitted successfully#" Then
                            iWebUpdaterStatus = 0
                            Select Case objUserInfo.Sprak
                                Case enumSprak.Engelska
                                    .lblStatus.Text = "Recipe submitted successfully"
                                Case enumSprak.Svenska
                                    .lblStatus.Text = "Receptet har skickats"
                            End Select
                            .tmrStatusBar.Enabled = True
                            ' The reply wraps the new web id in a uid tag. For example, in the
                            ' text "<uid>42</uid>" the tag starts at 1, so the id starts at 1+5=6;
                            ' the end tag starts at 8, so Mid takes 8-6=2 characters and gives
                            ' "42".
                            newUID = .browserUpdater.DocumentText
                            webUIDstart = InStr(newUID, "<uid>", CompareMethod.Text) + 5
                            newUID = Mid(newUID, webUIDstart, InStr(newUID, "</uid>", CompareMethod.Text) - webUIDstart)
                            Dim lWebUID As Long
                            ' The local record is marked as submitted only when the extracted text
                            ' parses as a whole number; otherwise the success message stays, but
                            ' the row, the button and arrRecept are left as they were.
                            If Long.TryParse(Trim(newUID), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, lWebUID) Then
                                objRs.UpdateRecordset("UPDATE tblRecept SET receptsubmitted=1, webuid=" & lWebUID.ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE uid=" & arrRecept(0, 0) & ";")
                                ' Disabling the button and setting arrRecept(12, 0) keeps the
                                ' on-screen recipe in step with the receptsubmitted flag just
                                ' written to the database.
                                .cmdSubmitRecipe.Enabled = False
                                arrRecept(12, 0) = 1
                            End If
                        Else
                            iWebUpdaterStatus = 0
                            Select Case objUserInfo.Sprak
                                Case enumSprak.Engelska
                                    .lblStatus.Text = "Error submitting recipe..."
                                Case enumSprak.Svenska
                                    .lblStatus.Text = "Ett fel inträffade vid skickandet av receptet..."
                            End Select
                            .tmrStatusBar.Enabled = True
                        End If
                    Case 4
                        If .browserUpdater.DocumentTitle = "#Download success#" Then
                            ' The status is reset before DownloadRecept runs, and the download
                            ' button is not re-enabled in this branch, unlike the two other
                            ' outcomes.
                            iWebUpdaterStatus = 0
                            Select Case objUserInfo.Sprak
                                Case enumSprak.Engelska
                                    .lblStatus.Text = "Download completed - saving recipes..."
                                Case enumSprak.Svenska
                                    .lblStatus.Text = "Recepten nerladdade - sparar..."
                            End Select
                            mdlFunctions.DownloadRecept()
                        ElseIf .browserUpdater.DocumentTitle = "#No new recipes#" Then
                            Select Case objUserInfo.Sprak
                                Case enumSprak.Engelska
                                    .lblStatus.Text = "No new recipes for download..."
                                Case enumSprak.Svenska
                                    .lblStatus.Text = "Det finns inga nya recept..."
                            End Select
                            .tmrStatusBar.Enabled = True
                            iWebUpdaterStatus = 0
                            .cmdDownloadRecipes.Enabled = True
                        Else
                            Select Case objUserInfo.Sprak
                                Case enumSprak.Engelska
                                    .lblStatus.Text = "Could not download recipes..."
                                Case enumSprak.Svenska
                                    .lblStatus.Text = "Kunde inte ladda ner recept..."
                            End Select
                            .tmrStatusBar.Enabled = True
                            iWebUpdaterStatus = 0
                            .cmdDownloadRecipes.Enabled = True
                        End If
                    Case 5
                        ' A page with any other title only clears the status text, skipping both
                        ' the version compare and the avsluta handling.
                        If .browserUpdater.DocumentTitle = "#Latest version#" Then
                            'Check version number for latest version
                            currentVersion = objUserInfo.CurrentVersion
                            sDocumentText = .browserUpdater.DocumentText
                            sTagAvsluta = ""
                            'Check if the latest version is actually latest
                            iStart = InStr(sDocumentText, "<version>") + 9
                            iEnd = InStr(sDocumentText, "</version>")
                            newVersion = CInt(Mid(sDocumentText, iStart, iEnd - iStart))
                            ' An update is offered only when the server version is strictly
                            ' greater; an equal number counts as up to date.
                            If newVersion > currentVersion Then
                                frmUpdate.ShowDialog()
                            Else
                                Select Case objUserInfo.Sprak
                                    Case enumSprak.Engelska
                                        .lblStatus.Text = "No updates available..."
                                    Case enumSprak.Svenska
                                        .lblStatus.Text = "Inga uppdateringar tillgängliga..."
                                End Select
                                .tmrStatusBar.Enabled = True
                            End If

                            'Get <avsluta> tag
                            iStart = InStr(sDocumentText, "<avsluta>")
                            If iStart <> 0 Then
                                iEnd = InStr(sDocumentText, "</avsluta>")
                                If iEnd <> 0 Then
                                    'Clean the result
                                    iStart = iStart + 9
                                    sTagAvsluta = Mid(sDocumentText, iStart, iEnd - iStart)
                                    ' Only the exact text "true" triggers the shutdown path; any
                                    ' other content writes the status line without the trailing
                                    ' "|1".
                                    If sTagAvsluta = "true" Then
                                        'Write the status to file and exit
                                        My.Computer.FileSystem.WriteAllText(sUserPath & "\images\star.jpg", "0" & "|" & Date.Today & "|" & objUserInfo.AnvMail & "|1", False)
                                        Dim strMsg As String = ""
                                        ' Compares Sprak with the literal values 0 and 1; any
                                        ' other value leaves strMsg empty, so the box shows no
                                        ' text.
                                        Select Case objUserInfo.Sprak
                                            Case 0
                                                strMsg = "According to our information your payment is out of due." & vbNewLine & vbNewLine & "The program will be closed."
                                            Case 1
                                                strMsg = "Enligt våra uppgifter har du ännu inte betalat din faktura." & vbNewLine & vbNewLine & "Programmet kommer nu att avslutas."
                                        End Select
                                        MsgBox(strMsg, MsgBoxStyle.Exclamation)
                                        ' The database is closed before Application.Exit so the
                                        ' connection is not left open while the forms shut down.
                                        objRs.CloseDb()
                                        Application.Exit()
                                    Else
                                        My.Computer.FileSystem.WriteAllText(sUserPath & "\images\star.jpg", "0" & "|" & Date.Today & "|" & objUserInfo.AnvMail, False)
                                    End If
                                End If
                            End If
                        Else
                            .lblStatus.Text = ""
                        End If

                        iWebUpdaterStatus = 0
                End Select
            End With
    End Sub

    ''' <summary>
    ''' A Yes result from the options dialog restarts the whole application, presumably so that the
    ''' changed options take effect from startup.
    ''' </summary>
    Private Sub OptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionToolStripMenuItem.Click
        With Me
            If frmOptions.ShowDialog() = Windows.Forms.DialogResult.Yes Then Application.Restart()
        End With
    End Sub

    Private Sub treeViewSearch_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles treeViewSearch.ItemDrag
        With Me
            .treeViewSearch.SelectedNode = e.Item
            ' Only nodes whose Name starts with the digit 2, 4 or 6 can be dragged; the
            ' one-character string is compared with the number through an implicit conversion.
            If Mid(.treeViewSearch.SelectedNode.Name, 1, 1) = 2 Or Mid(.treeViewSearch.SelectedNode.Name, 1, 1) = 4 Or Mid(.treeViewSearch.SelectedNode.Name, 1, 1) = 6 Then
                ' DoDragDrop blocks until the drop ends, so bDragDrop is True only while this drag
                ' is in progress.
                bDragDrop = True
                .treeViewSearch.DoDragDrop(.treeViewSearch.SelectedNode.Text, DragDropEffects.Copy)
                bDragDrop = False
            Else
                'Nothing
            End If

        End With
    End Sub

    Private Sub tabTreeSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabTree.SelectedIndexChanged

        With Me
            ' The result label is shown only on the second tab, and only if the search tree holds
            ' nodes; tab 0 always hides it.
            Select Case .tabTree.SelectedIndex
                Case 0
                    .lblSearchResult.Visible = False
                Case 1
                    If .treeViewSearch.Nodes.Count > 0 Then
                        .lblSearchResult.Visible = True
                    Else
                        .lblSearchResult.Visible = False
                    End If
            End Select
        End With
    End Sub


    Private Sub menuSearchForUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSearchForUpdates.Click
        With Me
            CheckForUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Shared by all seven day lists; a drag starts only while the left button is held and an item
    ''' is selected.
    ''' </summary>
    Private Sub lstMatsedelMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstMatsedel0.MouseMove, lstMatsedel1.MouseMove, lstMatsedel2.MouseMove, lstMatsedel3.MouseMove, lstMatsedel4.MouseMove, lstMatsedel5.MouseMove, lstMatsedel6.MouseMove
        Dim objLB As ListBox = DirectCast(sender, ListBox)
        With Me
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Try
                    If objLB.SelectedItem <> Nothing Then
                        ' The source list's hash code is stored in the shared iHashCode before the
                        ' drag starts.
                        iHashCode = sender.GetHashCode
                        objLB.DoDragDrop(objLB.SelectedItem, DragDropEffects.Move)
                    End If
                Catch oErr As Exception

                    'Send error to output
                    .tmrStatusBar.Enabled = True
                    .lblStatus.Text = oErr.Message

                End Try
            End If
        End With
    End Sub

    ''' <summary>
    ''' Relies on arrSelectedMatsedel having been filled by lstMatsedelMouseDown: element 0 picks
    ''' the list and element 1 the item index.
    ''' </summary>
    Private Sub cmdRemoveFromMatsedel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveFromMatsedel.Click
        Dim dDate As Date = objKalender.Datum
        Dim iDay As Integer
        Dim arr As Array
        With Me
            ' The day offset is the last character of the list's name; for example, lstMatsedel3
            ' gives 3, so the date becomes objKalender.Datum plus three days.
            iDay = CInt(Mid(objLstBox(arrSelectedMatsedel(0)).Name, Len(objLstBox(arrSelectedMatsedel(0)).Name), 1))
            dDate = DateAdd(DateInterval.Day, iDay, dDate)
            ' Finds the planner row by date and recipe title; single quotes in the title are
            ' doubled so they stay inside the SQL string literal.
            arr = objRs.GetRecordset("SELECT tblMatsedel.uid FROM tblRecept INNER JOIN tblMatsedel ON tblRecept.uid = tblMatsedel.recept WHERE (((tblMatsedel.datum)=#" & Format(dDate, "yyyy-MM-dd") & "#) AND ((tblRecept.titel)='" & Replace(CStr(objLstBox(arrSelectedMatsedel(0)).Items(arrSelectedMatsedel(1))), "'", "''") & "'));")
            If IsArray(arr) Then
                ' Only the first matching row is deleted, even if the same recipe is planned twice
                ' that day.
                objRs.UpdateRecordset("DELETE FROM tblMatsedel WHERE uid=" & arr(0, 0) & ";")
            End If
            ' The item leaves the list even when no database row was found.
            objLstBox(arrSelectedMatsedel(0)).Items.RemoveAt(arrSelectedMatsedel(1))
            ' Both buttons are disabled because the stored selection no longer points at a list
            ' item.
            .cmdRemoveFromMatsedel.Enabled = False
            .cmdShowRecept.Enabled = False
        End With
    End Sub

    Private Sub lstMatsedelMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstMatsedel0.MouseDown, lstMatsedel1.MouseDown, lstMatsedel2.MouseDown, lstMatsedel3.MouseDown, lstMatsedel4.MouseDown, lstMatsedel5.MouseDown, lstMatsedel6.MouseDown
        Dim objLB As ListBox = DirectCast(sender, ListBox)
        Dim iDayName As Integer = CInt(Mid(objLB.Name, Len(objLB.Name), 1))
        Dim I As Integer
        Dim dDate As Date = objKalender.Datum
        Dim arr As Array
        With Me
            ' Acts only on a left click that lands on an item; SelectedIndex is -1 when the click
            ' misses every item.
            If objLB.SelectedIndex > -1 And e.Button = Windows.Forms.MouseButtons.Left Then
                For I = 0 To 6
                    ' Clears the selection in the other six lists, so at most one day has a
                    ' selected entry.
                    If I = Mid(objLB.Name, Len(objLB.Name), 1) Then
                        'Skip
                    Else
                        objLstBox(I).SelectedIndex = -1
                    End If
                Next
                dDate = DateAdd(DateInterval.Day, iDayName, dDate)
                ' Looks up the recipe id for this day and title in the same way as the remove
                ' handler, but returns tblMatsedel.recept.
                arr = objRs.GetRecordset("SELECT tblMatsedel.recept FROM tblRecept INNER JOIN tblMatsedel ON tblRecept.uid = tblMatsedel.recept WHERE (((tblMatsedel.datum)=#" & Format(dDate, "yyyy-MM-dd") & "#) AND ((tblRecept.titel)='" & Replace(CStr(objLB.SelectedItem), "'", "''") & "'));")
                If IsArray(arr) Then
                    .cmdRemoveFromMatsedel.Enabled = True
                    .cmdShowRecept.Enabled = True
                    ' Stores the list's digit, the item index, the recipe id and the computed
                    ' date; the remove and show handlers read elements 0 and 1.
                    arrSelectedMatsedel(0) = Mid(objLB.Name, Len(objLB.Name))
                    arrSelectedMatsedel(1) = objLB.SelectedIndex
                    arrSelectedMatsedel(2) = arr(0, 0)
                    arrSelectedMatsedel(3) = dDate
                    VisaRecept(CInt(arr(0, 0)), False)
                Else
                    ' An entry whose date and title match no planner row is treated as stale and
                    ' removed from the list only.
                    objLB.Items.Remove(objLB.SelectedItem)
                    Select Case objUserInfo.Sprak
                        Case enumSprak.Engelska
                            .lblStatus.Text = "The selected recipe does not exist and was removed from the list."
                        Case enumSprak.Svenska
                            .lblStatus.Text = "Det markerade receptet finns inte och togs bort från listan."
                    End Select
                    .tmrStatusBar.Enabled = True
                End If

            End If
        End With
    End Sub

    Private Sub cmdShowRecept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowRecept.Click
        Dim dDate As Date = objKalender.Datum
        Dim iDay As Integer
        Dim arr As Array
        With Me
            ' Rebuilds the date from the stored list digit but looks up the recipe by that list's
            ' current SelectedItem, not by the stored index.
            iDay = CInt(Mid(objLstBox(arrSelectedMatsedel(0)).Name, Len(objLstBox(arrSelectedMatsedel(0)).Name), 1))
            dDate = DateAdd(DateInterval.Day, iDay, dDate)
            arr = objRs.GetRecordset("SELECT tblMatsedel.recept FROM tblRecept INNER JOIN tblMatsedel ON tblRecept.uid = tblMatsedel.recept WHERE (((tblMatsedel.datum)=#" & Format(dDate, "yyyy-MM-dd") & "#) AND ((tblRecept.titel)='" & Replace(CStr(objLstBox(arrSelectedMatsedel(0)).SelectedItem), "'", "''") & "'));")
            If IsArray(arr) Then
                ' Unchecks the calendar toggle before VisaRecept shows the recipe.
                .btnShowKalender.CheckState = CheckState.Unchecked
                VisaRecept(CInt(arr(0, 0)), False)
            End If
        End With
    End Sub

    Private Sub menyRegistrera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menyRegistrera.Click
        With Me
            frmRegister.ShowDialog()
        End With
    End Sub

    Private Sub btnInkopslista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInkopslista.Click
        With Me
            ' The button's check state is flipped by hand, and the panel's visibility follows it;
            ' BringToFront puts the shopping-list panel in front of the controls it overlaps.
            Select Case .btnInkopslista.CheckState
                Case CheckState.Checked
                    .btnInkopslista.CheckState = CheckState.Unchecked
                    .panelInkopslista.Visible = False
                Case CheckState.Unchecked
                    .btnInkopslista.CheckState = CheckState.Checked
                    .panelInkopslista.Visible = True
                    .panelInkopslista.BringToFront()
            End Select
        End With
    End Sub

    Private Sub lblBetyg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBetyg.Click
        With Me
            ' Swaps between the rated and web-rated label text in each of the two languages; any
            ' other label text is left unchanged.
            If .lblBetyg.Text = "recept med betyg" Then
                .lblBetyg.Text = "recept med webbetyg"
            ElseIf .lblBetyg.Text = "recept med webbetyg" Then
                .lblBetyg.Text = "recept med betyg"
            ElseIf .lblBetyg.Text = "recipes rated" Then
                .lblBetyg.Text = "recipes webrated"
            ElseIf .lblBetyg.Text = "recipes webrated" Then
                .lblBetyg.Text = "recipes rated"
            End If
        End With
    End Sub

End Class
