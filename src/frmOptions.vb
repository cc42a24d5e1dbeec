''' <summary>
''' Lets the user view and change the program's preferences: interface language, recipe database,
''' length of the latest-recipes list, and the update and recipe-submission checkboxes. On load the
''' controls are filled from the shared objUserInfo object and their texts set in the current
''' language. OK checks the number and writes the values back to objUserInfo. When the language or
''' database selection differs from the stored one, OK also closes the database, picks the new file,
''' reopens it, saves the settings and offers a restart through DialogResult.Yes. The language combo
''' decides whether the database controls are visible, and the other buttons start an update check,
''' the Swedish-recipe download dialog or an external converter.
''' </summary>
Public Class frmOptions

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        With Me
            ' An empty or non-numeric entry shows a message in the current language and keeps the
            ' dialog open with focus on the box.
            If Not IsNumeric(txtNrLatestRecept.Text) Then
                Select Case objUserInfo.Sprak
                    Case enumSprak.Engelska
                        MsgBox("The value entered must be numeric.")
                    Case enumSprak.Svenska
                        MsgBox("Det angivna värdet måste vara numeriskt.")
                End Select
                txtNrLatestRecept.Focus()
                Exit Sub
            End If
            'Save user preferences.
            objUserInfo.NrLatestRecipes = CInt(Trim(txtNrLatestRecept.Text))
            ' The raw CheckState value of each box is stored, so the same value can be put back on
            ' the boxes in frmOptions_Load.
            objUserInfo.CheckForUpdates = chkUpdatesStartup.CheckState
            objUserInfo.SubmitRecipes = chkSubmitRecept.CheckState

            ' DbLang is stored as a string holding the combo index, so it is converted before
            ' comparing. SaveSettings is only reached inside this branch, when either selection
            ' changed.
            If .cmbReceptDatabas.SelectedIndex <> CDbl(objUserInfo.DbLang) Or .cmbSprak.SelectedIndex <> objUserInfo.Sprak Then
                ' The database is closed before DatabasPath changes and reopened afterwards, so
                ' OpenDb works on the newly chosen file.
                objRs.CloseDb()

                objUserInfo.DbLang = CStr(.cmbReceptDatabas.SelectedIndex)
                Select Case .cmbReceptDatabas.SelectedIndex
                    ' Index 0 is the English database and index 1 the Swedish one, matching the
                    ' item order added in frmOptions_Load.
                    Case 0
                        objUserInfo.DatabasPath = sUserPath & "\main.rcp"
                    Case 1
                        ' If the Swedish file is missing, the download dialog is shown; unless it
                        ' brought the file, DatabasPath keeps its old value and DbLang goes back.
                        If My.Computer.FileSystem.FileExists(sUserPath & "\mainswe.rcp") = True Then
                            objUserInfo.DatabasPath = sUserPath & "\mainswe.rcp"
                        Else
                            frmSvenskaRecept.ShowDialog()
                            If My.Computer.FileSystem.FileExists(sUserPath & "\mainswe.rcp") = False Then objUserInfo.DbLang = "0"
                        End If
                End Select

                objRs.OpenDb()

                objUserInfo.Sprak = .cmbSprak.SelectedIndex
                objUserInfo.SaveSettings()

                Dim sMessage As String = ""
                Select Case objUserInfo.Sprak
                    Case enumSprak.Engelska
                        sMessage = "FennoZa must be restarted for the changes to take effect. Do you want to restart now."
                    Case enumSprak.Svenska
                        sMessage = "FennoZa måste startas om för att ändringarna ska genomföras. Vill du starta om nu?"
                End Select
                ' Answering No keeps the program running with the new database already open. Yes
                ' closes the dialog, and frmMain restarts the program once it has returned.
                If MsgBox(sMessage, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.Yes
                    Exit Sub
                End If

            End If
        End With

        ' Reached when nothing relevant changed or when the restart question was answered No.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            Dim sSpixPath As String = ""
            Try
                ' Two fixed install folders are probed. If both hold the file the second check
                ' wins, and an exception in either check clears the path.
                If My.Computer.FileSystem.FileExists("C:\Program\SPIX Kokbok\dbRcp.mdb") = True Then sSpixPath = "C:\Program\SPIX Kokbok\dbRcp.mdb"
            Catch ex As Exception
                sSpixPath = ""
            End Try

            Try
                If My.Computer.FileSystem.FileExists("C:\Program files\SPIX Kokbok\dbRcp.mdb") = True Then sSpixPath = "C:\Program files\SPIX Kokbok\dbRcp.mdb"
            Catch ex As Exception
                sSpixPath = ""
            End Try
            ' The converter button is only offered when an older cookbook database was found.
            If sSpixPath <> "" Then .cmdSpix.Visible = True Else .cmdSpix.Visible = False

            ' This test runs against the language selection as it stands before the lists are
            ' refilled. Setting SelectedIndex further down raises SelectedIndexChanged, which
            ' repeats it.
            If .cmbSprak.SelectedIndex = 1 And My.Computer.FileSystem.FileExists(sUserPath & "\mainswe.rcp") = False Then .cmdSvenskaRecept.Visible = True
            .cmbSprak.Items.Clear()
            .cmbReceptDatabas.Items.Clear()
            .cmbSprak.Items.Add("English")
            .cmbSprak.Items.Add("Svenska")
            .cmbSprak.SelectedIndex = objUserInfo.Sprak
            .txtNrLatestRecept.Text = objUserInfo.NrLatestRecipes.ToString
            .chkUpdatesStartup.CheckState = objUserInfo.CheckForUpdates
            .chkSubmitRecept.CheckState = objUserInfo.SubmitRecipes

            'Set language dependent strings.
            Select Case objUserInfo.Sprak
                Case enumSprak.Engelska
                    ' The title is assigned twice in each language; the later value is the one
                    ' shown.
                    .Text = "Select language"
                    .cmdCancel.Text = "Cancel"
                    .Text = "Options"
                    .lblSprak.Text = "Please select your prefered language..."
                    .cmdCheckForUpdate.Text = "Search now"
                    .chkSubmitRecept.Text = "Submit new recipes to Internet."
                    .chkUpdatesStartup.Text = "Search for updates on startup."
                    .lblNrLatestRecept.Text = "Number of recipes in ""Latest recipes""-list."
                    .lblReceptLang.Text = "Select recipe database"
                    .cmbReceptDatabas.Items.Add("English database")
                    .cmbReceptDatabas.Items.Add("Swedish database")
                    .lblDbPath.Text = "Databasepath: " & objUserInfo.DatabasPath
                Case enumSprak.Svenska
                    .Text = "Välj språk"
                    .cmdCancel.Text = "Avbryt"
                    .Text = "Allternativ"
                    .lblSprak.Text = "Välj det språk du föredrar att använda..."
                    .cmdCheckForUpdate.Text = "Sök nu"
                    .chkSubmitRecept.Text = "Skicka nya recept till Internet."
                    .chkUpdatesStartup.Text = "Sök efter uppdateringer vid start."
                    .lblNrLatestRecept.Text = "Antal recept i ""Senaste recept""-listan."
                    .lblReceptLang.Text = "Välj recept databas"
                    .cmbReceptDatabas.Items.Add("Engelska recept")
                    .cmbReceptDatabas.Items.Add("Svenska recept")
                    .lblDbPath.Text = "Sökväg databas: " & objUserInfo.DatabasPath
            End Select
            ' Set only after the language-specific items are added, since an index needs the items
            ' to exist. A DbLang of "1" selects the Swedish database.
            .cmbReceptDatabas.SelectedIndex = CInt(objUserInfo.DbLang)
        End With
    End Sub

    Private Sub cmdCheckForUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheckForUpdate.Click
        CheckForUpdate()
    End Sub


    Private Sub cmdSpix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpix.Click
        ' The prompt text is Swedish whatever language is selected.
        If MsgBox("FennoZa kommer att avslutas innan konverteringsprogrammet kan startas. Vill du fortsätta?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Both paths are passed separated by "/", for example
            ' /C:\x\main.rcp/C:\y\FennoZa.exe. The call does not wait, so the program exits right
            ' after launching the converter.
            Shell(Application.StartupPath & "\spkscs.exe /" & objUserInfo.DatabasPath & "/" & Application.StartupPath & "\FennoZa.exe", AppWinStyle.NormalFocus, False, -1)
            ' The program exits so the converter can work on the database file that the running
            ' program had in use.
            Application.Exit()
        End If
    End Sub

    Private Sub cmdSvenskaRecept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSvenskaRecept.Click
        ' The same download dialog that OK shows when the Swedish file is missing.
        frmSvenskaRecept.ShowDialog()
    End Sub

    Private Sub cmbSprak_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSprak.SelectedIndexChanged
        With Me
            ' With Swedish chosen the button only becomes visible and is never hidden here, so it
            ' stays shown if it was already visible.
            If .cmbSprak.SelectedIndex = 1 And My.Computer.FileSystem.FileExists(sUserPath & "\mainswe.rcp") = False Then .cmdSvenskaRecept.Visible = True
            ' Choosing English hides the database picker, its labels and the download button,
            ' since only the Swedish interface offers a database choice.
            If .cmbSprak.SelectedIndex = 1 Then
                .cmbReceptDatabas.Visible = True
                .lblReceptLang.Visible = True
                .lblDbPath.Visible = True
            Else
                .cmdSvenskaRecept.Visible = False
                .cmbReceptDatabas.Visible = False
                .lblReceptLang.Visible = False
                .lblDbPath.Visible = False
            End If
        End With
    End Sub
End Class
