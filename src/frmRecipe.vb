''' <summary>
''' Lets the user create a new recipe or edit an existing one, and saves it to the recipe table
''' through objRs, keeping one picture file per recipe under sUserPath\images named after the recipe
''' uid. On load, the form localizes its texts and checks the global flag bNewRecipe: either it
''' blanks every field, or it reads the current recipe from arrRecept (column, row 0). Kategorier
''' then fills the category list and, when editing, the text fields. Picking or deleting a picture
''' and clicking stars only change the preview and the form fields; files and database rows are
''' touched only in cmdSave_Click, which validates, inserts or updates, copies or deletes the
''' picture, calls the main form's list routines and closes. The star pictures preview a rating on
''' hover and return to the stored rating on leave.
''' </summary>
Public Class frmRecipe
    ''' <summary>
    ''' Category uids kept parallel to cmbKategorier.Items, so arrKategori(SelectedIndex) is the uid
    ''' written to the kategori column; refilled by every call to Kategorier.
    ''' </summary>
    Private arrKategori() As Integer
    ''' <summary>
    ''' Rating shown by the five stars and written to the rating column on save; comes from
    ''' arrRecept column 6 when editing and stays at the Integer default 0 for a new recipe until a
    ''' star is clicked.
    ''' </summary>
    Private iReceptRating As Integer
    ''' <summary>
    ''' Written only by chkFavorit_CheckedChanged, and concatenated into the SQL as the text True or
    ''' False.
    ''' </summary>
    Private bFavorit As Boolean
    ''' <summary>
    ''' Set by cmdDelPicture_Click when a stored picture exists; the file itself is removed only
    ''' during save, after a second confirmation.
    ''' </summary>
    Private bDeleteImage As Boolean = False
    ''' <summary>
    ''' Uid of the recipe being edited, read from arrRecept(0, 0); names the picture file
    ''' &lt;uid&gt;.jpg and selects the row in the UPDATE.
    ''' </summary>
    Private iReceptUid As Integer
    ''' <summary>
    ''' Category uid at load time; save compares it with the chosen category to decide whether the
    ''' category list and latest-recipes list must be rebuilt.
    ''' </summary>
    Private iReceptKategori As Integer

    ''' <summary>
    ''' Runs for every way the form closes, including Cancel and the Close at the end of a
    ''' successful save.
    ''' </summary>
    Private Sub frmRecipe_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Set focus back to mainform
        frmMain.Focus()
    End Sub

    Private Sub frmRecipe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        With Me
            ' Only English and Swedish are handled; any other language value leaves the designer
            ' texts in place.
            Select Case objUserInfo.Sprak
                Case enumSprak.Engelska
                    ' The label shows the folder that save copies pictures into, built from the
                    ' global sUserPath.
                    .lblPicInfo.Text = "Pictures will be copied to " & sUserPath & "\images\"
                    .lblAnvisningar.Text = "Instructions"
                    .lblHemsida.Text = "Homepage"
                    .lblIngredienser.Text = "Ingredients"
                    .lblKategorier.Text = "Category"
                    .lblMail.Text = "E-mail"
                    .lblPortioner.Text = "Servings"
                    .lblSkribent.Text = "Author (submited by)"
                    .lblTid.Text = "Time"
                    .lblTitel.Text = "Title"
                    .cmdCancel.Text = "Cancel"
                    .cmdDelPicture.Text = "Delete picture"
                    .cmdPicture.Text = "Add picture"
                    .cmdResteRanking.Text = "Reset rating"
                    .cmdSave.Text = "Save"
                    .chkFavorit.Text = "Favorite"
                    .chkSubmit.Text = "Submit to Internet"

                Case enumSprak.Svenska
                    .lblPicInfo.Text = "Bilder sparas under " & sUserPath & "\images\"
                    .lblAnvisningar.Text = "Anvisningar"
                    .lblHemsida.Text = "Hemsida"
                    .lblIngredienser.Text = "Ingredienser"
                    .lblKategorier.Text = "Kategori"
                    .lblMail.Text = "E-post"
                    .lblPortioner.Text = "Portioner"
                    .lblSkribent.Text = "Inskickat av"
                    .lblTid.Text = "Tid"
                    .lblTitel.Text = "Titel"
                    .cmdCancel.Text = "Avbryt"
                    .cmdDelPicture.Text = "Radera bild"
                    .cmdPicture.Text = "Lägg till bild"
                    .cmdResteRanking.Text = "Återställ"
                    .cmdSave.Text = "Spara"
                    .chkFavorit.Text = "Favorit"
                    .chkSubmit.Text = "Skicka till Internet"

            End Select


            ' bNewRecipe is set outside this form and decides between an empty form and one filled
            ' from arrRecept.
            If bNewRecipe = True Then
                'NYTT recept
                Select Case objUserInfo.Sprak
                    Case enumSprak.Engelska
                        .Text = "Add new recipe"
                    Case enumSprak.Svenska
                        .Text = "Nytt recept"
                End Select
                .chkFavorit.CheckState = CheckState.Unchecked
                ' A new recipe starts with the shared default picture; no file is copied until
                ' save.
                .picRecept.ImageLocation = sUserPath & "\images\rcpdefault.jpg"
                .chkSubmit.Enabled = True
                ' The user's SubmitRecipes setting becomes the initial submit state, and the box
                ' stays enabled for new recipes.
                .chkSubmit.CheckState = objUserInfo.SubmitRecipes
                .txtTitel.Text = ""
                .txtPortioner.Text = ""
                .txtTid.Text = ""
                .txtIngredients.Text = ""
                .txtInstructions.Text = ""
                .txtAnvnamn.Text = ""
                .txtEpost.Text = ""
                .txtHemsida.Text = ""
                .txtPicture.Text = ""
                ' Author, e-mail and homepage are always editable for a new recipe; in edit mode
                ' column 13 decides this.
                .txtAnvnamn.Enabled = True
                .txtEpost.Enabled = True
                .txtHemsida.Enabled = True
            Else
                With Me
                    ' arrRecept is indexed (column, row) with the recipe in row 0; column 0 is the
                    ' uid and column 10 the category uid that Kategorier also matches against.
                    .iReceptKategori = arrRecept(10, 0)
                    .iReceptUid = arrRecept(0, 0)
                    ' Submit always starts unchecked when editing; save looks at it only for new
                    ' recipes.
                    .chkSubmit.CheckState = CheckState.Unchecked

                    Select Case objUserInfo.Sprak
                        Case enumSprak.Engelska
                            .Text = "Edit recipe '" & arrRecept(1, 0) & "'"
                        Case enumSprak.Svenska
                            .Text = "Redigera recept '" & arrRecept(1, 0) & "'"
                    End Select
                    .iReceptRating = arrRecept(6, 0)
                    ' Setting the box to Checked raises CheckedChanged, which copies the state
                    ' into bFavorit; leaving it Unchecked keeps bFavorit at False.
                    If arrRecept(9, 0) = True Then
                        .chkFavorit.CheckState = CheckState.Checked
                    Else
                        .chkFavorit.CheckState = CheckState.Unchecked
                    End If
                    ' Submit can be ticked only when column 13 is 1 and column 12 is 0; e.g. 13 =
                    ' 1 and 12 = 1 disables it.
                    If arrRecept(13, 0) = 1 And arrRecept(12, 0) = 0 Then
                        .chkSubmit.Enabled = True
                    Else
                        .chkSubmit.Enabled = False
                    End If
                    ' Column 13 = 0 locks the author and contact fields; any other value unlocks
                    ' them.
                    If arrRecept(13, 0) = 0 Then
                        .txtEpost.Enabled = False
                        .txtAnvnamn.Enabled = False
                        .txtHemsida.Enabled = False
                    Else
                        .txtEpost.Enabled = True
                        .txtAnvnamn.Enabled = True
                        .txtHemsida.Enabled = True
                    End If

                    ' The recipe's own picture is <uid>.jpg in the images folder, e.g. uid 42
                    ' gives images\42.jpg; without it the default picture is shown.
                    If My.Computer.FileSystem.FileExists(sUserPath & "\images\" & arrRecept(0, 0) & ".jpg") = True Then
                        .picRecept.ImageLocation = sUserPath & "\images\" & arrRecept(0, 0) & ".jpg"
                    Else
                        .picRecept.ImageLocation = sUserPath & "\images\rcpdefault.jpg"
                    End If
                End With
            End If

            ' Called last because, when editing, it also fills the text boxes and stars from
            ' arrRecept and the rating set above.
            Call Kategorier()
        End With
    End Sub

    ''' <summary>
    ''' Refills the category combo from tblKategorier sorted by name and keeps the uids in
    ''' arrKategori at the same indexes. Example: rows (3, "Bröd") and (1, "Fisk") give items
    ''' "Bröd", "Fisk" and arrKategori {3, 1}; with arrRecept(10, 0) = 1 the combo selects index 1.
    ''' </summary>
    Private Sub Kategorier()
        ' -1 means no category matched; SelectedIndex then stays -1 and save refuses until a
        ' category is chosen.
        Dim iDefaultIndex As Integer = -1
        Dim objKategorier As Array
        Dim i As Integer

        With Me
            .cmbKategorier.Items.Clear()
            ' The result is used as a two-dimensional array indexed (field, row): field 0 is uid
            ' and field 1 the name.
            objKategorier = objRs.GetRecordset("SELECT uid, kategori FROM tblKategorier ORDER BY kategori;")
            ' One slot per returned row, so the uid array lines up with the combo items added
            ' below.
            ReDim arrKategori(UBound(objKategorier, 2))

            For i = 0 To UBound(objKategorier, 2)
                ' The IsArray test keeps the comparison from running when arrRecept holds no
                ' array.
                If IsArray(arrRecept) = True Then
                    If objKategorier(0, i) = arrRecept(10, 0) Then
                        iDefaultIndex = i
                    End If
                End If
                .cmbKategorier.Items.Add(objKategorier(1, i))
                arrKategori(i) = objKategorier(0, i)
            Next

            ' For a new recipe the same match still selects a category whenever arrRecept holds an
            ' array whose column 10 equals a listed uid.
            If bNewRecipe = True Then
                If iDefaultIndex > -1 Then
                    .cmbKategorier.SelectedIndex = iDefaultIndex
                End If
            Else
                If iDefaultIndex > -1 Then
                    .cmbKategorier.SelectedIndex = iDefaultIndex
                End If
                ' Stored text passes through DoUnEscape before display; save applies DoEscape to
                ' the same fields before building SQL.
                .txtTitel.Text = DoUnEscape(arrRecept(1, 0).ToString)
                .txtPortioner.Text = DoUnEscape(arrRecept(2, 0).ToString)
                .txtTid.Text = DoUnEscape(arrRecept(3, 0).ToString)
                .txtIngredients.Text = DoUnEscape(arrRecept(4, 0).ToString)
                .txtInstructions.Text = DoUnEscape(arrRecept(5, 0).ToString)
                .txtEpost.Text = DoUnEscape(arrRecept(14, 0).ToString)
                .txtHemsida.Text = DoUnEscape(arrRecept(15, 0).ToString)
                .txtAnvnamn.Text = DoUnEscape(arrRecept(16, 0).ToString)
                ' Draws the stars from iReceptRating, which Load has already set from column 6.
                Call ReceptRating()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Order: escape contact fields, check the e-mail, complete the homepage, then require
    ''' category, title, ingredients and instructions in that order. The first missing item shows a
    ''' message, focuses its control and exits with the form still open. Only after all checks does
    ''' it insert or update, handle the picture, call the main form's list routines and close.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim sFelMeddelande As String
        Dim bSaveOK As Boolean = True
        Dim objExist As Array = Nothing
        Dim sEpost, sHemsida, sAnvnamn As String

        With Me
            ' These three are trimmed and escaped once here and go into the SQL as they are,
            ' whereas title, time, servings, ingredients and instructions are escaped inline in
            ' the statements.
            sEpost = DoEscape(Trim(.txtEpost.Text))
            sHemsida = DoEscape(Trim(.txtHemsida.Text))
            sAnvnamn = DoEscape(Trim(.txtAnvnamn.Text))

            ' An empty e-mail skips the check; otherwise it must contain at least one "@" and one
            ' "." anywhere, e.g. "a@b" is rejected and "a.b@c" accepted.
            If sEpost <> "" = True Then
                If InStr(sEpost, "@") = 0 Or InStr(sEpost, ".") = 0 Then
                    'Mailadress contained invalid characters
                    Select Case objUserInfo.Sprak
                        Case enumSprak.Engelska
                            MsgBox("Please enter an valid emailadress.")
                        Case enumSprak.Svenska
                            MsgBox("Vänligen ange en korrekt epostadress.")
                    End Select

                    .txtEpost.Focus()
                    Exit Sub
                End If
            End If

            If sHemsida <> "" = True Then
                'Add complete url
                If InStr(1, sHemsida, "http://", CompareMethod.Text) = 0 And InStr(1, sHemsida, "https://", CompareMethod.Text) = 0 Then
                    sHemsida = "http://" & sHemsida
                End If
            End If

            ' Only the first missing item is reported; e.g. with no category and no title, only
            ' the category message appears.
            If .cmbKategorier.SelectedIndex = -1 Then
                'Välj kategori i combobox
                bSaveOK = False
                Select Case objUserInfo.Sprak
                    Case enumSprak.Engelska
                        MsgBox("Please choose a category for your new recipe.")
                    Case enumSprak.Svenska
                        MsgBox("Vänligen välj en kategori för receptet.")
                End Select
                .cmbKategorier.Focus()
                Exit Sub

            ' The title is compared untrimmed, so a title of only spaces passes this check.
            ElseIf .txtTitel.Text = "" Then
                'Ange titel
                bSaveOK = False
                Select Case objUserInfo.Sprak
                    Case enumSprak.Engelska
                        MsgBox("Please enter a titel for your new recipe.")
                    Case enumSprak.Svenska
                        MsgBox("Vänligen ange titel för receptet.")
                End Select
                .txtTitel.Focus()
                Exit Sub

            ElseIf .txtIngredients.Text = "" Then
                'Lägg till ingredienser
                bSaveOK = False
                Select Case objUserInfo.Sprak
                    Case enumSprak.Engelska
                        MsgBox("Please add some ingredients for your new recipe.")
                    Case enumSprak.Svenska
                        MsgBox("Vänligen ange ingredienser för receptet.")
                End Select
                .txtIngredients.Focus()
                Exit Sub

            ElseIf .txtInstructions.Text = "" Then
                'Lägg till anvisningar
                bSaveOK = False
                Select Case objUserInfo.Sprak
                    Case enumSprak.Engelska
                        MsgBox("Please add some instructions for your new recipe.")
                    Case enumSprak.Svenska
                        MsgBox("Vänligen ange anvisningar för recepet.")
                End Select
                .txtInstructions.Focus()
                Exit Sub

            Else
                If bSaveOK = True Then
                    ' Duplicate titles are refused only for new recipes; the code treats an array
                    ' result from the lookup as a match on the escaped title.
                    If bNewRecipe = True Then
                        'nytt recept
                        objExist = objRs.GetRecordset("SELECT uid FROM tblRecept WHERE titel='" & DoEscape(.txtTitel.Text) & "';")
                        If IsArray(objExist) = True Then
                            'Sparning avbryts om receptet redan existerar
                            bSaveOK = False
                            Select Case objUserInfo.Sprak
                                Case enumSprak.Engelska
                                    MsgBox("A recipe named '" & .txtTitel.Text & "' already exists. Please choose another titel.")
                                Case enumSprak.Svenska
                                    MsgBox("Ett recept med titeln '" & .txtTitel.Text & "' finns redan. Vänligen välj en annan titel.")
                            End Select
                            .txtTitel.Focus()
                            Exit Sub

                        ElseIf objUserInfo.NyttReceptUrlBugg = "false" Or objUserInfo.NyttReceptUrlBugg = "" = True Then
                            objRs.KonverteraTblReceptUrl()

                        End If
                        'lägger in i databas
                        objRs.UpdateRecordset("INSERT INTO tblRecept (titel, kategori, tid, portioner, ingredienser, anvisningar, indatum, lastedit, rating, favorit, anvrecept, epost, anvnamn, hemsida) VALUES ('" & DoEscape(.txtTitel.Text) & "', " & arrKategori(.cmbKategorier.SelectedIndex) & ", '" & DoEscape(.txtTid.Text) & "', '" & DoEscape(.txtPortioner.Text) & "', '" & DoEscape(.txtIngredients.Text) & "', '" & DoEscape(.txtInstructions.Text) & "', '" & Date.Now & "', '" & Date.Now & "', " & iReceptRating & ", " & bFavorit & ", 1, '" & sEpost & "', '" & sAnvnamn & "', '" & sHemsida & "');")

                        'Koppla bild till recept i NY tabell
                        objExist = objRs.GetRecordset("SELECT TOP 1 uid FROM tblRecept ORDER BY uid DESC;")
                        ' The chosen picture is copied only if its path is set and the file
                        ' exists; the copy overwrites any <uid>.jpg already present.
                        If .txtPicture.Text <> "" And My.Computer.FileSystem.FileExists(.txtPicture.Text) = True Then
                            My.Computer.FileSystem.CopyFile(.txtPicture.Text, sUserPath & "\images\" & objExist(0, 0) & ".jpg", True)
                        End If

                        ' The new uid is stored as the last selected recipe before the main form's
                        ' routines are called.
                        objUserInfo.LastSelectedRecept = objExist(0, 0)
                        Select Case objUserInfo.Sprak
                            Case enumSprak.Engelska
                                frmMain.lblStatus.Text = "Loading recipes..."
                            Case enumSprak.Svenska
                                frmMain.lblStatus.Text = "Laddar recept..."
                        End Select


                        ' After an insert the category list and latest-recipes list are always
                        ' rebuilt, the new recipe is shown, and it is submitted only when the box
                        ' is checked; the status text is cleared afterwards.
                        Call ListaKategorier()
                        Call SenasteRecepten(objUserInfo.NrLatestRecipes)
                        Call VisaRecept(objExist(0, 0), False)
                        If .chkSubmit.CheckState = CheckState.Checked Then
                            Call SubmitRecept()
                        End If
                        frmMain.lblStatus.Text = ""

                    Else
                        'Redigera Recept
                        'TILLAGT: uppdatera bild
                        'Kopierar ny bild till bildmapp
                        If .txtPicture.Text <> "" And My.Computer.FileSystem.FileExists(.txtPicture.Text) = True Then
                            If My.Computer.FileSystem.FileExists(sUserPath & "\images\" & iReceptUid & ".jpg") = True Then
                                sFelMeddelande = ""
                                Select Case objUserInfo.Sprak
                                    Case enumSprak.Engelska
                                        sFelMeddelande = "This recipe already contains an picture. Do you want to replace it?"
                                    Case enumSprak.Svenska
                                        sFelMeddelande = "Receptet innehåller redan en bild. Vill du ersätta den?"
                                End Select
                                If MsgBox(sFelMeddelande, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes = True Then
                                    My.Computer.FileSystem.CopyFile(.txtPicture.Text, sUserPath & "\images\" & iReceptUid & ".jpg", True)
                                End If
                            Else
                                ' Copied without the overwrite flag; reached only when FileExists
                                ' found no picture for this uid.
                                My.Computer.FileSystem.CopyFile(.txtPicture.Text, sUserPath & "\images\" & iReceptUid & ".jpg")
                            End If
                        End If

                        'Raderar bild
                        Dim sTitel, sQuestion As String
                        sTitel = ""
                        sQuestion = ""
                        Select Case objUserInfo.Sprak
                            Case enumSprak.Engelska
                                sQuestion = "Do you really want to delete the picture for this recipe?"
                                sTitel = "Delete picture"
                            Case enumSprak.Svenska
                                sQuestion = "Vill du verkligen ta bort bilden för det här receptet?"
                                sTitel = "Radera bild"
                        End Select
                        ' Deletes only when Delete picture was pressed and the file still exists.
                        ' If the user answers No, the flag stays set, but the form closes after
                        ' this save anyway.
                        If bDeleteImage = True And My.Computer.FileSystem.FileExists(sUserPath & "\images\" & iReceptUid & ".jpg") = True Then
                            If MsgBox(sQuestion, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, sTitel) = MsgBoxResult.Yes = True Then
                                My.Computer.FileSystem.DeleteFile(sUserPath & "\images\" & iReceptUid & ".jpg")
                                bDeleteImage = False
                            End If
                        End If

                        ' indatum is left untouched on edit; lastedit gets the current time and
                        ' the row is chosen by iReceptUid.
                        objRs.UpdateRecordset("UPDATE tblRecept SET titel = '" & DoEscape(.txtTitel.Text) & "', kategori = " & arrKategori(.cmbKategorier.SelectedIndex) & ", tid = '" & DoEscape(.txtTid.Text) & "', portioner = '" & DoEscape(.txtPortioner.Text) & "' , ingredienser = '" & DoEscape(.txtIngredients.Text) & "', anvisningar = '" & DoEscape(.txtInstructions.Text) & "', lastedit = '" & Date.Now & "', rating = " & iReceptRating & ", favorit = " & bFavorit & ", epost='" & sEpost & "', anvnamn='" & sAnvnamn & "', hemsida='" & sHemsida & "' WHERE uid = " & iReceptUid & ";")

                        ' The lists are rebuilt only when the category changed; e.g. 3 at load and
                        ' 3 now skips the rebuild, while VisaRecept runs in every case.
                        If iReceptKategori <> arrKategori(.cmbKategorier.SelectedIndex) Then
                            'receptet var ändrat kategori
                            Call ListaKategorier()
                            Call SenasteRecepten(objUserInfo.NrLatestRecipes)
                        End If
                        Call VisaRecept(iReceptUid, False)
                    End If
                    ' Reached only after a successful insert or update; closing raises FormClosed,
                    ' which focuses the main form.
                    .Close()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Nothing was written before save, so closing here drops the picked picture, the pending
    ''' picture delete and all text changes.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        With Me
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Clicking star n stores rating n and draws it; stars 2 to 5 follow the same pattern.
    ''' </summary>
    Private Sub picStar1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar1.Click
        With Me
            Call SetRecepiRating(1)
        End With
    End Sub

    ''' <summary>
    ''' Hover only previews one filled star; iReceptRating is unchanged, so leaving the star
    ''' restores the stored rating.
    ''' </summary>
    Private Sub picStar1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar1.MouseHover
        With Me
            .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar2.ImageLocation = Application.StartupPath & "\zerostar.gif"
            .picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
            .picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
            .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
        End With
    End Sub

    ''' <summary>
    ''' Redraws the stored rating after a hover preview; the same handler pattern is used for every
    ''' star.
    ''' </summary>
    Private Sub picStar1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar1.MouseLeave
        With Me
            Call ReceptRating()
        End With
    End Sub

    Private Sub picStar2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar2.Click
        Call SetRecepiRating(2)
    End Sub

    ''' <summary>
    ''' Preview of two stars; nothing is stored until the star is clicked.
    ''' </summary>
    Private Sub picStar2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar2.MouseHover
        With Me
            .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar2.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
            .picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
            .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
        End With
    End Sub

    Private Sub picStar2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar2.MouseLeave
        With Me
            Call ReceptRating()
        End With
    End Sub

    Private Sub picStar3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar3.Click
        Call SetRecepiRating(3)
    End Sub

    ''' <summary>
    ''' Preview of three stars without changing iReceptRating.
    ''' </summary>
    Private Sub picStar3_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar3.MouseHover
        With Me
            .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar2.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar3.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
            .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
        End With
    End Sub

    Private Sub picStar3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar3.MouseLeave
        With Me
            Call ReceptRating()
        End With
    End Sub

    Private Sub picStar4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar4.Click
        Call SetRecepiRating(4)
    End Sub

    ''' <summary>
    ''' Preview of four stars without changing iReceptRating.
    ''' </summary>
    Private Sub picStar4_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar4.MouseHover
        With Me
            .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar2.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar3.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar4.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
        End With
    End Sub

    Private Sub picStar4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar4.MouseLeave
        With Me
            Call ReceptRating()
        End With
    End Sub

    Private Sub picStar5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar5.Click
        Call SetRecepiRating(5)
    End Sub

    ''' <summary>
    ''' Preview of all five stars without changing iReceptRating.
    ''' </summary>
    Private Sub picStar5_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar5.MouseHover
        With Me
            .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar2.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar3.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar4.ImageLocation = Application.StartupPath & "\star.gif"
            .picStar5.ImageLocation = Application.StartupPath & "\star.gif"
        End With
    End Sub

    Private Sub picStar5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStar5.MouseLeave
        With Me
            Call ReceptRating()
        End With
    End Sub

    ''' <summary>
    ''' Stores the rating, then draws stars 1 to n filled and the rest empty. Any value outside 0 to
    ''' 5 is kept in iReceptRating but drawn as five empty stars.
    ''' </summary>
    Private Sub SetRecepiRating(ByVal iRating As Integer)
        iReceptRating = iRating
        With Me
            Select Case iReceptRating
                Case 0
                    .picStar1.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
                Case 1
                    .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
                Case 2
                    .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
                Case 3
                    .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
                Case 4
                    .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
                Case 5
                    .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\star.gif"
                Case Else
                    .picStar1.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Draws iReceptRating with the same mapping as SetRecepiRating but stores nothing; used after
    ''' load and on every star's MouseLeave.
    ''' </summary>
    Private Sub ReceptRating()
        With Me
            Select Case iReceptRating
                Case 0
                    .picStar1.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
                Case 1
                    .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
                Case 2
                    .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
                Case 3
                    .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
                Case 4
                    .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
                Case 5
                    .picStar1.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\star.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\star.gif"
                Case Else
                    .picStar1.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar2.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar3.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar4.ImageLocation = Application.StartupPath & "\zerostar.gif"
                    .picStar5.ImageLocation = Application.StartupPath & "\zerostar.gif"
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Sets the rating to 0, which the next save writes to the rating column; the ReceptRating call
    ''' redraws the same empty stars again.
    ''' </summary>
    Private Sub cmdResteRanking_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdResteRanking.Click
        With Me
            Call SetRecepiRating(0)
            Call ReceptRating()
        End With
    End Sub

    Private Sub chkFavorit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFavorit.CheckedChanged
        With Me
            ' CheckState converts to Boolean: Unchecked (0) gives False and Checked (1) gives
            ' True.
            bFavorit = .chkFavorit.CheckState
        End With
    End Sub

    ''' <summary>
    ''' Opens in the remembered picture folder and shows only .jpg files. The picked file is shown
    ''' in the preview and its path is kept in txtPicture for save to copy.
    ''' </summary>
    Private Sub cmdPicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPicture.Click
        Dim OpenDialog As New OpenFileDialog()
        Dim sTitel As String = ""

        With Me
            OpenDialog.InitialDirectory = objUserInfo.BildPath
            Select Case objUserInfo.Sprak
                Case enumSprak.Engelska
                    OpenDialog.Title = "Select picture..."
                    OpenDialog.Filter = "Image files (*.jpg)|*.jpg"
                Case enumSprak.Svenska
                    OpenDialog.Title = "Välj bild..."
                    OpenDialog.Filter = "Bildfiler (*.jpg)|*.jpg"
            End Select
            ' The dialog result is not checked; an empty FileName, as on Cancel with no earlier
            ' pick, leaves everything unchanged.
            OpenDialog.ShowDialog()

            If OpenDialog.FileName <> "" Then
                ' Keeps the folder up to and including the last backslash, e.g. C:\Pics\cake.jpg
                ' stores C:\Pics\ as the next starting folder.
                objUserInfo.BildPath = Mid(OpenDialog.FileName, 1, InStrRev(OpenDialog.FileName, "\"))
                .txtPicture.Text = OpenDialog.FileName
                .picRecept.Load(OpenDialog.FileName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' With a stored picture, this only shows the default image and marks the file for deletion at
    ''' save. Without one, it clears the picked path so save copies nothing.
    ''' </summary>
    Private Sub cmdDelPicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelPicture.Click
        With Me
            If My.Computer.FileSystem.FileExists(sUserPath & "\images\" & iReceptUid & ".jpg") = True Then
                .picRecept.ImageLocation = sUserPath & "\images\rcpdefault.jpg"
                bDeleteImage = True
            Else
                .picRecept.ImageLocation = sUserPath & "\images\rcpdefault.jpg"
                .txtPicture.Text = ""
            End If
        End With
    End Sub


    ''' <summary>
    ''' Loads the first dropped file into the preview. After Load, ImageLocation holds that path, so
    ''' it becomes the picture path that save copies. Any failure, such as a file that is not an
    ''' image, is shown as a message and the picture path is left unchanged.
    ''' </summary>
    Private Sub txtPicture_DragDrop(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DragEventArgs) Handles txtPicture.DragDrop
        With Me
            Try
                .picRecept.Load(CType(e.Data.GetData(System.Windows.Forms.DataFormats.FileDrop), System.Array).GetValue(0).ToString)
                .txtPicture.Text = .picRecept.ImageLocation()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End With
    End Sub

    Private Sub txtPicture_DragEnter(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DragEventArgs) Handles txtPicture.DragEnter
        With Me
            ' Only file drops get the Copy effect; other data keeps the default effect, so
            ' dropping it does nothing.
            If (e.Data.GetDataPresent(System.Windows.Forms.DataFormats.FileDrop)) Then
                e.Effect = DragDropEffects.Copy
            End If
        End With
    End Sub
End Class
